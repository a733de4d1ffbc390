#Region "---* Interfaz *---"

Partial Friend Class frmCfgSrv
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCfgSrv))
        Me.cmdSal = New System.Windows.Forms.Button()
        Me.cmdPro = New System.Windows.Forms.Button()
        Me.cmdIni = New System.Windows.Forms.Button()
        Me.fraRegSis = New System.Windows.Forms.GroupBox()
        Me.cbsTarjs = New System.Windows.Forms.ComboBox()
        Me.cmdGnrSolReg = New System.Windows.Forms.Button()
        Me.cmdRegClv = New System.Windows.Forms.Button()
        Me.lblRed = New System.Windows.Forms.Label()
        Me.fraMtrNtf = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSrvNtf = New System.Windows.Forms.TextBox()
        Me.txtPrtoNtf = New System.Windows.Forms.TextBox()
        Me.lblSrvNtf = New System.Windows.Forms.Label()
        Me.lblPrtoNtf = New System.Windows.Forms.Label()
        Me.fraUsrADM = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUsr = New System.Windows.Forms.TextBox()
        Me.txtNomUsr = New System.Windows.Forms.TextBox()
        Me.txtPswUsr = New System.Windows.Forms.TextBox()
        Me.lblUsr = New System.Windows.Forms.Label()
        Me.lblNomUsr = New System.Windows.Forms.Label()
        Me.lblPswUsr = New System.Windows.Forms.Label()
        Me.fraRegComp = New System.Windows.Forms.GroupBox()
        Me.cmdUsrAct = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPswComp = New System.Windows.Forms.TextBox()
        Me.txtUsrComp = New System.Windows.Forms.TextBox()
        Me.lblPswComp = New System.Windows.Forms.Label()
        Me.lblUsrComp = New System.Windows.Forms.Label()
        Me.fraMtrPro = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPrtoMtrPro = New System.Windows.Forms.TextBox()
        Me.txtSucMtrPro = New System.Windows.Forms.TextBox()
        Me.txtCiaMtrPro = New System.Windows.Forms.TextBox()
        Me.txtPswMtrPro = New System.Windows.Forms.TextBox()
        Me.txtUsrMtrPro = New System.Windows.Forms.TextBox()
        Me.lblPrtMtrPro = New System.Windows.Forms.Label()
        Me.lblSucMtrPro = New System.Windows.Forms.Label()
        Me.lblCiaMtrPro = New System.Windows.Forms.Label()
        Me._lblPsw_0 = New System.Windows.Forms.Label()
        Me.lblUsrMtrPro = New System.Windows.Forms.Label()
        Me.fraCfgSrv = New System.Windows.Forms.GroupBox()
        Me.cmdVlrReg = New System.Windows.Forms.Button()
        Me.cmdAbt = New System.Windows.Forms.Button()
        Me.cmdVlrIni = New System.Windows.Forms.Button()
        Me.cmdCiaSuc = New System.Windows.Forms.Button()
        Me.cmdUsrAdm = New System.Windows.Forms.Button()
        Me.cmdRegSis = New System.Windows.Forms.Button()
        Me.cmdBd = New System.Windows.Forms.Button()
        Me.cmdGoMtrNtf = New System.Windows.Forms.Button()
        Me.cmdGoMtrPro = New System.Windows.Forms.Button()
        Me.cmdGoRegComp = New System.Windows.Forms.Button()
        Me.fraSis = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboLoc = New System.Windows.Forms.ComboBox()
        Me.chkIndPrdNum = New System.Windows.Forms.CheckBox()
        Me.chkIndPvdNum = New System.Windows.Forms.CheckBox()
        Me.chkIndCltNum = New System.Windows.Forms.CheckBox()
        Me.txtLngClt = New System.Windows.Forms.TextBox()
        Me.txtLngNumDoc = New System.Windows.Forms.TextBox()
        Me.txtLngPlu = New System.Windows.Forms.TextBox()
        Me.txtLngPrd = New System.Windows.Forms.TextBox()
        Me.txtLngPvd = New System.Windows.Forms.TextBox()
        Me.txtMonRef = New System.Windows.Forms.TextBox()
        Me.txtMonSis = New System.Windows.Forms.TextBox()
        Me.txtTipTsaClt = New System.Windows.Forms.TextBox()
        Me.txtTipTsaPvd = New System.Windows.Forms.TextBox()
        Me.lblLngClt = New System.Windows.Forms.Label()
        Me.lblLngNumDoc = New System.Windows.Forms.Label()
        Me.lblLngPlu = New System.Windows.Forms.Label()
        Me.lblLngPrd = New System.Windows.Forms.Label()
        Me.lblLngPvd = New System.Windows.Forms.Label()
        Me.lblMonRef = New System.Windows.Forms.Label()
        Me.lblMonSis = New System.Windows.Forms.Label()
        Me.lblTipTsaClt = New System.Windows.Forms.Label()
        Me.lblTipTsaPvd = New System.Windows.Forms.Label()
        Me.fraBd = New System.Windows.Forms.GroupBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmdCreSopBD = New System.Windows.Forms.Button()
        Me.cmdBP = New System.Windows.Forms.Button()
        Me.txtSrvBd = New System.Windows.Forms.TextBox()
        Me.txtUsrBd = New System.Windows.Forms.TextBox()
        Me.txtPswBd = New System.Windows.Forms.TextBox()
        Me.txtNomBd = New System.Windows.Forms.TextBox()
        Me.optCreaBd = New System.Windows.Forms.RadioButton()
        Me.optActBd = New System.Windows.Forms.RadioButton()
        Me.cmdCon = New System.Windows.Forms.Button()
        Me.cmdCancConn = New System.Windows.Forms.Button()
        Me.txtRtaBd = New System.Windows.Forms.TextBox()
        Me.optMantBd = New System.Windows.Forms.RadioButton()
        Me.lblSrvBd = New System.Windows.Forms.Label()
        Me.lblUsrBd = New System.Windows.Forms.Label()
        Me._lblPsw_1 = New System.Windows.Forms.Label()
        Me.lblNomBd = New System.Windows.Forms.Label()
        Me.lblRta = New System.Windows.Forms.Label()
        Me.fraCiaSuc = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtNomSucIni = New System.Windows.Forms.TextBox()
        Me.txtSucIni = New System.Windows.Forms.TextBox()
        Me.txtRznSoc = New System.Windows.Forms.TextBox()
        Me.txtNomCia = New System.Windows.Forms.TextBox()
        Me.txtCia = New System.Windows.Forms.TextBox()
        Me.lblSucIni = New System.Windows.Forms.Label()
        Me.lblSuc = New System.Windows.Forms.Label()
        Me.lblRznSoc = New System.Windows.Forms.Label()
        Me.lblNomCia = New System.Windows.Forms.Label()
        Me.lblCia = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblSt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ttPro = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraRegSis.SuspendLayout()
        Me.fraMtrNtf.SuspendLayout()
        Me.fraUsrADM.SuspendLayout()
        Me.fraRegComp.SuspendLayout()
        Me.fraMtrPro.SuspendLayout()
        Me.fraCfgSrv.SuspendLayout()
        Me.fraSis.SuspendLayout()
        Me.fraBd.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.fraCiaSuc.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSal
        '
        Me.cmdSal.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSal.Location = New System.Drawing.Point(400, 340)
        Me.cmdSal.Name = "cmdSal"
        Me.cmdSal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSal.Size = New System.Drawing.Size(65, 25)
        Me.cmdSal.TabIndex = 93
        Me.cmdSal.Text = "&Salir"
        Me.cmdSal.UseVisualStyleBackColor = False
        '
        'cmdPro
        '
        Me.cmdPro.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPro.Location = New System.Drawing.Point(328, 340)
        Me.cmdPro.Name = "cmdPro"
        Me.cmdPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPro.Size = New System.Drawing.Size(65, 25)
        Me.cmdPro.TabIndex = 92
        Me.cmdPro.Text = "&Procesar"
        Me.cmdPro.UseVisualStyleBackColor = False
        '
        'cmdIni
        '
        Me.cmdIni.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIni.Location = New System.Drawing.Point(256, 340)
        Me.cmdIni.Name = "cmdIni"
        Me.cmdIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIni.Size = New System.Drawing.Size(65, 25)
        Me.cmdIni.TabIndex = 91
        Me.cmdIni.Text = "&Volver"
        Me.cmdIni.UseVisualStyleBackColor = False
        '
        'fraRegSis
        '
        Me.fraRegSis.BackColor = System.Drawing.SystemColors.Control
        Me.fraRegSis.Controls.Add(Me.cbsTarjs)
        Me.fraRegSis.Controls.Add(Me.cmdGnrSolReg)
        Me.fraRegSis.Controls.Add(Me.cmdRegClv)
        Me.fraRegSis.Controls.Add(Me.lblRed)
        Me.fraRegSis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRegSis.Location = New System.Drawing.Point(868, 244)
        Me.fraRegSis.Name = "fraRegSis"
        Me.fraRegSis.Padding = New System.Windows.Forms.Padding(0)
        Me.fraRegSis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRegSis.Size = New System.Drawing.Size(441, 105)
        Me.fraRegSis.TabIndex = 36
        Me.fraRegSis.TabStop = False
        Me.fraRegSis.Text = "Registro"
        '
        'cbsTarjs
        '
        Me.cbsTarjs.BackColor = System.Drawing.SystemColors.Window
        Me.cbsTarjs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbsTarjs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbsTarjs.Location = New System.Drawing.Point(115, 20)
        Me.cbsTarjs.Name = "cbsTarjs"
        Me.cbsTarjs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbsTarjs.Size = New System.Drawing.Size(311, 21)
        Me.cbsTarjs.TabIndex = 95
        '
        'cmdGnrSolReg
        '
        Me.cmdGnrSolReg.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGnrSolReg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGnrSolReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGnrSolReg.Location = New System.Drawing.Point(114, 53)
        Me.cmdGnrSolReg.Name = "cmdGnrSolReg"
        Me.cmdGnrSolReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGnrSolReg.Size = New System.Drawing.Size(181, 21)
        Me.cmdGnrSolReg.TabIndex = 37
        Me.cmdGnrSolReg.Text = "Generar archivo para registro"
        Me.cmdGnrSolReg.UseVisualStyleBackColor = False
        '
        'cmdRegClv
        '
        Me.cmdRegClv.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegClv.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegClv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegClv.Location = New System.Drawing.Point(114, 80)
        Me.cmdRegClv.Name = "cmdRegClv"
        Me.cmdRegClv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegClv.Size = New System.Drawing.Size(181, 21)
        Me.cmdRegClv.TabIndex = 38
        Me.cmdRegClv.Text = "Registrar Clave"
        Me.cmdRegClv.UseVisualStyleBackColor = False
        '
        'lblRed
        '
        Me.lblRed.AutoSize = True
        Me.lblRed.BackColor = System.Drawing.SystemColors.Control
        Me.lblRed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRed.Location = New System.Drawing.Point(11, 23)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRed.Size = New System.Drawing.Size(45, 13)
        Me.lblRed.TabIndex = 96
        Me.lblRed.Text = "Tarjetas"
        '
        'fraMtrNtf
        '
        Me.fraMtrNtf.BackColor = System.Drawing.SystemColors.Control
        Me.fraMtrNtf.Controls.Add(Me.Label3)
        Me.fraMtrNtf.Controls.Add(Me.txtSrvNtf)
        Me.fraMtrNtf.Controls.Add(Me.txtPrtoNtf)
        Me.fraMtrNtf.Controls.Add(Me.lblSrvNtf)
        Me.fraMtrNtf.Controls.Add(Me.lblPrtoNtf)
        Me.fraMtrNtf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMtrNtf.Location = New System.Drawing.Point(422, 419)
        Me.fraMtrNtf.Name = "fraMtrNtf"
        Me.fraMtrNtf.Padding = New System.Windows.Forms.Padding(0)
        Me.fraMtrNtf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMtrNtf.Size = New System.Drawing.Size(441, 133)
        Me.fraMtrNtf.TabIndex = 26
        Me.fraMtrNtf.TabStop = False
        Me.fraMtrNtf.Text = "Monitor de notificaciones"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(8, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(426, 44)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Nombre o dirección IP del servidor de notificaciones de Latis/Pro"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSrvNtf
        '
        Me.txtSrvNtf.AcceptsReturn = True
        Me.txtSrvNtf.BackColor = System.Drawing.SystemColors.Window
        Me.txtSrvNtf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSrvNtf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSrvNtf.Location = New System.Drawing.Point(144, 16)
        Me.txtSrvNtf.MaxLength = 0
        Me.txtSrvNtf.Name = "txtSrvNtf"
        Me.txtSrvNtf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSrvNtf.Size = New System.Drawing.Size(229, 20)
        Me.txtSrvNtf.TabIndex = 28
        '
        'txtPrtoNtf
        '
        Me.txtPrtoNtf.AcceptsReturn = True
        Me.txtPrtoNtf.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrtoNtf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrtoNtf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrtoNtf.Location = New System.Drawing.Point(144, 40)
        Me.txtPrtoNtf.MaxLength = 0
        Me.txtPrtoNtf.Name = "txtPrtoNtf"
        Me.txtPrtoNtf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrtoNtf.Size = New System.Drawing.Size(45, 20)
        Me.txtPrtoNtf.TabIndex = 30
        '
        'lblSrvNtf
        '
        Me.lblSrvNtf.AutoSize = True
        Me.lblSrvNtf.BackColor = System.Drawing.SystemColors.Control
        Me.lblSrvNtf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSrvNtf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSrvNtf.Location = New System.Drawing.Point(8, 20)
        Me.lblSrvNtf.Name = "lblSrvNtf"
        Me.lblSrvNtf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSrvNtf.Size = New System.Drawing.Size(100, 13)
        Me.lblSrvNtf.TabIndex = 27
        Me.lblSrvNtf.Text = "Servidor del monitor"
        '
        'lblPrtoNtf
        '
        Me.lblPrtoNtf.AutoSize = True
        Me.lblPrtoNtf.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrtoNtf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrtoNtf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrtoNtf.Location = New System.Drawing.Point(8, 44)
        Me.lblPrtoNtf.Name = "lblPrtoNtf"
        Me.lblPrtoNtf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrtoNtf.Size = New System.Drawing.Size(64, 13)
        Me.lblPrtoNtf.TabIndex = 29
        Me.lblPrtoNtf.Text = "Puerto UDP"
        '
        'fraUsrADM
        '
        Me.fraUsrADM.BackColor = System.Drawing.SystemColors.Control
        Me.fraUsrADM.Controls.Add(Me.Label2)
        Me.fraUsrADM.Controls.Add(Me.txtUsr)
        Me.fraUsrADM.Controls.Add(Me.txtNomUsr)
        Me.fraUsrADM.Controls.Add(Me.txtPswUsr)
        Me.fraUsrADM.Controls.Add(Me.lblUsr)
        Me.fraUsrADM.Controls.Add(Me.lblNomUsr)
        Me.fraUsrADM.Controls.Add(Me.lblPswUsr)
        Me.fraUsrADM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUsrADM.Location = New System.Drawing.Point(422, 6)
        Me.fraUsrADM.Name = "fraUsrADM"
        Me.fraUsrADM.Padding = New System.Windows.Forms.Padding(0)
        Me.fraUsrADM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUsrADM.Size = New System.Drawing.Size(373, 157)
        Me.fraUsrADM.TabIndex = 72
        Me.fraUsrADM.TabStop = False
        Me.fraUsrADM.Text = "Usuario administrador de Latis"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(3, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(367, 44)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Usuario de Latis/Pro que se creará en la Base de Datos nueva para la administraci" & _
            "ón de Latis"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUsr
        '
        Me.txtUsr.AcceptsReturn = True
        Me.txtUsr.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsr.Location = New System.Drawing.Point(84, 20)
        Me.txtUsr.MaxLength = 0
        Me.txtUsr.Name = "txtUsr"
        Me.txtUsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsr.Size = New System.Drawing.Size(89, 20)
        Me.txtUsr.TabIndex = 73
        '
        'txtNomUsr
        '
        Me.txtNomUsr.AcceptsReturn = True
        Me.txtNomUsr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomUsr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomUsr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomUsr.Location = New System.Drawing.Point(84, 69)
        Me.txtNomUsr.MaxLength = 0
        Me.txtNomUsr.Name = "txtNomUsr"
        Me.txtNomUsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomUsr.Size = New System.Drawing.Size(149, 20)
        Me.txtNomUsr.TabIndex = 78
        '
        'txtPswUsr
        '
        Me.txtPswUsr.AcceptsReturn = True
        Me.txtPswUsr.BackColor = System.Drawing.SystemColors.Window
        Me.txtPswUsr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPswUsr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPswUsr.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPswUsr.Location = New System.Drawing.Point(84, 44)
        Me.txtPswUsr.MaxLength = 0
        Me.txtPswUsr.Name = "txtPswUsr"
        Me.txtPswUsr.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPswUsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPswUsr.Size = New System.Drawing.Size(89, 20)
        Me.txtPswUsr.TabIndex = 74
        '
        'lblUsr
        '
        Me.lblUsr.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsr.Location = New System.Drawing.Point(12, 24)
        Me.lblUsr.Name = "lblUsr"
        Me.lblUsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsr.Size = New System.Drawing.Size(69, 17)
        Me.lblUsr.TabIndex = 75
        Me.lblUsr.Text = "Usuario"
        '
        'lblNomUsr
        '
        Me.lblNomUsr.BackColor = System.Drawing.SystemColors.Control
        Me.lblNomUsr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomUsr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomUsr.Location = New System.Drawing.Point(13, 72)
        Me.lblNomUsr.Name = "lblNomUsr"
        Me.lblNomUsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomUsr.Size = New System.Drawing.Size(65, 13)
        Me.lblNomUsr.TabIndex = 77
        Me.lblNomUsr.Text = "Nombre"
        '
        'lblPswUsr
        '
        Me.lblPswUsr.BackColor = System.Drawing.SystemColors.Control
        Me.lblPswUsr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPswUsr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPswUsr.Location = New System.Drawing.Point(12, 47)
        Me.lblPswUsr.Name = "lblPswUsr"
        Me.lblPswUsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPswUsr.Size = New System.Drawing.Size(69, 17)
        Me.lblPswUsr.TabIndex = 76
        Me.lblPswUsr.Text = "Contraseña"
        '
        'fraRegComp
        '
        Me.fraRegComp.BackColor = System.Drawing.SystemColors.Control
        Me.fraRegComp.Controls.Add(Me.cmdUsrAct)
        Me.fraRegComp.Controls.Add(Me.Label1)
        Me.fraRegComp.Controls.Add(Me.txtPswComp)
        Me.fraRegComp.Controls.Add(Me.txtUsrComp)
        Me.fraRegComp.Controls.Add(Me.lblPswComp)
        Me.fraRegComp.Controls.Add(Me.lblUsrComp)
        Me.fraRegComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRegComp.Location = New System.Drawing.Point(7, 426)
        Me.fraRegComp.Name = "fraRegComp"
        Me.fraRegComp.Padding = New System.Windows.Forms.Padding(0)
        Me.fraRegComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRegComp.Size = New System.Drawing.Size(408, 184)
        Me.fraRegComp.TabIndex = 31
        Me.fraRegComp.TabStop = False
        Me.fraRegComp.Text = "Registro de componentes"
        '
        'cmdUsrAct
        '
        Me.cmdUsrAct.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUsrAct.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUsrAct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUsrAct.Location = New System.Drawing.Point(157, 56)
        Me.cmdUsrAct.Name = "cmdUsrAct"
        Me.cmdUsrAct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUsrAct.Size = New System.Drawing.Size(85, 24)
        Me.cmdUsrAct.TabIndex = 94
        Me.cmdUsrAct.Text = "Usar Actual"
        Me.cmdUsrAct.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(6, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 44)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Usuario local de Windows o del dominio de windows que se usará para ejecutar los " & _
            "componentes de Latis. En Windows 2003 Server o superior debe pertenecer al grupo " & _
            """Distributed COM users""."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPswComp
        '
        Me.txtPswComp.AcceptsReturn = True
        Me.txtPswComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtPswComp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPswComp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPswComp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPswComp.Location = New System.Drawing.Point(157, 86)
        Me.txtPswComp.MaxLength = 0
        Me.txtPswComp.Name = "txtPswComp"
        Me.txtPswComp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPswComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPswComp.Size = New System.Drawing.Size(229, 20)
        Me.txtPswComp.TabIndex = 35
        '
        'txtUsrComp
        '
        Me.txtUsrComp.AcceptsReturn = True
        Me.txtUsrComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsrComp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsrComp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsrComp.Location = New System.Drawing.Point(157, 30)
        Me.txtUsrComp.MaxLength = 0
        Me.txtUsrComp.Name = "txtUsrComp"
        Me.txtUsrComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsrComp.Size = New System.Drawing.Size(229, 20)
        Me.txtUsrComp.TabIndex = 33
        '
        'lblPswComp
        '
        Me.lblPswComp.AutoSize = True
        Me.lblPswComp.BackColor = System.Drawing.SystemColors.Control
        Me.lblPswComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPswComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPswComp.Location = New System.Drawing.Point(25, 90)
        Me.lblPswComp.Name = "lblPswComp"
        Me.lblPswComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPswComp.Size = New System.Drawing.Size(61, 13)
        Me.lblPswComp.TabIndex = 34
        Me.lblPswComp.Text = "Contraseña"
        '
        'lblUsrComp
        '
        Me.lblUsrComp.AutoSize = True
        Me.lblUsrComp.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsrComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsrComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsrComp.Location = New System.Drawing.Point(25, 34)
        Me.lblUsrComp.Name = "lblUsrComp"
        Me.lblUsrComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsrComp.Size = New System.Drawing.Size(122, 13)
        Me.lblUsrComp.TabIndex = 32
        Me.lblUsrComp.Text = "Usuario del componente"
        '
        'fraMtrPro
        '
        Me.fraMtrPro.BackColor = System.Drawing.SystemColors.Control
        Me.fraMtrPro.Controls.Add(Me.Label4)
        Me.fraMtrPro.Controls.Add(Me.txtPrtoMtrPro)
        Me.fraMtrPro.Controls.Add(Me.txtSucMtrPro)
        Me.fraMtrPro.Controls.Add(Me.txtCiaMtrPro)
        Me.fraMtrPro.Controls.Add(Me.txtPswMtrPro)
        Me.fraMtrPro.Controls.Add(Me.txtUsrMtrPro)
        Me.fraMtrPro.Controls.Add(Me.lblPrtMtrPro)
        Me.fraMtrPro.Controls.Add(Me.lblSucMtrPro)
        Me.fraMtrPro.Controls.Add(Me.lblCiaMtrPro)
        Me.fraMtrPro.Controls.Add(Me._lblPsw_0)
        Me.fraMtrPro.Controls.Add(Me.lblUsrMtrPro)
        Me.fraMtrPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMtrPro.Location = New System.Drawing.Point(868, 355)
        Me.fraMtrPro.Name = "fraMtrPro"
        Me.fraMtrPro.Padding = New System.Windows.Forms.Padding(0)
        Me.fraMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMtrPro.Size = New System.Drawing.Size(441, 193)
        Me.fraMtrPro.TabIndex = 39
        Me.fraMtrPro.TabStop = False
        Me.fraMtrPro.Text = "Monitor de procesos"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(8, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(426, 44)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Usuario de Latis/Pro, Compañia y Sucursal que se usaran para ejecutar el monitor " & _
            "de procesos"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPrtoMtrPro
        '
        Me.txtPrtoMtrPro.AcceptsReturn = True
        Me.txtPrtoMtrPro.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrtoMtrPro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrtoMtrPro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrtoMtrPro.Location = New System.Drawing.Point(144, 112)
        Me.txtPrtoMtrPro.MaxLength = 0
        Me.txtPrtoMtrPro.Name = "txtPrtoMtrPro"
        Me.txtPrtoMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrtoMtrPro.Size = New System.Drawing.Size(45, 20)
        Me.txtPrtoMtrPro.TabIndex = 49
        '
        'txtSucMtrPro
        '
        Me.txtSucMtrPro.AcceptsReturn = True
        Me.txtSucMtrPro.BackColor = System.Drawing.SystemColors.Window
        Me.txtSucMtrPro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSucMtrPro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSucMtrPro.Location = New System.Drawing.Point(144, 88)
        Me.txtSucMtrPro.MaxLength = 0
        Me.txtSucMtrPro.Name = "txtSucMtrPro"
        Me.txtSucMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSucMtrPro.Size = New System.Drawing.Size(45, 20)
        Me.txtSucMtrPro.TabIndex = 47
        '
        'txtCiaMtrPro
        '
        Me.txtCiaMtrPro.AcceptsReturn = True
        Me.txtCiaMtrPro.BackColor = System.Drawing.SystemColors.Window
        Me.txtCiaMtrPro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCiaMtrPro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCiaMtrPro.Location = New System.Drawing.Point(144, 64)
        Me.txtCiaMtrPro.MaxLength = 0
        Me.txtCiaMtrPro.Name = "txtCiaMtrPro"
        Me.txtCiaMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCiaMtrPro.Size = New System.Drawing.Size(45, 20)
        Me.txtCiaMtrPro.TabIndex = 45
        '
        'txtPswMtrPro
        '
        Me.txtPswMtrPro.AcceptsReturn = True
        Me.txtPswMtrPro.BackColor = System.Drawing.SystemColors.Window
        Me.txtPswMtrPro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPswMtrPro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPswMtrPro.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPswMtrPro.Location = New System.Drawing.Point(144, 40)
        Me.txtPswMtrPro.MaxLength = 0
        Me.txtPswMtrPro.Name = "txtPswMtrPro"
        Me.txtPswMtrPro.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPswMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPswMtrPro.Size = New System.Drawing.Size(229, 20)
        Me.txtPswMtrPro.TabIndex = 43
        '
        'txtUsrMtrPro
        '
        Me.txtUsrMtrPro.AcceptsReturn = True
        Me.txtUsrMtrPro.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsrMtrPro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsrMtrPro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsrMtrPro.Location = New System.Drawing.Point(144, 16)
        Me.txtUsrMtrPro.MaxLength = 0
        Me.txtUsrMtrPro.Name = "txtUsrMtrPro"
        Me.txtUsrMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsrMtrPro.Size = New System.Drawing.Size(229, 20)
        Me.txtUsrMtrPro.TabIndex = 41
        '
        'lblPrtMtrPro
        '
        Me.lblPrtMtrPro.AutoSize = True
        Me.lblPrtMtrPro.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrtMtrPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrtMtrPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrtMtrPro.Location = New System.Drawing.Point(8, 116)
        Me.lblPrtMtrPro.Name = "lblPrtMtrPro"
        Me.lblPrtMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrtMtrPro.Size = New System.Drawing.Size(64, 13)
        Me.lblPrtMtrPro.TabIndex = 48
        Me.lblPrtMtrPro.Text = "Puerto UDP"
        '
        'lblSucMtrPro
        '
        Me.lblSucMtrPro.AutoSize = True
        Me.lblSucMtrPro.BackColor = System.Drawing.SystemColors.Control
        Me.lblSucMtrPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSucMtrPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSucMtrPro.Location = New System.Drawing.Point(8, 92)
        Me.lblSucMtrPro.Name = "lblSucMtrPro"
        Me.lblSucMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSucMtrPro.Size = New System.Drawing.Size(48, 13)
        Me.lblSucMtrPro.TabIndex = 46
        Me.lblSucMtrPro.Text = "Sucursal"
        '
        'lblCiaMtrPro
        '
        Me.lblCiaMtrPro.AutoSize = True
        Me.lblCiaMtrPro.BackColor = System.Drawing.SystemColors.Control
        Me.lblCiaMtrPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCiaMtrPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCiaMtrPro.Location = New System.Drawing.Point(8, 68)
        Me.lblCiaMtrPro.Name = "lblCiaMtrPro"
        Me.lblCiaMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCiaMtrPro.Size = New System.Drawing.Size(56, 13)
        Me.lblCiaMtrPro.TabIndex = 44
        Me.lblCiaMtrPro.Text = "Compañía"
        '
        '_lblPsw_0
        '
        Me._lblPsw_0.AutoSize = True
        Me._lblPsw_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblPsw_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPsw_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPsw_0.Location = New System.Drawing.Point(8, 44)
        Me._lblPsw_0.Name = "_lblPsw_0"
        Me._lblPsw_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPsw_0.Size = New System.Drawing.Size(61, 13)
        Me._lblPsw_0.TabIndex = 42
        Me._lblPsw_0.Text = "Contraseña"
        '
        'lblUsrMtrPro
        '
        Me.lblUsrMtrPro.AutoSize = True
        Me.lblUsrMtrPro.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsrMtrPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsrMtrPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsrMtrPro.Location = New System.Drawing.Point(8, 20)
        Me.lblUsrMtrPro.Name = "lblUsrMtrPro"
        Me.lblUsrMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsrMtrPro.Size = New System.Drawing.Size(136, 13)
        Me.lblUsrMtrPro.TabIndex = 40
        Me.lblUsrMtrPro.Text = "Usuario monitor de proceso"
        '
        'fraCfgSrv
        '
        Me.fraCfgSrv.BackColor = System.Drawing.SystemColors.Control
        Me.fraCfgSrv.Controls.Add(Me.cmdVlrReg)
        Me.fraCfgSrv.Controls.Add(Me.cmdAbt)
        Me.fraCfgSrv.Controls.Add(Me.cmdVlrIni)
        Me.fraCfgSrv.Controls.Add(Me.cmdCiaSuc)
        Me.fraCfgSrv.Controls.Add(Me.cmdUsrAdm)
        Me.fraCfgSrv.Controls.Add(Me.cmdRegSis)
        Me.fraCfgSrv.Controls.Add(Me.cmdBd)
        Me.fraCfgSrv.Controls.Add(Me.cmdGoMtrNtf)
        Me.fraCfgSrv.Controls.Add(Me.cmdGoMtrPro)
        Me.fraCfgSrv.Controls.Add(Me.cmdGoRegComp)
        Me.fraCfgSrv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCfgSrv.Location = New System.Drawing.Point(7, 4)
        Me.fraCfgSrv.Name = "fraCfgSrv"
        Me.fraCfgSrv.Padding = New System.Windows.Forms.Padding(0)
        Me.fraCfgSrv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCfgSrv.Size = New System.Drawing.Size(408, 200)
        Me.fraCfgSrv.TabIndex = 0
        Me.fraCfgSrv.TabStop = False
        Me.fraCfgSrv.Text = "Configuración del servidor"
        '
        'cmdVlrReg
        '
        Me.cmdVlrReg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVlrReg.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVlrReg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVlrReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVlrReg.Location = New System.Drawing.Point(14, 167)
        Me.cmdVlrReg.Name = "cmdVlrReg"
        Me.cmdVlrReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVlrReg.Size = New System.Drawing.Size(72, 29)
        Me.cmdVlrReg.TabIndex = 10
        Me.cmdVlrReg.Text = "&Acerca de"
        Me.cmdVlrReg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVlrReg.UseVisualStyleBackColor = False
        Me.cmdVlrReg.Visible = False
        '
        'cmdAbt
        '
        Me.cmdAbt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAbt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbt.Location = New System.Drawing.Point(205, 167)
        Me.cmdAbt.Name = "cmdAbt"
        Me.cmdAbt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbt.Size = New System.Drawing.Size(191, 29)
        Me.cmdAbt.TabIndex = 9
        Me.cmdAbt.Text = "&Acerca de"
        Me.cmdAbt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAbt.UseVisualStyleBackColor = False
        '
        'cmdVlrIni
        '
        Me.cmdVlrIni.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVlrIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVlrIni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVlrIni.Location = New System.Drawing.Point(8, 55)
        Me.cmdVlrIni.Name = "cmdVlrIni"
        Me.cmdVlrIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVlrIni.Size = New System.Drawing.Size(191, 29)
        Me.cmdVlrIni.TabIndex = 2
        Me.cmdVlrIni.Text = "&2 Valores iniciales del Sistema"
        Me.cmdVlrIni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVlrIni.UseVisualStyleBackColor = False
        '
        'cmdCiaSuc
        '
        Me.cmdCiaSuc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCiaSuc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCiaSuc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCiaSuc.Location = New System.Drawing.Point(8, 87)
        Me.cmdCiaSuc.Name = "cmdCiaSuc"
        Me.cmdCiaSuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCiaSuc.Size = New System.Drawing.Size(191, 29)
        Me.cmdCiaSuc.TabIndex = 3
        Me.cmdCiaSuc.Text = "&3 Compañía y Sucursal "
        Me.cmdCiaSuc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCiaSuc.UseVisualStyleBackColor = False
        '
        'cmdUsrAdm
        '
        Me.cmdUsrAdm.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUsrAdm.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUsrAdm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUsrAdm.Location = New System.Drawing.Point(8, 23)
        Me.cmdUsrAdm.Name = "cmdUsrAdm"
        Me.cmdUsrAdm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUsrAdm.Size = New System.Drawing.Size(191, 29)
        Me.cmdUsrAdm.TabIndex = 1
        Me.cmdUsrAdm.Text = "&1 Usuario Administrador"
        Me.cmdUsrAdm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUsrAdm.UseVisualStyleBackColor = False
        '
        'cmdRegSis
        '
        Me.cmdRegSis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRegSis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegSis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegSis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegSis.Location = New System.Drawing.Point(205, 119)
        Me.cmdRegSis.Name = "cmdRegSis"
        Me.cmdRegSis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegSis.Size = New System.Drawing.Size(191, 29)
        Me.cmdRegSis.TabIndex = 8
        Me.cmdRegSis.Text = "&8 Registro"
        Me.cmdRegSis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegSis.UseVisualStyleBackColor = False
        '
        'cmdBd
        '
        Me.cmdBd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBd.Location = New System.Drawing.Point(8, 119)
        Me.cmdBd.Name = "cmdBd"
        Me.cmdBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBd.Size = New System.Drawing.Size(191, 29)
        Me.cmdBd.TabIndex = 4
        Me.cmdBd.Text = "&4 Base de datos"
        Me.cmdBd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBd.UseVisualStyleBackColor = False
        '
        'cmdGoMtrNtf
        '
        Me.cmdGoMtrNtf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGoMtrNtf.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoMtrNtf.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoMtrNtf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoMtrNtf.Location = New System.Drawing.Point(205, 87)
        Me.cmdGoMtrNtf.Name = "cmdGoMtrNtf"
        Me.cmdGoMtrNtf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoMtrNtf.Size = New System.Drawing.Size(191, 29)
        Me.cmdGoMtrNtf.TabIndex = 7
        Me.cmdGoMtrNtf.Text = "&7 Datos monitor de notificaciones"
        Me.cmdGoMtrNtf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGoMtrNtf.UseVisualStyleBackColor = False
        '
        'cmdGoMtrPro
        '
        Me.cmdGoMtrPro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGoMtrPro.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoMtrPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoMtrPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoMtrPro.Location = New System.Drawing.Point(205, 55)
        Me.cmdGoMtrPro.Name = "cmdGoMtrPro"
        Me.cmdGoMtrPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoMtrPro.Size = New System.Drawing.Size(191, 29)
        Me.cmdGoMtrPro.TabIndex = 6
        Me.cmdGoMtrPro.Text = "&6 Datos monitor de proceso"
        Me.cmdGoMtrPro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGoMtrPro.UseVisualStyleBackColor = False
        '
        'cmdGoRegComp
        '
        Me.cmdGoRegComp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGoRegComp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGoRegComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGoRegComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGoRegComp.Location = New System.Drawing.Point(205, 23)
        Me.cmdGoRegComp.Name = "cmdGoRegComp"
        Me.cmdGoRegComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGoRegComp.Size = New System.Drawing.Size(191, 29)
        Me.cmdGoRegComp.TabIndex = 5
        Me.cmdGoRegComp.Text = "&5 Registrar componentes"
        Me.cmdGoRegComp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGoRegComp.UseVisualStyleBackColor = False
        '
        'fraSis
        '
        Me.fraSis.BackColor = System.Drawing.SystemColors.Control
        Me.fraSis.Controls.Add(Me.Label6)
        Me.fraSis.Controls.Add(Me.cboLoc)
        Me.fraSis.Controls.Add(Me.chkIndPrdNum)
        Me.fraSis.Controls.Add(Me.chkIndPvdNum)
        Me.fraSis.Controls.Add(Me.chkIndCltNum)
        Me.fraSis.Controls.Add(Me.txtLngClt)
        Me.fraSis.Controls.Add(Me.txtLngNumDoc)
        Me.fraSis.Controls.Add(Me.txtLngPlu)
        Me.fraSis.Controls.Add(Me.txtLngPrd)
        Me.fraSis.Controls.Add(Me.txtLngPvd)
        Me.fraSis.Controls.Add(Me.txtMonRef)
        Me.fraSis.Controls.Add(Me.txtMonSis)
        Me.fraSis.Controls.Add(Me.txtTipTsaClt)
        Me.fraSis.Controls.Add(Me.txtTipTsaPvd)
        Me.fraSis.Controls.Add(Me.lblLngClt)
        Me.fraSis.Controls.Add(Me.lblLngNumDoc)
        Me.fraSis.Controls.Add(Me.lblLngPlu)
        Me.fraSis.Controls.Add(Me.lblLngPrd)
        Me.fraSis.Controls.Add(Me.lblLngPvd)
        Me.fraSis.Controls.Add(Me.lblMonRef)
        Me.fraSis.Controls.Add(Me.lblMonSis)
        Me.fraSis.Controls.Add(Me.lblTipTsaClt)
        Me.fraSis.Controls.Add(Me.lblTipTsaPvd)
        Me.fraSis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSis.Location = New System.Drawing.Point(7, 205)
        Me.fraSis.Name = "fraSis"
        Me.fraSis.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSis.Size = New System.Drawing.Size(345, 215)
        Me.fraSis.TabIndex = 50
        Me.fraSis.TabStop = False
        Me.fraSis.Text = "Sistema"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "Localización"
        '
        'cboLoc
        '
        Me.cboLoc.FormattingEnabled = True
        Me.cboLoc.Location = New System.Drawing.Point(104, 62)
        Me.cboLoc.Name = "cboLoc"
        Me.cboLoc.Size = New System.Drawing.Size(121, 21)
        Me.cboLoc.TabIndex = 72
        '
        'chkIndPrdNum
        '
        Me.chkIndPrdNum.BackColor = System.Drawing.SystemColors.Control
        Me.chkIndPrdNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndPrdNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndPrdNum.Location = New System.Drawing.Point(249, 19)
        Me.chkIndPrdNum.Name = "chkIndPrdNum"
        Me.chkIndPrdNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndPrdNum.Size = New System.Drawing.Size(122, 21)
        Me.chkIndPrdNum.TabIndex = 53
        Me.chkIndPrdNum.Text = "Producto numérico"
        Me.chkIndPrdNum.UseVisualStyleBackColor = False
        '
        'chkIndPvdNum
        '
        Me.chkIndPvdNum.BackColor = System.Drawing.SystemColors.Control
        Me.chkIndPvdNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndPvdNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndPvdNum.Location = New System.Drawing.Point(127, 20)
        Me.chkIndPvdNum.Name = "chkIndPvdNum"
        Me.chkIndPvdNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndPvdNum.Size = New System.Drawing.Size(134, 19)
        Me.chkIndPvdNum.TabIndex = 52
        Me.chkIndPvdNum.Text = "Proveedor numérico"
        Me.chkIndPvdNum.UseVisualStyleBackColor = False
        '
        'chkIndCltNum
        '
        Me.chkIndCltNum.BackColor = System.Drawing.SystemColors.Control
        Me.chkIndCltNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndCltNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndCltNum.Location = New System.Drawing.Point(8, 20)
        Me.chkIndCltNum.Name = "chkIndCltNum"
        Me.chkIndCltNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndCltNum.Size = New System.Drawing.Size(113, 19)
        Me.chkIndCltNum.TabIndex = 51
        Me.chkIndCltNum.Text = "Cliente numérico"
        Me.chkIndCltNum.UseVisualStyleBackColor = False
        '
        'txtLngClt
        '
        Me.txtLngClt.AcceptsReturn = True
        Me.txtLngClt.BackColor = System.Drawing.SystemColors.Window
        Me.txtLngClt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLngClt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLngClt.Location = New System.Drawing.Point(104, 92)
        Me.txtLngClt.MaxLength = 0
        Me.txtLngClt.Name = "txtLngClt"
        Me.txtLngClt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLngClt.Size = New System.Drawing.Size(46, 20)
        Me.txtLngClt.TabIndex = 54
        '
        'txtLngNumDoc
        '
        Me.txtLngNumDoc.AcceptsReturn = True
        Me.txtLngNumDoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtLngNumDoc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLngNumDoc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLngNumDoc.Location = New System.Drawing.Point(104, 116)
        Me.txtLngNumDoc.MaxLength = 0
        Me.txtLngNumDoc.Name = "txtLngNumDoc"
        Me.txtLngNumDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLngNumDoc.Size = New System.Drawing.Size(46, 20)
        Me.txtLngNumDoc.TabIndex = 58
        '
        'txtLngPlu
        '
        Me.txtLngPlu.AcceptsReturn = True
        Me.txtLngPlu.BackColor = System.Drawing.SystemColors.Window
        Me.txtLngPlu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLngPlu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLngPlu.Location = New System.Drawing.Point(104, 140)
        Me.txtLngPlu.MaxLength = 0
        Me.txtLngPlu.Name = "txtLngPlu"
        Me.txtLngPlu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLngPlu.Size = New System.Drawing.Size(46, 20)
        Me.txtLngPlu.TabIndex = 62
        '
        'txtLngPrd
        '
        Me.txtLngPrd.AcceptsReturn = True
        Me.txtLngPrd.BackColor = System.Drawing.SystemColors.Window
        Me.txtLngPrd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLngPrd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLngPrd.Location = New System.Drawing.Point(104, 164)
        Me.txtLngPrd.MaxLength = 0
        Me.txtLngPrd.Name = "txtLngPrd"
        Me.txtLngPrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLngPrd.Size = New System.Drawing.Size(46, 20)
        Me.txtLngPrd.TabIndex = 66
        '
        'txtLngPvd
        '
        Me.txtLngPvd.AcceptsReturn = True
        Me.txtLngPvd.BackColor = System.Drawing.SystemColors.Window
        Me.txtLngPvd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLngPvd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLngPvd.Location = New System.Drawing.Point(104, 188)
        Me.txtLngPvd.MaxLength = 0
        Me.txtLngPvd.Name = "txtLngPvd"
        Me.txtLngPvd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLngPvd.Size = New System.Drawing.Size(46, 20)
        Me.txtLngPvd.TabIndex = 70
        '
        'txtMonRef
        '
        Me.txtMonRef.AcceptsReturn = True
        Me.txtMonRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMonRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMonRef.Location = New System.Drawing.Point(270, 92)
        Me.txtMonRef.MaxLength = 0
        Me.txtMonRef.Name = "txtMonRef"
        Me.txtMonRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonRef.Size = New System.Drawing.Size(57, 20)
        Me.txtMonRef.TabIndex = 55
        '
        'txtMonSis
        '
        Me.txtMonSis.AcceptsReturn = True
        Me.txtMonSis.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonSis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMonSis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMonSis.Location = New System.Drawing.Point(270, 116)
        Me.txtMonSis.MaxLength = 0
        Me.txtMonSis.Name = "txtMonSis"
        Me.txtMonSis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonSis.Size = New System.Drawing.Size(57, 20)
        Me.txtMonSis.TabIndex = 59
        '
        'txtTipTsaClt
        '
        Me.txtTipTsaClt.AcceptsReturn = True
        Me.txtTipTsaClt.BackColor = System.Drawing.SystemColors.Window
        Me.txtTipTsaClt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTipTsaClt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTipTsaClt.Location = New System.Drawing.Point(270, 140)
        Me.txtTipTsaClt.MaxLength = 0
        Me.txtTipTsaClt.Name = "txtTipTsaClt"
        Me.txtTipTsaClt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTipTsaClt.Size = New System.Drawing.Size(57, 20)
        Me.txtTipTsaClt.TabIndex = 63
        '
        'txtTipTsaPvd
        '
        Me.txtTipTsaPvd.AcceptsReturn = True
        Me.txtTipTsaPvd.BackColor = System.Drawing.SystemColors.Window
        Me.txtTipTsaPvd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTipTsaPvd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTipTsaPvd.Location = New System.Drawing.Point(270, 164)
        Me.txtTipTsaPvd.MaxLength = 0
        Me.txtTipTsaPvd.Name = "txtTipTsaPvd"
        Me.txtTipTsaPvd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTipTsaPvd.Size = New System.Drawing.Size(57, 20)
        Me.txtTipTsaPvd.TabIndex = 67
        '
        'lblLngClt
        '
        Me.lblLngClt.BackColor = System.Drawing.SystemColors.Control
        Me.lblLngClt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLngClt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLngClt.Location = New System.Drawing.Point(4, 96)
        Me.lblLngClt.Name = "lblLngClt"
        Me.lblLngClt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLngClt.Size = New System.Drawing.Size(87, 17)
        Me.lblLngClt.TabIndex = 56
        Me.lblLngClt.Text = "Long. cliente"
        '
        'lblLngNumDoc
        '
        Me.lblLngNumDoc.BackColor = System.Drawing.SystemColors.Control
        Me.lblLngNumDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLngNumDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLngNumDoc.Location = New System.Drawing.Point(4, 120)
        Me.lblLngNumDoc.Name = "lblLngNumDoc"
        Me.lblLngNumDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLngNumDoc.Size = New System.Drawing.Size(87, 17)
        Me.lblLngNumDoc.TabIndex = 60
        Me.lblLngNumDoc.Text = "Long. Doc."
        '
        'lblLngPlu
        '
        Me.lblLngPlu.BackColor = System.Drawing.SystemColors.Control
        Me.lblLngPlu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLngPlu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLngPlu.Location = New System.Drawing.Point(4, 144)
        Me.lblLngPlu.Name = "lblLngPlu"
        Me.lblLngPlu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLngPlu.Size = New System.Drawing.Size(87, 17)
        Me.lblLngPlu.TabIndex = 64
        Me.lblLngPlu.Text = "Long. Plu"
        '
        'lblLngPrd
        '
        Me.lblLngPrd.BackColor = System.Drawing.SystemColors.Control
        Me.lblLngPrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLngPrd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLngPrd.Location = New System.Drawing.Point(4, 168)
        Me.lblLngPrd.Name = "lblLngPrd"
        Me.lblLngPrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLngPrd.Size = New System.Drawing.Size(87, 17)
        Me.lblLngPrd.TabIndex = 68
        Me.lblLngPrd.Text = "Long. Producto"
        '
        'lblLngPvd
        '
        Me.lblLngPvd.BackColor = System.Drawing.SystemColors.Control
        Me.lblLngPvd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLngPvd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLngPvd.Location = New System.Drawing.Point(4, 192)
        Me.lblLngPvd.Name = "lblLngPvd"
        Me.lblLngPvd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLngPvd.Size = New System.Drawing.Size(87, 17)
        Me.lblLngPvd.TabIndex = 71
        Me.lblLngPvd.Text = "Long. Proveedor"
        '
        'lblMonRef
        '
        Me.lblMonRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMonRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMonRef.Location = New System.Drawing.Point(156, 96)
        Me.lblMonRef.Name = "lblMonRef"
        Me.lblMonRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMonRef.Size = New System.Drawing.Size(105, 17)
        Me.lblMonRef.TabIndex = 57
        Me.lblMonRef.Text = "Moneda Ref."
        '
        'lblMonSis
        '
        Me.lblMonSis.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonSis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMonSis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMonSis.Location = New System.Drawing.Point(156, 120)
        Me.lblMonSis.Name = "lblMonSis"
        Me.lblMonSis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMonSis.Size = New System.Drawing.Size(105, 17)
        Me.lblMonSis.TabIndex = 61
        Me.lblMonSis.Text = "Moneda Sis."
        '
        'lblTipTsaClt
        '
        Me.lblTipTsaClt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTipTsaClt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipTsaClt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipTsaClt.Location = New System.Drawing.Point(156, 144)
        Me.lblTipTsaClt.Name = "lblTipTsaClt"
        Me.lblTipTsaClt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipTsaClt.Size = New System.Drawing.Size(105, 17)
        Me.lblTipTsaClt.TabIndex = 65
        Me.lblTipTsaClt.Text = "Tipo Tasa Cliente"
        '
        'lblTipTsaPvd
        '
        Me.lblTipTsaPvd.BackColor = System.Drawing.SystemColors.Control
        Me.lblTipTsaPvd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipTsaPvd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipTsaPvd.Location = New System.Drawing.Point(156, 168)
        Me.lblTipTsaPvd.Name = "lblTipTsaPvd"
        Me.lblTipTsaPvd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipTsaPvd.Size = New System.Drawing.Size(117, 17)
        Me.lblTipTsaPvd.TabIndex = 69
        Me.lblTipTsaPvd.Text = "Tipo Tasa Proveedor"
        '
        'fraBd
        '
        Me.fraBd.BackColor = System.Drawing.SystemColors.Control
        Me.fraBd.Controls.Add(Me.Frame2)
        Me.fraBd.Controls.Add(Me.cmdBP)
        Me.fraBd.Controls.Add(Me.txtSrvBd)
        Me.fraBd.Controls.Add(Me.txtUsrBd)
        Me.fraBd.Controls.Add(Me.txtPswBd)
        Me.fraBd.Controls.Add(Me.txtNomBd)
        Me.fraBd.Controls.Add(Me.optCreaBd)
        Me.fraBd.Controls.Add(Me.optActBd)
        Me.fraBd.Controls.Add(Me.cmdCon)
        Me.fraBd.Controls.Add(Me.cmdCancConn)
        Me.fraBd.Controls.Add(Me.txtRtaBd)
        Me.fraBd.Controls.Add(Me.optMantBd)
        Me.fraBd.Controls.Add(Me.lblSrvBd)
        Me.fraBd.Controls.Add(Me.lblUsrBd)
        Me.fraBd.Controls.Add(Me._lblPsw_1)
        Me.fraBd.Controls.Add(Me.lblNomBd)
        Me.fraBd.Controls.Add(Me.lblRta)
        Me.fraBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBd.Location = New System.Drawing.Point(422, 171)
        Me.fraBd.Name = "fraBd"
        Me.fraBd.Padding = New System.Windows.Forms.Padding(0)
        Me.fraBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBd.Size = New System.Drawing.Size(441, 241)
        Me.fraBd.TabIndex = 9
        Me.fraBd.TabStop = False
        Me.fraBd.Text = "Base de datos"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cmdCreSopBD)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(304, 16)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(119, 103)
        Me.Frame2.TabIndex = 97
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Otras acciones"
        '
        'cmdCreSopBD
        '
        Me.cmdCreSopBD.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreSopBD.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreSopBD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreSopBD.Location = New System.Drawing.Point(10, 18)
        Me.cmdCreSopBD.Name = "cmdCreSopBD"
        Me.cmdCreSopBD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreSopBD.Size = New System.Drawing.Size(99, 47)
        Me.cmdCreSopBD.TabIndex = 98
        Me.cmdCreSopBD.Text = "Crear Base de Soporte"
        Me.cmdCreSopBD.UseVisualStyleBackColor = False
        '
        'cmdBP
        '
        Me.cmdBP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBP.Location = New System.Drawing.Point(364, 208)
        Me.cmdBP.Name = "cmdBP"
        Me.cmdBP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBP.Size = New System.Drawing.Size(33, 21)
        Me.cmdBP.TabIndex = 25
        Me.cmdBP.Text = "..."
        Me.cmdBP.UseVisualStyleBackColor = False
        '
        'txtSrvBd
        '
        Me.txtSrvBd.AcceptsReturn = True
        Me.txtSrvBd.BackColor = System.Drawing.SystemColors.Window
        Me.txtSrvBd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSrvBd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSrvBd.Location = New System.Drawing.Point(144, 16)
        Me.txtSrvBd.MaxLength = 0
        Me.txtSrvBd.Name = "txtSrvBd"
        Me.txtSrvBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSrvBd.Size = New System.Drawing.Size(145, 20)
        Me.txtSrvBd.TabIndex = 11
        '
        'txtUsrBd
        '
        Me.txtUsrBd.AcceptsReturn = True
        Me.txtUsrBd.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsrBd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsrBd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsrBd.Location = New System.Drawing.Point(144, 40)
        Me.txtUsrBd.MaxLength = 0
        Me.txtUsrBd.Name = "txtUsrBd"
        Me.txtUsrBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsrBd.Size = New System.Drawing.Size(145, 20)
        Me.txtUsrBd.TabIndex = 13
        '
        'txtPswBd
        '
        Me.txtPswBd.AcceptsReturn = True
        Me.txtPswBd.BackColor = System.Drawing.SystemColors.Window
        Me.txtPswBd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPswBd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPswBd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPswBd.Location = New System.Drawing.Point(144, 64)
        Me.txtPswBd.MaxLength = 0
        Me.txtPswBd.Name = "txtPswBd"
        Me.txtPswBd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPswBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPswBd.Size = New System.Drawing.Size(145, 20)
        Me.txtPswBd.TabIndex = 15
        '
        'txtNomBd
        '
        Me.txtNomBd.AcceptsReturn = True
        Me.txtNomBd.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomBd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomBd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomBd.Location = New System.Drawing.Point(144, 88)
        Me.txtNomBd.MaxLength = 0
        Me.txtNomBd.Name = "txtNomBd"
        Me.txtNomBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomBd.Size = New System.Drawing.Size(145, 20)
        Me.txtNomBd.TabIndex = 17
        '
        'optCreaBd
        '
        Me.optCreaBd.BackColor = System.Drawing.SystemColors.Control
        Me.optCreaBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCreaBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCreaBd.Location = New System.Drawing.Point(96, 144)
        Me.optCreaBd.Name = "optCreaBd"
        Me.optCreaBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCreaBd.Size = New System.Drawing.Size(193, 17)
        Me.optCreaBd.TabIndex = 20
        Me.optCreaBd.TabStop = True
        Me.optCreaBd.Text = "Crear base nueva"
        Me.optCreaBd.UseVisualStyleBackColor = False
        '
        'optActBd
        '
        Me.optActBd.BackColor = System.Drawing.SystemColors.Control
        Me.optActBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optActBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optActBd.Location = New System.Drawing.Point(96, 160)
        Me.optActBd.Name = "optActBd"
        Me.optActBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optActBd.Size = New System.Drawing.Size(193, 25)
        Me.optActBd.TabIndex = 21
        Me.optActBd.TabStop = True
        Me.optActBd.Text = "Actualizar base existente"
        Me.optActBd.UseVisualStyleBackColor = False
        '
        'cmdCon
        '
        Me.cmdCon.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCon.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCon.Location = New System.Drawing.Point(144, 112)
        Me.cmdCon.Name = "cmdCon"
        Me.cmdCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCon.Size = New System.Drawing.Size(69, 21)
        Me.cmdCon.TabIndex = 18
        Me.cmdCon.Text = "Conec&tar"
        Me.cmdCon.UseVisualStyleBackColor = False
        '
        'cmdCancConn
        '
        Me.cmdCancConn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancConn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancConn.Location = New System.Drawing.Point(220, 112)
        Me.cmdCancConn.Name = "cmdCancConn"
        Me.cmdCancConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancConn.Size = New System.Drawing.Size(69, 21)
        Me.cmdCancConn.TabIndex = 19
        Me.cmdCancConn.Text = "&Cancelar"
        Me.cmdCancConn.UseVisualStyleBackColor = False
        '
        'txtRtaBd
        '
        Me.txtRtaBd.AcceptsReturn = True
        Me.txtRtaBd.BackColor = System.Drawing.SystemColors.Window
        Me.txtRtaBd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRtaBd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRtaBd.Location = New System.Drawing.Point(44, 208)
        Me.txtRtaBd.MaxLength = 0
        Me.txtRtaBd.Name = "txtRtaBd"
        Me.txtRtaBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRtaBd.Size = New System.Drawing.Size(313, 20)
        Me.txtRtaBd.TabIndex = 24
        '
        'optMantBd
        '
        Me.optMantBd.BackColor = System.Drawing.SystemColors.Control
        Me.optMantBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMantBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMantBd.Location = New System.Drawing.Point(96, 180)
        Me.optMantBd.Name = "optMantBd"
        Me.optMantBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMantBd.Size = New System.Drawing.Size(193, 25)
        Me.optMantBd.TabIndex = 22
        Me.optMantBd.TabStop = True
        Me.optMantBd.Text = "Mantener base actual"
        Me.optMantBd.UseVisualStyleBackColor = False
        '
        'lblSrvBd
        '
        Me.lblSrvBd.AutoSize = True
        Me.lblSrvBd.BackColor = System.Drawing.SystemColors.Control
        Me.lblSrvBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSrvBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSrvBd.Location = New System.Drawing.Point(8, 20)
        Me.lblSrvBd.Name = "lblSrvBd"
        Me.lblSrvBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSrvBd.Size = New System.Drawing.Size(116, 13)
        Me.lblSrvBd.TabIndex = 10
        Me.lblSrvBd.Text = "Servidor base de datos"
        '
        'lblUsrBd
        '
        Me.lblUsrBd.AutoSize = True
        Me.lblUsrBd.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsrBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsrBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsrBd.Location = New System.Drawing.Point(8, 44)
        Me.lblUsrBd.Name = "lblUsrBd"
        Me.lblUsrBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsrBd.Size = New System.Drawing.Size(113, 13)
        Me.lblUsrBd.TabIndex = 12
        Me.lblUsrBd.Text = "Usuario base de datos"
        '
        '_lblPsw_1
        '
        Me._lblPsw_1.AutoSize = True
        Me._lblPsw_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblPsw_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPsw_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPsw_1.Location = New System.Drawing.Point(8, 68)
        Me._lblPsw_1.Name = "_lblPsw_1"
        Me._lblPsw_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPsw_1.Size = New System.Drawing.Size(61, 13)
        Me._lblPsw_1.TabIndex = 14
        Me._lblPsw_1.Text = "Contraseña"
        '
        'lblNomBd
        '
        Me.lblNomBd.AutoSize = True
        Me.lblNomBd.BackColor = System.Drawing.SystemColors.Control
        Me.lblNomBd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomBd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomBd.Location = New System.Drawing.Point(8, 92)
        Me.lblNomBd.Name = "lblNomBd"
        Me.lblNomBd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomBd.Size = New System.Drawing.Size(114, 13)
        Me.lblNomBd.TabIndex = 16
        Me.lblNomBd.Text = "Nombre base de datos"
        '
        'lblRta
        '
        Me.lblRta.AutoSize = True
        Me.lblRta.BackColor = System.Drawing.SystemColors.Control
        Me.lblRta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRta.Location = New System.Drawing.Point(8, 212)
        Me.lblRta.Name = "lblRta"
        Me.lblRta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRta.Size = New System.Drawing.Size(30, 13)
        Me.lblRta.TabIndex = 23
        Me.lblRta.Text = "Ruta"
        '
        'fraCiaSuc
        '
        Me.fraCiaSuc.BackColor = System.Drawing.SystemColors.Control
        Me.fraCiaSuc.Controls.Add(Me.Label5)
        Me.fraCiaSuc.Controls.Add(Me.Frame1)
        Me.fraCiaSuc.Controls.Add(Me.txtNomSucIni)
        Me.fraCiaSuc.Controls.Add(Me.txtSucIni)
        Me.fraCiaSuc.Controls.Add(Me.txtRznSoc)
        Me.fraCiaSuc.Controls.Add(Me.txtNomCia)
        Me.fraCiaSuc.Controls.Add(Me.txtCia)
        Me.fraCiaSuc.Controls.Add(Me.lblSucIni)
        Me.fraCiaSuc.Controls.Add(Me.lblSuc)
        Me.fraCiaSuc.Controls.Add(Me.lblRznSoc)
        Me.fraCiaSuc.Controls.Add(Me.lblNomCia)
        Me.fraCiaSuc.Controls.Add(Me.lblCia)
        Me.fraCiaSuc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCiaSuc.Location = New System.Drawing.Point(868, 15)
        Me.fraCiaSuc.Name = "fraCiaSuc"
        Me.fraCiaSuc.Padding = New System.Windows.Forms.Padding(0)
        Me.fraCiaSuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCiaSuc.Size = New System.Drawing.Size(441, 214)
        Me.fraCiaSuc.TabIndex = 79
        Me.fraCiaSuc.TabStop = False
        Me.fraCiaSuc.Text = "Compañía y Sucursal"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(5, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(391, 44)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Compañia y Sucursal que se usaran para crear una base de Datos Nueva"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 96)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(301, 5)
        Me.Frame1.TabIndex = 86
        Me.Frame1.TabStop = False
        '
        'txtNomSucIni
        '
        Me.txtNomSucIni.AcceptsReturn = True
        Me.txtNomSucIni.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomSucIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomSucIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomSucIni.Location = New System.Drawing.Point(84, 132)
        Me.txtNomSucIni.MaxLength = 0
        Me.txtNomSucIni.Name = "txtNomSucIni"
        Me.txtNomSucIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomSucIni.Size = New System.Drawing.Size(149, 20)
        Me.txtNomSucIni.TabIndex = 90
        '
        'txtSucIni
        '
        Me.txtSucIni.AcceptsReturn = True
        Me.txtSucIni.BackColor = System.Drawing.SystemColors.Window
        Me.txtSucIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSucIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSucIni.Location = New System.Drawing.Point(84, 108)
        Me.txtSucIni.MaxLength = 0
        Me.txtSucIni.Name = "txtSucIni"
        Me.txtSucIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSucIni.Size = New System.Drawing.Size(41, 20)
        Me.txtSucIni.TabIndex = 87
        '
        'txtRznSoc
        '
        Me.txtRznSoc.AcceptsReturn = True
        Me.txtRznSoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtRznSoc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRznSoc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRznSoc.Location = New System.Drawing.Point(84, 72)
        Me.txtRznSoc.MaxLength = 0
        Me.txtRznSoc.Name = "txtRznSoc"
        Me.txtRznSoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRznSoc.Size = New System.Drawing.Size(149, 20)
        Me.txtRznSoc.TabIndex = 85
        '
        'txtNomCia
        '
        Me.txtNomCia.AcceptsReturn = True
        Me.txtNomCia.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomCia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomCia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomCia.Location = New System.Drawing.Point(84, 48)
        Me.txtNomCia.MaxLength = 0
        Me.txtNomCia.Name = "txtNomCia"
        Me.txtNomCia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomCia.Size = New System.Drawing.Size(149, 20)
        Me.txtNomCia.TabIndex = 83
        '
        'txtCia
        '
        Me.txtCia.AcceptsReturn = True
        Me.txtCia.BackColor = System.Drawing.SystemColors.Window
        Me.txtCia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCia.Location = New System.Drawing.Point(84, 20)
        Me.txtCia.MaxLength = 0
        Me.txtCia.Name = "txtCia"
        Me.txtCia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCia.Size = New System.Drawing.Size(41, 20)
        Me.txtCia.TabIndex = 80
        '
        'lblSucIni
        '
        Me.lblSucIni.BackColor = System.Drawing.SystemColors.Control
        Me.lblSucIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSucIni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSucIni.Location = New System.Drawing.Point(12, 136)
        Me.lblSucIni.Name = "lblSucIni"
        Me.lblSucIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSucIni.Size = New System.Drawing.Size(65, 13)
        Me.lblSucIni.TabIndex = 89
        Me.lblSucIni.Text = "Nombre"
        '
        'lblSuc
        '
        Me.lblSuc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSuc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSuc.Location = New System.Drawing.Point(12, 112)
        Me.lblSuc.Name = "lblSuc"
        Me.lblSuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSuc.Size = New System.Drawing.Size(69, 17)
        Me.lblSuc.TabIndex = 88
        Me.lblSuc.Text = "Sucursal"
        '
        'lblRznSoc
        '
        Me.lblRznSoc.BackColor = System.Drawing.SystemColors.Control
        Me.lblRznSoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRznSoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRznSoc.Location = New System.Drawing.Point(12, 76)
        Me.lblRznSoc.Name = "lblRznSoc"
        Me.lblRznSoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRznSoc.Size = New System.Drawing.Size(65, 13)
        Me.lblRznSoc.TabIndex = 84
        Me.lblRznSoc.Text = "Razón Social"
        '
        'lblNomCia
        '
        Me.lblNomCia.BackColor = System.Drawing.SystemColors.Control
        Me.lblNomCia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomCia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomCia.Location = New System.Drawing.Point(12, 52)
        Me.lblNomCia.Name = "lblNomCia"
        Me.lblNomCia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomCia.Size = New System.Drawing.Size(65, 13)
        Me.lblNomCia.TabIndex = 82
        Me.lblNomCia.Text = "Nombre"
        '
        'lblCia
        '
        Me.lblCia.BackColor = System.Drawing.SystemColors.Control
        Me.lblCia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCia.Location = New System.Drawing.Point(12, 24)
        Me.lblCia.Name = "lblCia"
        Me.lblCia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCia.Size = New System.Drawing.Size(69, 17)
        Me.lblCia.TabIndex = 81
        Me.lblCia.Text = "Compañía"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblSt})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 623)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1158, 22)
        Me.StatusStrip1.TabIndex = 95
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblSt
        '
        Me.lblSt.Name = "lblSt"
        Me.lblSt.Size = New System.Drawing.Size(1143, 17)
        Me.lblSt.Spring = True
        Me.lblSt.Text = "..."
        Me.lblSt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCfgSrv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1158, 645)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdSal)
        Me.Controls.Add(Me.cmdPro)
        Me.Controls.Add(Me.cmdIni)
        Me.Controls.Add(Me.fraRegSis)
        Me.Controls.Add(Me.fraMtrNtf)
        Me.Controls.Add(Me.fraUsrADM)
        Me.Controls.Add(Me.fraRegComp)
        Me.Controls.Add(Me.fraMtrPro)
        Me.Controls.Add(Me.fraCfgSrv)
        Me.Controls.Add(Me.fraSis)
        Me.Controls.Add(Me.fraBd)
        Me.Controls.Add(Me.fraCiaSuc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(77, 171)
        Me.MaximizeBox = False
        Me.Name = "frmCfgSrv"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurar servidor Latis"
        Me.fraRegSis.ResumeLayout(False)
        Me.fraRegSis.PerformLayout()
        Me.fraMtrNtf.ResumeLayout(False)
        Me.fraMtrNtf.PerformLayout()
        Me.fraUsrADM.ResumeLayout(False)
        Me.fraUsrADM.PerformLayout()
        Me.fraRegComp.ResumeLayout(False)
        Me.fraRegComp.PerformLayout()
        Me.fraMtrPro.ResumeLayout(False)
        Me.fraMtrPro.PerformLayout()
        Me.fraCfgSrv.ResumeLayout(False)
        Me.fraSis.ResumeLayout(False)
        Me.fraSis.PerformLayout()
        Me.fraBd.ResumeLayout(False)
        Me.fraBd.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.fraCiaSuc.ResumeLayout(False)
        Me.fraCiaSuc.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
#End Region
