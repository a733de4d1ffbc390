Imports GE_Encryt
Imports Xunit

''' <summary>
''' The main window without a database: start, navigation, the settings steps, About and the
''' monitors' values.
''' </summary>
<Collection("Ui")>
Public Class FormTests
    Private ReadOnly Fx As Fx

    Public Sub New(ByVal Fx As Fx)
        Me.Fx = Fx
    End Sub

    <Fact>
    Public Sub Start_LlenaDelRegistryYSettings()
        ' Every value the start frame shows is set here first: connection and monitor data in the
        ' registry, with the database login encrypted, and the company name in the user settings.
        Fx.Ui(Sub()
                  Dim Enc As New clsEncrypt
                  With Fx.Reg_Ini()
                      .SetValue("CiaUsrMtrPro", "07")
                      .SetValue("PrtoMtrPro", "2003")
                      .SetValue("NomBd", "LATTICE")
                      .SetValue("NomSrvBd", "(local)")
                      .SetValue("UsrBd", Enc.Encrypt_Txt("sa"))
                      .SetValue("PswBd", Enc.Encrypt_Txt("clave"))
                      .Close()
                  End With
                  CfgSrv.My.MySettings.Default.NomCia = "Compañía Uno"
                  Dim F = Fx.Frm()
                  Assert.True(F.fraCfgSrv.Visible)
                  Assert.Equal("2003", F.txtPrtoMtrPro.Text)
                  ' No PrtoNtf value is set in this test, yet the box must show 1004.
                  Assert.Equal("1004", F.txtPrtoNtf.Text)
                  Assert.Equal("LATTICE", F.txtNomBd.Text)
                  ' The login was stored encrypted and must appear decrypted.
                  Assert.Equal("sa", F.txtUsrBd.Text)
                  Assert.Equal("clave", F.txtPswBd.Text)
                  Assert.Equal("Compañía Uno", F.txtNomCia.Text)
                  ' Only checks that the list holds an entry "lo", not its position or the other
                  ' entries.
                  Assert.Contains("lo", F.cbsTarjs.Items.Cast(Of String))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub Navegacion()
        Fx.Ui(Sub()
                  Fx.Reg_Ini()
                  Dim F = Fx.Frm()
                  ' Before any step is opened, cmdIni and cmdPro are both disabled.
                  Assert.False(F.cmdIni.Enabled)
                  Assert.False(F.cmdPro.Enabled)
                  ' Each pair is a step button and the frame it must show; every step hides the
                  ' start frame, cmdPro is enabled on each step but fraRegSis, and cmdIni must
                  ' return to the start frame and hide the step again.
                  For Each P In {(F.cmdUsrAdm, F.fraUsrADM), (F.cmdVlrIni, F.fraSis), (F.cmdCiaSuc, F.fraCiaSuc), (F.cmdBd, F.fraBd),
                                 (F.cmdGoRegComp, F.fraRegComp), (F.cmdGoMtrPro, F.fraMtrPro), (F.cmdGoMtrNtf, F.fraMtrNtf), (F.cmdRegSis, F.fraRegSis)}
                      P.Item1.PerformClick()
                      Assert.True(P.Item2.Visible)
                      Assert.False(F.fraCfgSrv.Visible)
                      Assert.Equal(P.Item2 IsNot F.fraRegSis, F.cmdPro.Enabled)
                      F.cmdIni.PerformClick()
                      Assert.True(F.fraCfgSrv.Visible)
                      Assert.False(P.Item2.Visible)
                  Next
                  ' cmdSal must close and dispose the form.
                  F.cmdSal.PerformClick()
                  Assert.True(F.IsDisposed)
              End Sub)
    End Sub

    ''' <summary>Closes the window and starts again, keeping the settings as Sub Main does.</summary>
    Private Shared Function Reinicia(ByVal F As frmCfgSrv) As frmCfgSrv
        ' Saving before Reload keeps what the steps wrote, since Reload alone drops unsaved
        ' values; the new form then reads the settings from storage rather than from memory.
        F.Close()
        CfgSrv.My.MySettings.Default.Save()
        CfgSrv.My.MySettings.Default.Reload()
        Return Fx.Frm()
    End Function

    <Fact>
    Public Sub AcercaDe()
        Fx.Ui(Sub()
                  Fx.Reg_Ini().Close()
                  Dim F = Fx.Frm()
                  Dim Vrs As String = ""
                  ' The callback reads the version label of the About dialog, then closes it with
                  ' cmdAcp.
                  Fx.Modal(Sub() F.cmdAbt.PerformClick(),
                           Function(A)
                               Dim Abt = DirectCast(A, frmAbt)
                               Vrs = Abt.lblVrs.Text
                               Abt.cmdAcp.PerformClick()
                               Return True
                           End Function)
                  Assert.Contains("1.0.0.0", Vrs)
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub UsuarioAdministrador_SeGuardaEnSettings()
        Fx.Ui(Sub()
                  Fx.Reg_Ini().Close()
                  Dim F = Fx.Frm()
                  F.cmdUsrAdm.PerformClick()
                  F.txtUsr.Text = "ADMIN"
                  F.txtNomUsr.Text = "Administrador"
                  F.txtPswUsr.Text = "secreto"
                  ' The monitor's user follows txtUsr as it is typed, before cmdPro saves
                  ' anything.
                  Assert.Equal("ADMIN", F.txtUsrMtrPro.Text)
                  ' cmdPro saves the step and opens the next one; across the tests the order is
                  ' fraUsrADM, fraSis, fraCiaSuc, fraBd, fraRegComp, fraMtrPro, fraMtrNtf and
                  ' fraRegSis.
                  F.cmdPro.PerformClick()
                  Assert.True(F.fraSis.Visible)
                  F = Reinicia(F)
                  ' After the restart the three values come back from the settings, the password
                  ' included.
                  Assert.Equal({"ADMIN", "Administrador", "secreto"}, {F.txtUsr.Text, F.txtNomUsr.Text, F.txtPswUsr.Text})
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub ValoresDelSistema_PaisFijaMoneda()
        Fx.Ui(Sub()
                  Fx.Reg_Ini().Close()
                  Dim F = Fx.Frm()
                  F.cmdVlrIni.PerformClick()
                  ' Choosing the second entry of cboLoc sets the system currency to PAB without
                  ' typing it.
                  F.cboLoc.SelectedIndex = 1
                  Assert.Equal("PAB", F.txtMonSis.Text)
                  F.chkIndPrdNum.Checked = True
                  F.txtLngClt.Text = "8"
                  F.txtMonRef.Text = "USD"
                  F.txtTipTsaPvd.Text = "TP"
                  F.cmdPro.PerformClick()
                  Assert.True(F.fraCiaSuc.Visible)
                  F = Reinicia(F)
                  Assert.True(F.chkIndPrdNum.Checked)
                  ' All four values typed on this step survive the restart.
                  Assert.Equal({"8", "USD", "TP"}, {F.txtLngClt.Text, F.txtMonRef.Text, F.txtTipTsaPvd.Text})
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub CompaniaYSucursal_LlenanMonitorDeProcesos()
        Fx.Ui(Sub()
                  Fx.Reg_Ini().Close()
                  Dim F = Fx.Frm()
                  F.cmdCiaSuc.PerformClick()
                  F.txtCia.Text = "05"
                  F.txtNomCia.Text = "Cinco"
                  F.txtRznSoc.Text = "Cinco C.A."
                  F.txtSucIni.Text = "0002"
                  F.txtNomSucIni.Text = "Centro"
                  ' Company and branch codes are copied into the process monitor's boxes as they
                  ' are typed.
                  Assert.Equal({"05", "0002"}, {F.txtCiaMtrPro.Text, F.txtSucMtrPro.Text})
                  F.cmdPro.PerformClick()
                  Assert.True(F.fraBd.Visible)
                  F = Reinicia(F)
                  Assert.Equal({"05", "Cinco", "Cinco C.A.", "0002", "Centro"}, {F.txtCia.Text, F.txtNomCia.Text, F.txtRznSoc.Text, F.txtSucIni.Text, F.txtNomSucIni.Text})
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub MonitorDeProcesos_GuardaEnRegistryCifrado()
        Fx.Ui(Sub()
                  Fx.Reg_Ini().Close()
                  Dim F = Fx.Frm()
                  F.cmdGoMtrPro.PerformClick()
                  F.txtCiaMtrPro.Text = "01"
                  F.txtSucMtrPro.Text = "0001"
                  F.txtPrtoMtrPro.Text = "3003"
                  F.txtUsrMtrPro.Text = "monitor"
                  F.txtPswMtrPro.Text = "clave"
                  ' Saving the monitor step shows "Valores Guardados" and opens fraMtrNtf.
                  Assert.Equal({"Valores Guardados"}, Fx.Modal(Sub() F.cmdPro.PerformClick()))
                  Assert.True(F.fraMtrNtf.Visible)
                  Dim Rgk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Fx.Key)
                  Dim Enc As New clsEncrypt
                  ' Company, branch and port are stored as plain text, user and password encrypted
                  ' with clsEncrypt; the NotEqual check makes sure the user is not left in plain
                  ' text.
                  Assert.Equal({"01", "0001", "3003", "monitor", "clave"},
                               {Rgk.GetValue("CiaUsrMtrPro"), Rgk.GetValue("SucUsrMtrPro"), Rgk.GetValue("PrtoMtrPro"),
                                Enc.Decrypt_Txt(Rgk.GetValue("UsrMtrPro")), Enc.Decrypt_Txt(Rgk.GetValue("PswUsrMtrPro"))})
                  Assert.NotEqual("monitor", Rgk.GetValue("UsrMtrPro"))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub MonitorDeNotificaciones_GuardaEnRegistry()
        Fx.Ui(Sub()
                  Fx.Reg_Ini().Close()
                  Dim F = Fx.Frm()
                  F.cmdGoMtrNtf.PerformClick()
                  F.txtSrvNtf.Text = "srvntf"
                  F.txtPrtoNtf.Text = "5004"
                  Assert.Equal({"Valores Guardados"}, Fx.Modal(Sub() F.cmdPro.PerformClick()))
                  Assert.True(F.fraRegSis.Visible)
                  Dim Rgk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Fx.Key)
                  ' Server and port of the notifications are stored plain, and the next frame is
                  ' fraRegSis, the last step.
                  Assert.Equal({"srvntf", "5004"}, {Rgk.GetValue("SrvNtf"), Rgk.GetValue("PrtoNtf")})
                  F.Close()
              End Sub)
    End Sub
End Class
