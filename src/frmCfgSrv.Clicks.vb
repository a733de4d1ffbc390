' Drives a setup wizard for a database server: each button click either jumps to a tab by setting
' _vtbPest or runs the current tab's step, and every such change ends with a call to Scr_Mdo. The
' settings tabs copy text boxes and check boxes into My.Settings. The database tab stores
' connection values in the registry, then creates or updates the database through SQL Server
' Management Objects (SMO). CmdCon_Click must run before the database steps, because it builds the
' shared vesSrv and vesCadConn and decides which of the create and update options is enabled.
' Other clicks write a registration request file and load a returned key into the database.
#Region "Imports"
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports GE_Encryt
#End Region

Partial Friend Class frmCfgSrv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses such as the one on CmdAbt_Click can bind to its
    ''' Click event.
    ''' </summary>
    Public WithEvents cmdAbt As System.Windows.Forms.Button
    Public WithEvents cmdVlrReg As System.Windows.Forms.Button
    Public WithEvents cmdUsrAct As System.Windows.Forms.Button

#Region "Pestañas"
    ''' <summary>
    ''' Copies the administrator user tab into My.Settings. The values are only assigned in memory,
    ''' because nothing in this method calls My.Settings.Save.
    ''' </summary>
    Private Sub CfgIni_UsrGrd()
        With My.Settings
            .Usr = txtUsr.Text
            .NomUsr = txtNomUsr.Text
            .Psw = txtPswUsr.Text
        End With
    End Sub

    ''' <summary>
    ''' Saves the system tab, the flags from the three check boxes and the length, currency and
    ''' rate-type texts, into the matching My.Settings entries; CmdPro_Click runs it before moving
    ''' on to the company and branch tab.
    ''' </summary>
    Private Sub CfgIni_SisGrd()
        With My.Settings
            .IndCltNum = chkIndCltNum.Checked
            .IndPvdNum = chkIndPvdNum.Checked
            .IndPrdNum = chkIndPrdNum.Checked

            .LngClt = txtLngClt.Text
            .LngNumDoc = txtLngNumDoc.Text
            .LngPlu = txtLngPlu.Text
            .LngPrd = txtLngPrd.Text
            .LngPvd = txtLngPvd.Text

            .MonRef = txtMonRef.Text
            .MonSis = txtMonSis.Text

            .TipTsaClt = txtTipTsaClt.Text
            .TipTsaPvd = txtTipTsaPvd.Text
        End With
    End Sub

    ''' <summary>
    ''' Saves the company and branch tab; CmdPro_Click calls it just before switching to the
    ''' database tab.
    ''' </summary>
    Private Sub CfgIni_CiaSucGrd()
        With My.Settings
            .Cia = txtCia.Text
            .NomCia = txtNomCia.Text
            .RznSoc = txtRznSoc.Text

            .Suc = txtSucIni.Text
            .NomSuc = txtNomSucIni.Text
        End With
    End Sub

    ''' <summary>
    ''' Mirror of the three save methods above: it fills every settings control from My.Settings, so
    ''' a field added to one side must also be added to the other.
    ''' </summary>
    Private Sub CfgIni_Crg()
        txtUsr.Text = My.Settings.Usr
        txtNomUsr.Text = My.Settings.NomUsr
        txtPswUsr.Text = My.Settings.Psw

        chkIndCltNum.Checked = My.Settings.IndCltNum
        chkIndPvdNum.Checked = My.Settings.IndPvdNum
        chkIndPrdNum.Checked = My.Settings.IndPrdNum

        txtLngClt.Text = My.Settings.LngClt
        txtLngNumDoc.Text = My.Settings.LngNumDoc
        txtLngPlu.Text = My.Settings.LngPlu
        txtLngPrd.Text = My.Settings.LngPrd
        txtLngPvd.Text = My.Settings.LngPvd

        txtMonRef.Text = My.Settings.MonRef
        txtMonSis.Text = My.Settings.MonSis

        txtTipTsaClt.Text = My.Settings.TipTsaClt
        txtTipTsaPvd.Text = My.Settings.TipTsaPvd

        txtCia.Text = My.Settings.Cia
        txtNomCia.Text = My.Settings.NomCia
        txtRznSoc.Text = My.Settings.RznSoc

        txtSucIni.Text = My.Settings.Suc
        txtNomSucIni.Text = My.Settings.NomSuc

        ' The combo box is filled before ValueMember and DisplayMember are set, so each entry's
        ' Cod and Nom properties are read from the anonymous objects added by CboLoc_Crg.
        CboLoc_Crg()
        cboLoc.ValueMember = "Cod"
        cboLoc.DisplayMember = "Nom"

        cboLoc.SelectedValue = Loc_Obt()
        cboLoc.SelectedIndex = 0

        vesLoc = "VEN"
    End Sub

    ''' <summary>
    ''' Clearing first means repeated loads never duplicate entries; the list always holds these
    ''' four anonymous Cod and Nom pairs.
    ''' </summary>
    Private Sub CboLoc_Crg()
        cboLoc.Items.Clear()
        cboLoc.Items.Add(New With {.Cod = "VEN", .Nom = "Venezuela"})
        cboLoc.Items.Add(New With {.Cod = "PAN", .Nom = "Panamá"})
        cboLoc.Items.Add(New With {.Cod = "GTM", .Nom = "Guatemala"})
        cboLoc.Items.Add(New With {.Cod = "ESP", .Nom = "España"})
    End Sub
#End Region

#Region "Otros"
    ''' <summary>
    ''' Runs the database tab. Each non-empty connection field is written to the HKLM subkey, with
    ''' the user and password passed through clsEncrypt first. The selected option then decides
    ''' whether the create or the update script runs, and both packages are stopped. Ierr is set
    ''' only in the Catch block, so an empty Ierr is what tells CmdPro_Click to move on to the next
    ''' tab.
    ''' </summary>
    Private Sub Bd(ByRef Ierr As String)
        Dim VpoEncript As New clsEncrypt
        Dim VpiNomBD As String, VpiNomSrv As String, VpiUsrBd As String, VpiPswBd As String
        Dim VpvExec As String = ""

        Try
            Call Msg_Set("Leyendo información del Registry...")
            VpiNomBD = txtNomBd.Text.Trim
            VpiNomSrv = txtSrvBd.Text.Trim
            VpiUsrBd = txtUsrBd.Text.Trim
            VpiPswBd = txtPswBd.Text.Trim
            ' VpvExec holds the current stage label, so an error message can say which step
            ' failed, for example "Deteniendo SMF".
            VpvExec = "Leyendo Registry"

            With Registry.LocalMachine
                ' The True argument opens the key for writing; SetValue would throw on a read-only
                ' key.
                Dim VpvReg As RegistryKey = .OpenSubKey("Software\Evrelix\Lattice Pro\", True)

                ' An empty box leaves the stored registry value as it was instead of clearing it.
                If VpiNomBD <> String.Empty Then VpvReg.SetValue("NomBd", VpiNomBD)
                If VpiNomSrv <> String.Empty Then VpvReg.SetValue("NomSrvBd", VpiNomSrv)
                If VpiUsrBd <> String.Empty Then VpvReg.SetValue("UsrBd", VpoEncript.Encrypt_Txt(VpiUsrBd))
                If VpiPswBd <> String.Empty Then VpvReg.SetValue("PswBd", VpoEncript.Encrypt_Txt(VpiPswBd))
                VpvReg.Close()

                ' If neither option is checked, no script runs, but the components are still
                ' stopped and the completion message is still shown.
                If optCreaBd.Checked = True Then
                    Me.Cursor = Cursors.WaitCursor

                    Call Msg_Set("Preparando para crear base de datos...")
                    VpvExec = "Creando Bases de Datos"
                    Scrpt_CreBD(VpvExec)

                ElseIf optActBd.Checked = True Then
                    Call Msg_Set("Preparando para actualizar base de datos...")
                    VpvExec = "Actulizado Base de datos"
                    Scrpt_ActBD()

                End If

                Call Msg_Set("Deteniendo componentes...")
                VpvExec = "Deteniendo ADM"
                DM_Tumb(NomPkgADM)

                VpvExec = "Deteniendo SMF"
                DM_Tumb(NomPkgSMF)

                Call Msg_Set("")
                MsgBox("Proceso finalizado", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, NomAppPub)

                Call Msg_Set("")
                Me.Cursor = Cursors.Default
            End With
        Catch ex As Exception
            ' On failure the error is logged with its stack trace, the cursor is restored and the
            ' stage label is added to the message box.
            Call Log_Anx(ex.Message + vbCrLf + ex.StackTrace, "Err", True)

            Me.Cursor = Cursors.Default

            Call Msg_Set("")
            MsgBox(ex.Message + vbCrLf + VpvExec, MsgBoxStyle.Critical, NomAppPub)

            Ierr = ex.Message

            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Creates a database through SMO with a single PRIMARY filegroup holding one data file named
    ''' after the database. For example, NomBD "LAT" and Rta "D:\Data" give "D:\Data\LAT_Dat.MDF",
    ''' which grows by 10 percent and uses the simple recovery model. Errors do not propagate: they
    ''' are logged and returned in Ierr together with any inner exception message.
    ''' </summary>
    Private Sub BD_Cre(ByRef Srv As Server, ByVal Rta As String, ByVal NomBD As String, ByRef Ierr As String)

        Dim VpvDatFil As String
        Dim VpvDatabase As Database, VpvDatFileLoc As DataFile, VpvFileGroup As FileGroup

        VpvDatFil = String.Format("{0}_Dat.MDF", NomBD)

        Try
            VpvDatabase = New Database(Srv, NomBD)

            VpvDatFil = IO.Path.Combine(Rta, VpvDatFil)

            VpvFileGroup = New FileGroup(VpvDatabase, "PRIMARY")

            VpvDatFileLoc = New DataFile(VpvFileGroup, VpvDatFil)
            With VpvDatFileLoc
                .Name = NomBD
                .FileName = VpvDatFil
                .Growth = 10
                .GrowthType = FileGrowthType.Percent
            End With
            VpvFileGroup.Files.Add(VpvDatFileLoc)
            VpvDatabase.FileGroups.Add(VpvFileGroup)

            VpvDatabase.RecoveryModel = RecoveryModel.Simple
            VpvDatabase.Collation = "SQL_Latin1_General_CP1_CI_AS"

            VpvDatabase.Create()
        Catch ex As Exception
            Call Log_Anx(ex.Message + vbCrLf + ex.StackTrace, "Err", True)

            Dim vpvErrI As String

            ' SMO usually wraps the server's real reason in InnerException, so both messages are
            ' kept; the inner part is empty when no inner exception exists.
            If ex.InnerException Is Nothing Then vpvErrI = "" Else vpvErrI = ex.InnerException.Message
            Ierr = String.Format("Error: {0}" & vbCrLf & "ErrI: {1}", ex.Message, vpvErrI)

            Call Msg_Set(String.Format("Error: {0}{1} Error Interno: {2}", ex.Message, vbCrLf, vpvErrI))
        End Try
    End Sub

    ''' <summary>
    ''' Compares names case-insensitively by upper-casing both sides. If nothing matches, the
    ''' function returns its default value, False.
    ''' </summary>
    Private Function BD_Exs(ByRef Srv As Server, ByVal NomBD As String) As Boolean
        For Each VpvDBase As Database In Srv.Databases
            If VpvDBase.Name.ToUpper = NomBD.ToUpper Then
                BD_Exs = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Scans the tables of the named database case-insensitively and returns False when none
    ''' matches. Srv.Databases(NomBD) is looked up again on every pass of the loop.
    ''' </summary>
    Private Function BD_TblExs(ByRef Srv As Server, ByVal NomBD As String, ByVal NomTbl As String) As Boolean
        Dim VpvCnt As Integer

        For VpvCnt = 0 To Srv.Databases(NomBD).Tables.Count - 1
            If UCase(Srv.Databases(NomBD).Tables(VpvCnt).Name) = UCase(NomTbl) Then
                BD_TblExs = True
                Exit For
            End If
        Next
    End Function

#End Region

#Region "Click"
    Private Sub CmdAbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbt.Click
        Dim VpvFrmAbt As New frmAbt

        VpvFrmAbt.ShowDialog(Me)
    End Sub

    Private Sub CmdBd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBd.Click
        _vtbPest = VtbPest.Bd
        Call Scr_Mdo()
    End Sub

    ''' <summary>
    ''' Lets the user browse for the folder that will hold the data files. If the dialog is
    ''' cancelled, SelectedPath comes back empty and txtRtaBd keeps its current text.
    ''' </summary>
    Private Sub CmdBP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBP.Click
        Dim VpiCrpD As String
        Dim VpvFolBro As New System.Windows.Forms.FolderBrowserDialog

        With VpvFolBro
            .Description = "Carpeta destino"
            .ShowNewFolderButton = True
            .ShowDialog(Me)
            VpiCrpD = .SelectedPath
        End With

        If VpiCrpD <> "" Then
            txtRtaBd.Text = Pth_Cmpl(VpiCrpD)
        End If

        ' Focus is moved only when the box is enabled, because Focus has no effect on a disabled
        ' control.
        If txtRtaBd.Enabled = True Then txtRtaBd.Focus()
    End Sub

    ''' <summary>
    ''' Clearing vcpEsConn marks the server as disconnected before the screen is refreshed.
    ''' </summary>
    Private Sub CmdCancConn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancConn.Click
        vcpEsConn = False
        Call Scr_Mdo()
    End Sub

    Private Sub CmdCiaSuc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCiaSuc.Click
        _vtbPest = VtbPest.CiaSuc
        Call Scr_Mdo()
    End Sub
#End Region

    ''' <summary>
    ''' Connects with a SQL login and keeps the SMO Server in vesSrv and the connection string in
    ''' vesCadConn for the later steps. The database name is upper-cased here, and BD_Exs compares
    ''' case-insensitively. On any error the handler shows the message and leaves vcpEsConn False.
    ''' </summary>
    Private Sub CmdCon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCon.Click
        Dim VpoServerC As ServerConnection
        Dim VpiNomBD As String, VpiNomSrv As String, VpiUsrBd As String, VpiPswBd As String

        On Error GoTo Errs

        VpiNomSrv = txtSrvBd.Text.Trim
        VpiNomBD = txtNomBd.Text.Trim.ToUpper
        VpiUsrBd = txtUsrBd.Text.Trim
        VpiPswBd = txtPswBd.Text.Trim

        Call Msg_Set("Tratando de conecta con el servidor...")
        VpoServerC = New ServerConnection(VpiNomSrv, VpiUsrBd, VpiPswBd)
        vesSrv = New Server(VpoServerC)

        Call Msg_Set("Verificando si la base de datos existe...")
        vxEsBd = BD_Exs(vesSrv, VpiNomBD)
        vesCadConn = String.Format("Server={0};Database={1};User ID={2};Password={3};Trusted_Connection=False;", _
                                   VpiNomSrv, VpiNomBD, VpiUsrBd, VpiPswBd)

        ' Creation is always offered. Update is enabled and preselected only when the database
        ' exists and EsActBd returns True. When the database is missing, create is forced and
        ' update is disabled.
        optCreaBd.Enabled = True

        If vxEsBd = True Then
            If EsActBd() = True Then
                optActBd.Enabled = True
                optActBd.Checked = True
            End If
        Else
            optCreaBd.Checked = True
            optActBd.Enabled = False
        End If

        vcpEsConn = True

        ' The server's root directory is suggested as the default location for the new data file.
        txtRtaBd.Text = vesSrv.RootDirectory

        Call Scr_Mdo()

        Call Msg_Set("")
        Exit Sub
Errs:
        MsgBox(Err.Description, MsgBoxStyle.Critical, NomAppPub)

        vcpEsConn = False
        Call Scr_Mdo()
    End Sub

    Private Sub CmdCreSopBD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreSopBD.Click
        Call Scrpt_CreSopBD()
    End Sub

    ''' <summary>
    ''' Builds a registration request. It checks that a server and a card or address are given,
    ''' resolves a MAC address for the server host, and writes the encrypted text
    ''' "Mac:&lt;mac&gt;|BD:&lt;name&gt;" as one line to the .dat file the user picks. Cancelling
    ''' the dialog exits without writing anything.
    ''' </summary>
    Private Sub CmdGnrSolReg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGnrSolReg.Click
        Dim VpoEncript As New clsEncrypt
        Dim VpvSrvBd As String, VpvFicSol As String = "", VpvMsg As String
        Dim VpvInRes As Integer, VpvMacAdr As String = ""
        Dim VpvErrM As String = ""

        VpvSrvBd = Trim(txtSrvBd.Text)

        If VpvSrvBd = "" Then
            MsgBox("Servidor de base de datos no especificado", _
                   MsgBoxStyle.Critical, _
                   NomAppPub)
            Exit Sub
        End If

        If cbsTarjs.Text = "" Then
            ' The prompt asks for a network card when the server is "(LOCAL)" and for an IP
            ' address otherwise.
            VpvMsg = "Especifique una " & IIf(UCase(Trim(txtSrvBd.Text)) = "(LOCAL)", "Tarjeta", "Direccion Ip")
            MsgBox(VpvMsg, _
                   MsgBoxStyle.Critical, _
                   NomAppPub)
            Exit Sub
        End If

        ' The named instance is removed so that only the host is passed on; for example,
        ' "SRV01\SQLEXPRESS" becomes "SRV01".
        VpvInRes = InStr(VpvSrvBd, "\")
        If VpvInRes > 0 Then
            VpvSrvBd = Mid(VpvSrvBd, 1, VpvInRes - 1)
        End If

        VpvMacAdr = GetMacAdrEx(VpvSrvBd, Trim(cbsTarjs.Text), VpvErrM)

        Call Log_Anx("CfgSrv_Mac:" & VpvMacAdr & " Tarjeta:" & cbsTarjs.Text, "", True)

        ' The MAC lookup reports failure through VpvErrM and not by throwing, so it is checked
        ' after the value has been logged.
        If VpvErrM <> "" Then
            MsgBox(VpvErrM, _
                   MsgBoxStyle.Critical, _
                   NomAppPub)
            Exit Sub
        End If

        Dim VpvGenRegFil As New SaveFileDialog
        With VpvGenRegFil
            .Filter = "Datos para registro (*.Dat)|*.dat|Todos los archivos (*.*)|*.*"
            .FilterIndex = 0
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                VpvFicSol = .FileName
            End If
        End With

        If VpvFicSol = "" Then
            Exit Sub
        End If

        VpvMsg = "Mac:" & VpvMacAdr & _
                 "|BD:" & Trim(txtNomBd.Text)
        VpvMsg = VpoEncript.Encrypt_Txt(VpvMsg)

        Try
            Dim sw As New StreamWriter(VpvFicSol)
            sw.WriteLine(VpvMsg)
            sw.Close()

            MsgBox(String.Format("Archivo {0} generado", VpvFicSol), MsgBoxStyle.Information, NomAppPub)
        Catch ex As Exception
            Call Log_Anx(ex.Message + vbCrLf + ex.StackTrace, "Err", True)

            MsgBox(ex.Message, MsgBoxStyle.Critical, NomAppPub)

            Exit Sub
        End Try
    End Sub

    Private Sub CmdGoMtrNtf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoMtrNtf.Click
        _vtbPest = VtbPest.MtrNtf
        Call Scr_Mdo()
    End Sub

    Private Sub CmdGoMtrPro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoMtrPro.Click
        _vtbPest = VtbPest.MtrPro
        Call Scr_Mdo()
    End Sub

    Private Sub CmdGoRegComp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoRegComp.Click
        _vtbPest = VtbPest.RegComp
        Call Scr_Mdo()
    End Sub

    Private Sub CmdIni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIni.Click
        _vtbPest = VtbPest.CfgSrv
        Call Scr_Mdo()
    End Sub

    ''' <summary>
    ''' Runs the step for the current tab and then advances through the order UsrADM, Sis, CiaSuc,
    ''' Bd, RegComp, MtrPro, MtrNtf, RegSis. The settings tabs always advance. The four process
    ''' steps advance only when they return an empty response, so a failure keeps the user on the
    ''' same tab.
    ''' </summary>
    Private Sub CmdPro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPro.Click
        Dim VpvResp As String = ""

        Select Case _vtbPest
            Case VtbPest.Bd
                Call Bd(VpvResp)
                If VpvResp = "" Then _vtbPest = VtbPest.RegComp

            Case VtbPest.RegComp
                Call RegComp(VpvResp)
                If VpvResp = "" Then _vtbPest = VtbPest.MtrPro

            Case VtbPest.MtrNtf
                Call MtrNtf(VpvResp)
                If VpvResp = "" Then _vtbPest = VtbPest.RegSis

            Case VtbPest.MtrPro
                Call MtrPro(VpvResp)
                If VpvResp = "" Then _vtbPest = VtbPest.MtrNtf

            Case VtbPest.Sis
                Call CfgIni_SisGrd()
                _vtbPest = VtbPest.CiaSuc
            Case VtbPest.UsrADM
                Call CfgIni_UsrGrd()
                _vtbPest = VtbPest.Sis

            Case VtbPest.CiaSuc
                Call CfgIni_CiaSucGrd()
                _vtbPest = VtbPest.Bd
        End Select

        Call Scr_Mdo()
    End Sub

    ''' <summary>
    ''' Loads a registration key file and stores its text in the GE_DatReg table of the database
    ''' named in txtNomBd, deleting any earlier row for that database first. When no connection
    ''' exists yet, it opens one with the stored credentials in vxUsrBd and vxPswBd.
    ''' </summary>
    Private Sub CmdRegClv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegClv.Click
        Dim VpiDatReg As String, VpvFil As String = "", VpiNomBD As String = "", VpiSql As String
        Dim VpoReader As StreamReader

        Dim VpvOFD As New OpenFileDialog
        With VpvOFD
            .Filter = "Registro (*.Key)|*.key|Todos los archivos|*.*"
            .FilterIndex = 0
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                VpvFil = .FileName
            End If
        End With

        If VpvFil = "" Then Exit Sub

        If IO.File.Exists(VpvFil) = False Then
            MsgBox("Archivo no existe", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomAppPub)
            Exit Sub
        End If

        ' Encoding.Default reads the key with the system ANSI code page and not as UTF-8.
        VpoReader = New StreamReader(VpvFil, System.Text.Encoding.Default)
        VpiDatReg = VpoReader.ReadToEnd
        VpoReader.Close()

        If vesSrv Is Nothing Then
            Dim VpoServerC As New ServerConnection(txtSrvBd.Text, vxUsrBd, vxPswBd)
            vesSrv = New Server(VpoServerC)
        End If

        VpiNomBD = txtNomBd.Text.Trim
        ' Closing brackets are doubled inside the bracketed database name, and single quotes are
        ' doubled inside the string literals; for example, O'Neil becomes 'O''Neil'.
        VpiSql = String.Format("DELETE [{0}].dbo.GE_DatReg" & vbCrLf & "WHERE Bdat='{1}'", _
                               VpiNomBD.Replace("]", "]]"), VpiNomBD.Replace("'", "''"))
        VpiSql = VpiSql & "GO" & vbCrLf & _
                           String.Format("INSERT INTO [{0}].dbo.GE_DatReg (Bdat, DatReg) VALUES('{1}', '{2}')", _
                           VpiNomBD.Replace("]", "]]"), VpiNomBD.Replace("'", "''"), VpiDatReg.Replace("'", "''"))

        Try
            Call Scrpt_Exe(vesSrv, VpiNomBD, VpiSql, "")

            MsgBox("Datos registrados", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, NomAppPub)
        Catch ex As Exception
            Dim VpiMsg As String

            Call Log_Anx(ex.Message + vbCrLf + ex.StackTrace, "Err", True)

            ' The null-conditional operator leaves the inner message empty when there is no inner
            ' exception.
            VpiMsg = String.Format("Error: {0}, {1} {2}", ex.Message, vbCrLf, ex.InnerException?.Message)
            MsgBox(VpiMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, NomAppPub)
        End Try

    End Sub

    Private Sub CmdRegSis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegSis.Click
        _vtbPest = VtbPest.RegSis
        Call Scr_Mdo()
    End Sub

    Private Sub CmdSal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSal.Click
        Me.Close()
    End Sub

    Private Sub CmdUsrAdm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUsrAdm.Click
        _vtbPest = VtbPest.UsrADM
        Call Scr_Mdo()
    End Sub

    ''' <summary>
    ''' The initial values button opens the system tab, which is the same tab CmdPro_Click reaches
    ''' after the user tab.
    ''' </summary>
    Private Sub CmdVlrIni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVlrIni.Click
        _vtbPest = VtbPest.Sis
        Call Scr_Mdo()
    End Sub
End Class
