Partial Friend Class frmCfgSrv
    Inherits System.Windows.Forms.Form
#Region "Código generado por el Diseñador de Windows Forms "
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdBP As System.Windows.Forms.Button
    Public WithEvents txtSrvBd As System.Windows.Forms.TextBox
    Public WithEvents txtUsrBd As System.Windows.Forms.TextBox
    Public WithEvents txtPswBd As System.Windows.Forms.TextBox
    Public WithEvents txtNomBd As System.Windows.Forms.TextBox
    Public WithEvents optCreaBd As System.Windows.Forms.RadioButton
    Public WithEvents optActBd As System.Windows.Forms.RadioButton
    Public WithEvents cmdCon As System.Windows.Forms.Button
    Public WithEvents cmdCancConn As System.Windows.Forms.Button
    Public WithEvents txtRtaBd As System.Windows.Forms.TextBox
    Public WithEvents optMantBd As System.Windows.Forms.RadioButton
    Public WithEvents lblSrvBd As System.Windows.Forms.Label
    Public WithEvents lblUsrBd As System.Windows.Forms.Label
    Public WithEvents _lblPsw_1 As System.Windows.Forms.Label
    Public WithEvents lblNomBd As System.Windows.Forms.Label
    Public WithEvents lblRta As System.Windows.Forms.Label
    Public WithEvents fraBd As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtNomSucIni As System.Windows.Forms.TextBox
    Public WithEvents txtSucIni As System.Windows.Forms.TextBox
    Public WithEvents txtRznSoc As System.Windows.Forms.TextBox
    Public WithEvents txtNomCia As System.Windows.Forms.TextBox
    Public WithEvents txtCia As System.Windows.Forms.TextBox
    Public WithEvents lblSucIni As System.Windows.Forms.Label
    Public WithEvents lblSuc As System.Windows.Forms.Label
    Public WithEvents lblRznSoc As System.Windows.Forms.Label
    Public WithEvents lblNomCia As System.Windows.Forms.Label
    Public WithEvents lblCia As System.Windows.Forms.Label
    Public WithEvents fraCiaSuc As System.Windows.Forms.GroupBox
#End Region 
End Class
