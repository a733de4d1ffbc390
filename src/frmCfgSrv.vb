Imports Microsoft.SqlServer.Management.Smo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCfgSrv
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared WithEvents so that event handlers elsewhere in the partial class can attach to
    ''' these controls through Handles clauses.
    ''' </summary>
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

    Dim vspVrsSis As String
    ''' <summary>
    ''' Fixed text kept as constants, written once and shared by any code of the class that refers
    ''' to it.
    ''' </summary>
    Const NomAppPub = "Configuración Dalrenix de servidor"
    Const NomPkgADM = "Dalrenix DMADM"
    Const NomPkgSMF = "Dalrenix DMSMF"
    Const NomPkgVRF = "Dalrenix VrfVrs"

    Private _vtbPest As VtbPest
    ''' <summary>
    ''' At class level, Dim makes these fields Private, so only code of this form can read or change
    ''' them.
    ''' </summary>
    Dim vcpEsConn As Boolean
    Dim vesCadConn As String
    Dim vesLoc As String
    ''' <summary>
    ''' Holds an SMO Server object, the type made available by the Imports of
    ''' Microsoft.SqlServer.Management.Smo.
    ''' </summary>
    Dim vesSrv As Server
    Dim vesVrsBd As String
    Dim vxEsBd As Boolean
    Dim vxPswBd As String
    Dim vxUsrBd As String

End Class
