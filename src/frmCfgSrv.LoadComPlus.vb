' Part of the server configuration form: it lays the form out on load, and it has helpers that
' register, shut down and tune COM+ applications through the COM Admin catalog. Other helpers
' write monitor settings under HKEY_LOCAL_MACHINE and build an encrypted start key. Each catalog
' helper creates its own catalog, populates the Applications collection and scans it by name, so
' no catalog state carries over between calls. On load, the version from the command line is read
' first, then VlrIni_Dsp, Tarjs_Crg and Scr_Mdo run in that order. Msg_Set updates the status
' label between slow steps.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32

Partial Friend Class frmCfgSrv
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Finds the application by case-insensitive name, then the component by exact case-sensitive
	''' name, and turns on ComponentTransactionTimeoutEnabled. Neither loop exits early, so with
	''' duplicate names the last match wins.
	''' </summary>
	Private Sub CompTimeOut_Set(ByVal NomPkg As String, ByVal NomComp As String)
		Dim ObjCmp As Object = Nothing
		Dim ObjTrs As Object = Nothing
		Dim CtlgAdm As COMAdmin.COMAdminCatalog
		Dim CllctnApp As Object
		Dim CllctnCmps As Object
		Dim EnxCmp As Boolean
		Dim EnxApp As Boolean
		Dim Ctl As Short
		
		CtlgAdm = CreateObject("COMAdmin.COMAdminCatalog")
		CllctnApp = CtlgAdm.GetCollection("Applications")
		CllctnApp.Populate()
		EnxApp = False
		For Ctl = 0 To CllctnApp.Count - 1
			If UCase(CllctnApp.Item(Ctl).name) = UCase(NomPkg) Then
				ObjTrs = CllctnApp.Item(Ctl)
				EnxApp = True
			End If
		Next Ctl
		
		' The Components collection is scoped to the chosen application through its Key.
		CllctnCmps = CllctnApp.GetCollection("Components", ObjTrs.Key)
		CllctnCmps.Populate()
		' After this message the search loop runs zero times, EnxCmp stays False and nothing is
		' saved.
		If CllctnCmps.Count = 0 Then
			MsgBox("No hay componentes", MsgBoxStyle.Critical, NomAppPub)
		End If
		EnxCmp = False
		For Ctl = 0 To CllctnCmps.Count - 1
			If CllctnCmps.Item(Ctl).name = NomComp Then
				ObjCmp = CllctnCmps.Item(Ctl)
				EnxCmp = True
			End If
		Next Ctl
		
		If EnxCmp Then
			ObjCmp.value("ComponentTransactionTimeoutEnabled") = True
			CllctnCmps.SaveChanges()
		End If
		
		ObjCmp = Nothing
		ObjTrs = Nothing
		CllctnApp = Nothing
		CtlgAdm = Nothing
		
	End Sub
	
	''' <summary>
	''' Ensures a COM+ application named NomPkg exists, shuts it down, and installs PathDll into it
	''' by name.
	''' </summary>
	Private Sub DM_Reg(ByVal NomPkg As String, ByVal DscPkg As String, ByVal PathDll As String, ByVal UsrMts As String, ByVal PswMts As String)
		Dim CtlgAdm As COMAdmin.COMAdminCatalog
		Dim ObjPkg As COMAdmin.COMAdminCatalogObject
		Dim CllctnApp As COMAdmin.COMAdminCatalogCollection
		Dim PptCmp As Object
		Dim Ctl As Short
		Dim EnxApp As Boolean
		
		CtlgAdm = CreateObject("COMAdmin.COMAdminCatalog")
		CllctnApp = CtlgAdm.GetCollection("Applications")
		CllctnApp.Populate()
		EnxApp = False
		For Ctl = 0 To CllctnApp.Count() - 1
			' The name match is case-insensitive here and in CompTimeOut_Set, unlike in DM_Tumb.
			If UCase(CllctnApp.Item(Ctl).name) = UCase(NomPkg) Then
				ObjPkg = CllctnApp.Item(Ctl)
				EnxApp = True
			End If
		Next Ctl
		PptCmp = CllctnApp.GetCollection("PropertyInfo", 0)
		PptCmp.Populate()
		
		' Only a newly created application gets the description, run-as identity and password with
		' access checks off. An existing one keeps its current settings. SaveChanges runs before
		' InstallComponent so the application is in the catalog when the install looks it up by
		' name.
		If Not EnxApp Then
			ObjPkg = CllctnApp.Add()
			ObjPkg.Value("Name") = NomPkg
			ObjPkg.Value("Description") = DscPkg
			ObjPkg.Value("Identity") = UsrMts
			ObjPkg.Value("Password") = PswMts
			ObjPkg.Value("ApplicationAccessChecksEnabled") = False
			CllctnApp.SaveChanges()
		End If
		
		' Msg_Set repaints the status label before each blocking catalog call.
		Msg_Set("Intentado apagar " & NomPkg & "...")
		CtlgAdm.ShutdownApplication(NomPkg)
		Msg_Set("Instalando paquete " & NomPkg & "...")
		' The two trailing arguments are passed as empty strings.
		CtlgAdm.InstallComponent(NomPkg, PathDll, "", "")
		PptCmp = Nothing
		CllctnApp = Nothing
		CtlgAdm = Nothing
		
	End Sub
	
	''' <summary>
	''' Shuts the application down only when an exact, case-sensitive name match exists.
	''' </summary>
	Private Sub DM_Tumb(ByVal NomPkg As String)
		Dim CtlgAdm As COMAdmin.COMAdminCatalog
		Dim CllctnApp As Object
		Dim ObjTrs As Object
		Dim Ctl As Short
		Dim EnxApp As Boolean
		
		CtlgAdm = CreateObject("COMAdmin.COMAdminCatalog")
		CllctnApp = CtlgAdm.GetCollection("Applications")
		CllctnApp.Populate()
		EnxApp = False
		For Ctl = 0 To CllctnApp.Count - 1
			If CllctnApp.Item(Ctl).name = NomPkg Then
				ObjTrs = CllctnApp.Item(Ctl)
				EnxApp = True
			End If
		Next Ctl
		If EnxApp Then
			CtlgAdm.ShutdownApplication(NomPkg)
		End If
		CllctnApp = Nothing
		CtlgAdm = Nothing
		
	End Sub
	
	''' <summary>
	''' Returns True when the database version in GE_VrsBd differs from vspVrsSis. ExecuteScalar
	''' takes the first column of the first row.
	''' </summary>
	Private Function EsActBd() As Boolean
		Dim Cls As String
		Dim cmd As System.Data.SqlClient.SqlCommand
		
		' This preset is what gets compared if the query fails. For example, with vspVrsSis "1.8"
		' and the server unreachable, "1.7" <> "1.8" gives True.
		vesVrsBd = "1.7"
		Try
			Cls = "SELECT VrsBd FROM GE_VrsBd"
			
			Using cnx As New System.Data.SqlClient.SqlConnection(vesCadConn)
				cmd = New System.Data.SqlClient.SqlCommand(Cls, cnx)
				
				cnx.Open()
				vesVrsBd = cmd.ExecuteScalar
			End Using
		Catch ex As Exception
			GE_Log.Log_Anx(ex.Message & vbCrLf & ex.StackTrace, "Err", True)
			
		End Try
		Return vesVrsBd <> Me.vspVrsSis
	End Function
	
	Private Sub FrmCfgSrv_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' All nine frames share origin 0,0 and 3615 by 6615 twips. The buttons below are placed
		' from fraCfgSrv's size only.
		With Me.fraCfgSrv
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraRegComp
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraMtrPro
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraMtrNtf
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraBd
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraRegSis
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraCiaSuc
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraUsrADM
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		With Me.fraSis
			.Top = 0
			.Left = 0
			.Height = VB6.TwipsToPixelsY(3615)
			.Width = VB6.TwipsToPixelsX(6615)
		End With
		
		' cmdSal sits 60 twips under the frame with its right edge on the frame's right edge.
		With Me.cmdSal
			.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.fraCfgSrv.Height) + 60)
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.fraCfgSrv.Width) - VB6.PixelsToTwipsX(.Width))
		End With
		
		' cmdPro and then cmdIni are chained leftward from cmdSal, each with a 60-twip gap.
		With Me.cmdPro
			.Top = Me.cmdSal.Top
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.cmdSal.Left) - VB6.PixelsToTwipsX(.Width) - 60)
		End With
		
		With cmdIni
			.Top = cmdPro.Top
			.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.cmdPro.Left) - VB6.PixelsToTwipsX(.Width) - 60)
		End With
		
		' The form is 120 twips wider than cmdSal's right edge. Its height adds the status label's
		' height and 900 twips below the buttons.
		Me.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.cmdSal.Left) + VB6.PixelsToTwipsX(Me.cmdSal.Width) + 120)
		Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.cmdSal.Top) + VB6.PixelsToTwipsY(Me.cmdSal.Height) + VB6.PixelsToTwipsY(Me.lblSt.Height) + 900)
		' An argument "VrsSis=1.8" yields "1.8", taken from the eighth character on. SetDatIni
		' runs only when a version is known.
		If Mid(Command(), 1, 7) = "VrsSis=" Then
			vspVrsSis = Mid(Command(), 8)
		End If
		If vspVrsSis <> "" Then
			SetDatIni()
		End If
		
		'Limita la entrada de caracteres
		Me.txtUsr.MaxLength = 12
		Me.txtNomUsr.MaxLength = 30
		Me.txtPswBd.MaxLength = 10
		Me.txtLngClt.MaxLength = 2
		Me.txtLngNumDoc.MaxLength = 2
		Me.txtLngPlu.MaxLength = 2
		Me.txtLngPrd.MaxLength = 2
		Me.txtLngPvd.MaxLength = 2
		Me.txtMonRef.MaxLength = 4
		Me.txtMonSis.MaxLength = 4
		Me.txtTipTsaClt.MaxLength = 4
		Me.txtTipTsaPvd.MaxLength = 4
		'Cia y Suc
		Me.txtCia.MaxLength = 2
		Me.txtNomCia.MaxLength = 30
		Me.txtRznSoc.MaxLength = 60
		Me.txtSucIni.MaxLength = 4
		Me.txtNomSucIni.MaxLength = 30
		' The frame caption shows the running assembly version.
		Me.fraCfgSrv.Text = String.Format("Configuración del servidor ({0})", My.Application.Info.Version.ToString)
		
		' A failure here is shown, but loading still goes on to Tarjs_Crg and Scr_Mdo.
		Try
			Call VlrIni_Dsp()
		Catch Ex As Exception
			MsgBox(Ex.Message, MsgBoxStyle.Critical, "VlrIniDsp")
		End Try
		Call Tarjs_Crg()
		Call Scr_Mdo()
		
	End Sub
	
	''' <summary>
	''' Fills cbsTarjs from the host part of txtSrvBd: "SRV01\SQLEXPRESS" becomes "SRV01".
	''' </summary>
	Private Sub Tarjs_Crg()
		Dim Ierr As String
		Dim Ips As ArrayList
		Dim t As Object
		Dim tj As String
		Ierr = ""
		Dim srv As String = ""
		If txtSrvBd.Text.Contains("\") Then
			srv = txtSrvBd.Text.Substring(0, txtSrvBd.Text.IndexOf("\"))
		Else
			srv = txtSrvBd.Text
		End If
		
		Dim coTjs As Collection
		
		cbsTarjs.Items.Clear()
		' "(local)" is matched trimmed and case-insensitively and lists this machine's adapters.
		' Any other host is resolved to its IP addresses.
		If UCase(Trim(srv)) = "(LOCAL)" Then
			coTjs = GetTarjsLoc()
			For Each t In coTjs
				cbsTarjs.Items.Add(t)
			Next 
			lblRed.Text = "Tarjeta del servidor"
		Else
			Ips = CfgSrvMain.GetIPs(Trim(srv), Ierr)
			' The list was already cleared, so on error the combo stays empty.
			If Ierr <> "" Then
				MsgBox(Ierr, MsgBoxStyle.Critical, "Error")
				Exit Sub
			End If
			For Each tj In Ips
				cbsTarjs.Items.Add(tj)
			Next 
			lblRed.Text = "Ip del servidor"
		End If
	End Sub
	
	''' <summary>
	''' Builds "FchEms=dd/MM/yyyy|FchExp=dd/MM/yyyy|TipLic=A|NomBd=..." and encrypts it. The result
	''' carries a leading "|". On any failure it returns "" and puts the message in Ierr.
	''' </summary>
	Private Function Gnr_ClvIni(ByVal NomBD As String, ByRef Ierr As String) As String
		Dim ldret As String
		Dim lcsMsg As String
		Dim lobCryp As GE_Encryt.clsEncrypt
		Dim lofExp As Date
		Dim lcsFchExp As String
		Dim lcsFchEms As String
		Dim strMacAd As String
		Dim ErrIP As String
		lobCryp = New GE_Encryt.clsEncrypt
		ErrIP = ""
		Try
			
			strMacAd = CfgSrvMain.GetMacAdrEx(Me.txtSrvBd.Text, "", ErrIP)
			' A lookup error is rethrown so it goes through the same Catch as encryption errors.
			If ErrIP <> "" Then Throw New Exception(ErrIP)
			
			lcsFchEms = String.Format("{0:00}/{1:00}/{2:0000}", Now.Day, Now.Month, Now.Year)
			' Adding 7 to the OLE Automation date adds seven whole days. Month and year rollovers
			' come out right.
			lofExp = Date.FromOADate(Now.ToOADate + 7)
			lcsFchExp = String.Format("{0:00}/{1:00}/{2:0000}", lofExp.Day, lofExp.Month, lofExp.Year)
			
			lcsMsg = String.Format("FchEms={0}|FchExp={1}|TipLic=A|NomBd={2}", lcsFchEms, lcsFchExp, NomBD)
			ldret = "|" & lobCryp.Encrypt_Txt(lcsMsg)
		Catch ex As Exception
			Ierr = ex.Message
			ldret = ""
		End Try
		Return ldret
	End Function
	
	''' <summary>
	''' Maps the thread culture to a region code. es-ES and any unlisted culture both give "VEN".
	''' </summary>
	Private Function Loc_Obt() As String
		Select Case System.Threading.Thread.CurrentThread.CurrentCulture.Name
			Case "es-GT" : Return "GMT"
			Case "es-ES", "es-VE" : Return "VEN"
			Case "es-PA" : Return "PAN"
			Case Else : Return "VEN"
		End Select
	End Function
	
	Private Sub Msg_Set(Optional ByVal Msg As String = "")
		lblSt.Text = Msg
		' DoEvents lets the label repaint during blocking work, but it also processes other queued
		' UI events at this point.
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	''' <summary>
	''' Saves the notification server and port under the product key opened for writing. A blank box
	''' leaves the existing registry value untouched.
	''' </summary>
	Private Sub MtrNtf(ByRef Ierr As String)
		Dim strIPNtf As String
		Dim strPuertoNtf As String
		Dim KeyReg As RegistryKey
		
		strIPNtf = ""
		strPuertoNtf = ""
		
		'<Errores
		On Error GoTo ErrHnd
		'>
		
		strIPNtf = txtSrvNtf.Text.Trim
		strPuertoNtf = txtPrtoNtf.Text.Trim
		
		KeyReg = Registry.LocalMachine.OpenSubKey("Software\Evrelix\Lattice Pro\", True)
		If strIPNtf <> String.Empty Then KeyReg.SetValue("SrvNtf", strIPNtf)
		If strPuertoNtf <> String.Empty Then KeyReg.SetValue("PrtoNtf", strPuertoNtf)
		KeyReg.Close()
		
		MsgBox("Valores Guardados", MsgBoxStyle.Information, NomAppPub)
		Exit Sub
' Any error from opening the key or writing values lands here. Ierr receives the description.
ErrHnd: 
		Ierr = Err.Description
		MsgBox(Err.Description & vbCrLf & "[" & Err.Number & "]", MsgBoxStyle.Critical, "Error")
		
	End Sub
	
	''' <summary>
	''' Same pattern as MtrNtf, but only non-empty fields are written. User and password are stored
	''' through Encrypt_Txt, while company, branch and port are stored as plain text.
	''' </summary>
	Private Sub MtrPro(ByRef Ierr As String)
		Dim objCrypt As GE_Encryt.clsEncrypt
		Dim strCiaMtrPro As String
		Dim strSucMtrPro As String
		Dim strPuertoMtrPro As String
		Dim strUsrMtrPro As String
		Dim strPswUsrMtrPro As String
		Dim KeyReg As RegistryKey
		
		objCrypt = New GE_Encryt.clsEncrypt
		
		strCiaMtrPro = ""
		strSucMtrPro = ""
		strPuertoMtrPro = ""
		strUsrMtrPro = ""
		strPswUsrMtrPro = ""
		
		'<Errores
		On Error GoTo ErrHnd
		'>
		
		strCiaMtrPro = txtCiaMtrPro.Text.Trim
		strSucMtrPro = txtSucMtrPro.Text.Trim
		strPuertoMtrPro = txtPrtoMtrPro.Text.Trim
		strUsrMtrPro = txtUsrMtrPro.Text.Trim
		strPswUsrMtrPro = txtPswMtrPro.Text.Trim
		
		KeyReg = Registry.LocalMachine.OpenSubKey("Software\Evrelix\Lattice Pro\", True)
		If strCiaMtrPro <> String.Empty Then KeyReg.SetValue("CiaUsrMtrPro", strCiaMtrPro)
		If strSucMtrPro <> String.Empty Then KeyReg.SetValue("SucUsrMtrPro", strSucMtrPro)
		If strPuertoMtrPro <> String.Empty Then KeyReg.SetValue("PrtoMtrPro", strPuertoMtrPro)
		If strUsrMtrPro <> String.Empty Then KeyReg.SetValue("UsrMtrPro", objCrypt.Encrypt_Txt(strUsrMtrPro))
		If strPswUsrMtrPro <> String.Empty Then KeyReg.SetValue("PswUsrMtrPro", objCrypt.Encrypt_Txt(strPswUsrMtrPro))
		KeyReg.Close()
		
		MsgBox("Valores Guardados", MsgBoxStyle.Information, NomAppPub)
		Exit Sub
ErrHnd: 
		Ierr = Err.Description
		MsgBox(Err.Description & vbCrLf & "[" & Err.Number & "]", MsgBoxStyle.Critical, "Error")
		
	End Sub
	
	''' <summary>
	''' CheckedChanged also fires when the option is cleared, so Scr_Mdo runs only on selection.
	''' Checked is read late-bound, which Option Strict Off allows.
	''' </summary>
	Private Sub OptActBd_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optActBd.CheckedChanged
		If eventSender.Checked Then
			Scr_Mdo()
		End If
	End Sub
	
End Class
