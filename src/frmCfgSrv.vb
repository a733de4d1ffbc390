Imports Microsoft.SqlServer.Management.Smo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCfgSrv
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblSt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ttPro As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboLoc As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Fields declared with Dim at class level are Private. Each one is shared by every handler of
    ''' this form instance and lasts as long as the form does.
    ''' </summary>
    Dim vspVrsSis As String
    ''' <summary>
    ''' A Const with no access modifier is Private to this class. Its value is compiled into each
    ''' place that uses it, so changing the text here changes every use in this class at once.
    ''' </summary>
    Const NomAppPub = "Configuración Dalrenix de servidor"
    Const NomPkgADM = "Dalrenix DMADM"
    Const NomPkgSMF = "Dalrenix DMSMF"
    Const NomPkgVRF = "Dalrenix VrfVrs"

    Dim mvarOnTop As Boolean
    Private _vtbPest As VtbPest
    ''' <summary>
    ''' Until they are assigned, Boolean fields start as False and String fields start as Nothing.
    ''' Code that reads them before the first assignment gets those defaults, not an empty string.
    ''' </summary>
    Dim vcpEsConn As Boolean
    Dim vesCadConn As String
    Dim vesLoc As String
    ''' <summary>
    ''' This SMO Server field is Nothing until it is assigned. Any member accessed on it before then
    ''' throws a NullReferenceException.
    ''' </summary>
    Dim vesSrv As Server
    Dim vesVrsBd As String
    Dim vxEsBd As Boolean
    Dim vxPswBd As String
    Dim vxUsrBd As String

End Class
