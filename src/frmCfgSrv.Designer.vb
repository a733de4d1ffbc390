Partial Class frmCfgSrv
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents cmdSal As System.Windows.Forms.Button
    Public WithEvents cmdPro As System.Windows.Forms.Button
    Public WithEvents cmdIni As System.Windows.Forms.Button
    Public WithEvents cbsTarjs As System.Windows.Forms.ComboBox
    Public WithEvents cmdGnrSolReg As System.Windows.Forms.Button
    Public WithEvents cmdRegClv As System.Windows.Forms.Button
    Public WithEvents lblRed As System.Windows.Forms.Label
    Public WithEvents fraRegSis As System.Windows.Forms.GroupBox
    Public WithEvents txtSrvNtf As System.Windows.Forms.TextBox
    Public WithEvents txtPrtoNtf As System.Windows.Forms.TextBox
    Public WithEvents lblSrvNtf As System.Windows.Forms.Label
    Public WithEvents lblPrtoNtf As System.Windows.Forms.Label
    Public WithEvents fraMtrNtf As System.Windows.Forms.GroupBox
    Public WithEvents txtUsr As System.Windows.Forms.TextBox
    Public WithEvents txtNomUsr As System.Windows.Forms.TextBox
    Public WithEvents txtPswUsr As System.Windows.Forms.TextBox
    Public WithEvents lblUsr As System.Windows.Forms.Label
    Public WithEvents lblNomUsr As System.Windows.Forms.Label
    Public WithEvents lblPswUsr As System.Windows.Forms.Label
    Public WithEvents fraUsrADM As System.Windows.Forms.GroupBox
    Public WithEvents txtPswComp As System.Windows.Forms.TextBox
    Public WithEvents txtUsrComp As System.Windows.Forms.TextBox
    Public WithEvents lblPswComp As System.Windows.Forms.Label
    Public WithEvents lblUsrComp As System.Windows.Forms.Label
    Public WithEvents fraRegComp As System.Windows.Forms.GroupBox
    Public WithEvents txtPrtoMtrPro As System.Windows.Forms.TextBox
    Public WithEvents txtSucMtrPro As System.Windows.Forms.TextBox
    Public WithEvents txtCiaMtrPro As System.Windows.Forms.TextBox
    Public WithEvents txtPswMtrPro As System.Windows.Forms.TextBox
    Public WithEvents txtUsrMtrPro As System.Windows.Forms.TextBox
    Public WithEvents lblPrtMtrPro As System.Windows.Forms.Label
    Public WithEvents lblSucMtrPro As System.Windows.Forms.Label
    Public WithEvents lblCiaMtrPro As System.Windows.Forms.Label
    Public WithEvents _lblPsw_0 As System.Windows.Forms.Label
    Public WithEvents lblUsrMtrPro As System.Windows.Forms.Label
    Public WithEvents fraMtrPro As System.Windows.Forms.GroupBox
    Public WithEvents cmdVlrIni As System.Windows.Forms.Button
    Public WithEvents cmdCiaSuc As System.Windows.Forms.Button
    Public WithEvents cmdUsrAdm As System.Windows.Forms.Button
    Public WithEvents cmdRegSis As System.Windows.Forms.Button
    Public WithEvents cmdBd As System.Windows.Forms.Button
    Public WithEvents cmdGoMtrNtf As System.Windows.Forms.Button
    Public WithEvents cmdGoMtrPro As System.Windows.Forms.Button
    Public WithEvents cmdGoRegComp As System.Windows.Forms.Button
    Public WithEvents fraCfgSrv As System.Windows.Forms.GroupBox
    Public WithEvents chkIndPrdNum As System.Windows.Forms.CheckBox
    Public WithEvents chkIndPvdNum As System.Windows.Forms.CheckBox
    Public WithEvents chkIndCltNum As System.Windows.Forms.CheckBox
    Public WithEvents txtLngClt As System.Windows.Forms.TextBox
    Public WithEvents txtLngNumDoc As System.Windows.Forms.TextBox
    Public WithEvents txtLngPlu As System.Windows.Forms.TextBox
    Public WithEvents txtLngPrd As System.Windows.Forms.TextBox
    Public WithEvents txtLngPvd As System.Windows.Forms.TextBox
    Public WithEvents txtMonRef As System.Windows.Forms.TextBox
    Public WithEvents txtMonSis As System.Windows.Forms.TextBox
    Public WithEvents txtTipTsaClt As System.Windows.Forms.TextBox
    Public WithEvents txtTipTsaPvd As System.Windows.Forms.TextBox
    Public WithEvents lblLngClt As System.Windows.Forms.Label
    Public WithEvents lblLngNumDoc As System.Windows.Forms.Label
    Public WithEvents lblLngPlu As System.Windows.Forms.Label
    Public WithEvents lblLngPrd As System.Windows.Forms.Label
    Public WithEvents lblLngPvd As System.Windows.Forms.Label
    Public WithEvents lblMonRef As System.Windows.Forms.Label
    Public WithEvents lblMonSis As System.Windows.Forms.Label
    Public WithEvents lblTipTsaClt As System.Windows.Forms.Label
    Public WithEvents lblTipTsaPvd As System.Windows.Forms.Label
    Public WithEvents fraSis As System.Windows.Forms.GroupBox
    Public WithEvents cmdCreSopBD As System.Windows.Forms.Button
End Class
