' Server-side setup for the configuration form: it registers server components, switches the
' visible panel, builds or updates the main database from versioned SQL files in the Scripts
' folder, prepares the support and historic databases, and reads and writes installation settings
' in the HKLM registry. The version string vspVrsSis supplies every script file name, so it must
' be loaded before any script step runs; VlrIni_Dsp reads it from the registry. Every script goes
' through Scrpt_Exe, which splits the text on GO and runs each batch on its own connection built
' from the server, user and password text boxes. Scrpt_CreBD calls Scrpt_CreSopBD first. It then
' creates the main database and loads its seed data, a temporary key row and a historic database.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.SqlServer.Management.Smo

#End Region

Partial Friend Class frmCfgSrv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes panels and control states when the create option becomes checked; Scr_Mdo enables
    ''' the database path box only while optCreaBd is checked.
    ''' </summary>
    Private Sub OptCreaBd_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCreaBd.CheckedChanged
        If eventSender.Checked Then Scr_Mdo()
    End Sub

    ''' <summary>
    ''' Registers three server packages through DM_Reg and sets timeouts on seven components of the
    ''' admin package. On failure it logs the exception, shows it with the component last stored in
    ''' Com, and returns the message to the caller through Ierr.
    ''' </summary>
    Private Sub RegComp(ByRef Ierr As String)

        '-----------------------------------------------------------------------------------------------------
        'Registro de componentes del servidor
        '-----------------------------------------------------------------------------------------------------
        Dim Pth As String   'Path
        Dim Com As String   'componente a registrar
        Dim Pkg As String   'Paquete
        Dim NsvPth As String 'Serivicio que utiliza
        Dim pswUsrComp As String
        Dim usrActPrc As String
        Dim NomDll As String

        Com = ""
        Cursor = Cursors.WaitCursor
        ' An empty user box falls back to the current Windows user, and the box is updated so the
        ' form shows the name actually used.
        If txtUsrComp.Text = "" Then txtUsrComp.Text = Environment.UserName

        Pkg = NomPkgADM
        NsvPth = NomPkgADM
        usrActPrc = txtUsrComp.Text
        pswUsrComp = txtPswComp.Text
        Try

            'verifica la existencia de los archivos DLL
            Pth = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "Evrelix\Lattice Pro Server")
            ' The admin DLL is looked for first in the server folder under Program Files, then in
            ' the application folder, and finally through a file dialog.
            NomDll = IO.Path.Combine(Pth, "GEDAD_DMAdm.Dll")

            If Not IO.File.Exists(NomDll) Then
                Pth = My.Application.Info.DirectoryPath
                NomDll = IO.Path.Combine(Pth, "GEDAD_DMAdm.Dll")
            End If

            If Not IO.File.Exists(NomDll) Then

                Dim MsgDLL = "¿Dónde está el GEDAD_DMAdm.Dll?"
                Dim dlgFileDll As New OpenFileDialog

                With dlgFileDll
                    .Filter = "GEDAD_DMAdm.Dll|GEDAD_DMAdm.Dll|*.* Todos los archivos|*.*"
                    .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.ProgramFiles
                    .Title = MsgDLL
                    .DefaultExt = ".Dll"
                    .CheckFileExists = True

                    ' If the dialog is cancelled, NomDll and Pth keep the application-folder
                    ' values set above. Pth is also where the other two DLLs are looked for later,
                    ' so all three must sit in one folder.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        NomDll = .FileName
                        Pth = Path.GetDirectoryName(.FileName)
                    End If
                End With
            End If

            'registra los componentes ADM
            Msg_Set("Registrando DMAdm...")
            DM_Reg(Pkg, NsvPth, NomDll, usrActPrc, pswUsrComp)

            'LATSRV-146 - DMAdm
            'Time out para que soporte consultas allargadas
            Com = "GEDAD_DMAdm.GEAD_DMGen"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)
            ' Pkg still holds NomPkgADM here, so this component is configured under the admin
            ' package even though its name has a different prefix.
            Com = "GEDAD_DMCtb.GECN_DMGen"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)
            Com = "GEDAD_DMAdm.GEAD_DMProLprc"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)
            Com = "GEDAD_DMAdm.GEAD_DMTbj"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)
            Com = "GEDAD_DMAdm.GECM_DMEncPFA"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)
            Com = "GEDAD_DMAdm.GEIN_DMCtlTom"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)
            Com = "GEDAD_DMAdm.GEIN_DMTomTrj"
            Msg_Set($"Configurando {Com}...")
            CompTimeOut_Set(Pkg, Com)

            Msg_Set("Registrando DMSmf...")
            ' Package and service name are switched together before each DM_Reg call, and the DLL
            ' path reuses Pth from the admin DLL lookup.
            Pkg = NomPkgSMF
            NsvPth = NomPkgSMF
            NomDll = IO.Path.Combine(Pth, "GEDSM_DMSmf.Dll")
            DM_Reg(Pkg, NsvPth, NomDll, usrActPrc, pswUsrComp)

            Msg_Set("Registrando VrfVrs...")
            Pkg = NomPkgVRF
            NsvPth = NomPkgVRF
            NomDll = IO.Path.Combine(Pth, "GE_VrfVrs.dll")
            DM_Reg(Pkg, NsvPth, NomDll, usrActPrc, pswUsrComp)

            Cursor.Current = Cursors.Default
            MsgBox("Componentes registrados", vbInformation, NomAppPub)
            Msg_Set("")

        Catch ex As Exception
            ' The full stack trace goes only to the log; the dialog shows the messages and the
            ' last component name.
            GE_Log.Log_Anx($"{ex.Message}{vbNewLine}{ex.StackTrace}", "Err", True)

            Dim MsgInner = ""
            If Not IsNothing(ex.InnerException) Then MsgInner = ex.InnerException.Message

            Dim Msg = $"Error registrando los componentes{vbNewLine}{vbNewLine}{ex.Message}  {vbNewLine}{vbNewLine}{MsgInner}" &
                       $"{vbNewLine}{vbNewLine}{Com}"
            Ierr = ex.Message
            MsgBox(Msg, vbCritical, NomAppPub)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens the application key read-only under HKEY_LOCAL_MACHINE and returns the named value
    ''' trimmed. VlrOms is returned when the value is missing, e.g. RegKey_Obt("PrtoNtf", "1004")
    ''' gives "1004" on a fresh registry.
    ''' </summary>
    Private Function RegKey_Obt(ByVal ValueKey As String, Optional ByRef VlrOms As String = "") As String

        '-----------------------------------------------------------------------------------------------------
        'Obtiene un valor del registro de la aplicación
        '-----------------------------------------------------------------------------------------------------

        Dim RgK As RegistryKey

        RgK = Registry.LocalMachine.OpenSubKey("Software\Evrelix\Lattice Pro\")
        Return RgK.GetValue(ValueKey, VlrOms).ToString.Trim

    End Function

    ''' <summary>
    ''' Shows only the frame that matches _vtbPest and sets buttons and fields from the connection
    ''' flag vcpEsConn and the database flag vxEsBd. It must be called again whenever one of these
    ''' or optCreaBd changes.
    ''' </summary>
    Private Sub Scr_Mdo()
        fraCfgSrv.Visible = _vtbPest = VtbPest.CfgSrv
        fraRegComp.Visible = _vtbPest = VtbPest.RegComp
        fraMtrPro.Visible = _vtbPest = VtbPest.MtrPro
        fraMtrNtf.Visible = _vtbPest = VtbPest.MtrNtf
        fraBd.Visible = _vtbPest = VtbPest.Bd
        fraRegSis.Visible = _vtbPest = VtbPest.RegSis
        fraUsrADM.Visible = _vtbPest = VtbPest.UsrADM
        fraSis.Visible = _vtbPest = VtbPest.Sis
        fraCiaSuc.Visible = _vtbPest = VtbPest.CiaSuc

        cmdIni.Enabled = _vtbPest <> VtbPest.CfgSrv
        ' The process button is disabled on the server-configuration and system-registration tabs
        ' and enabled on all the others.
        cmdPro.Enabled = If(_vtbPest = VtbPest.CfgSrv, False, _vtbPest <> VtbPest.RegSis)
        ' Connection fields are editable only while disconnected, and the cancel-connection button
        ' works only while connected.
        cmdCon.Enabled = Not vcpEsConn
        txtNomBd.Enabled = Not vcpEsConn
        txtPswBd.Enabled = Not vcpEsConn
        txtSrvBd.Enabled = Not vcpEsConn
        txtUsrBd.Enabled = Not vcpEsConn
        cmdCancConn.Enabled = vcpEsConn
        txtRtaBd.Enabled = optCreaBd.Checked
        ' Update and maintenance need both a connection and an existing database (vxEsBd), while
        ' create and the support-database button need only a connection.
        optActBd.Enabled = vcpEsConn And vxEsBd
        optCreaBd.Enabled = vcpEsConn
        cmdCreSopBD.Enabled = vcpEsConn
        optMantBd.Enabled = vcpEsConn And vxEsBd

    End Sub

    ''' <summary>
    ''' Runs the update script for the current version against the database named in txtNomBd.
    ''' </summary>
    Private Sub Scrpt_ActBD()
        'Actualiza la base de datos si no esta actualizada o se esta creando

        Dim BdPra, DatBd, NomScrpAct, Qry As String
        Dim Vrs As Short
        Dim SR As StreamReader
        Dim Dir As String

        BdPra = Trim(txtNomBd.Text)
        Vrs = InStr(vspVrsSis, ".")
        Dir = IO.Path.Combine(My.Application.Info.DirectoryPath, "Scripts")
        ' For vspVrsSis = "3.12", InStr gives 2, so the name is "AC" & "3" & "-" & "12" & ".sql" =
        ' "AC3-12.sql". Without a dot, Vrs is 0 and Mid gets a length of -1 and throws, so the
        ' exception reaches the caller.
        NomScrpAct = "AC" & Mid(vspVrsSis, 1, Vrs - 1) & "-" & Mid(vspVrsSis, Vrs + 1) & ".sql"

        ' The file is read with Encoding.Default, so its encoding must match the machine's
        ' default.
        SR = New StreamReader(Path.Combine(Dir, NomScrpAct), System.Text.Encoding.Default)
        ' Closing brackets in the name are doubled so it stays one quoted identifier, and the
        ' trailing GO makes the USE line its own batch in Scrpt_Exe.
        Qry = "USE [" & Replace(BdPra, "]", "]]") & "]" & vbNewLine & "GO"
        DatBd = SR.ReadToEnd
        Qry = Qry & vbNewLine & DatBd
        SR.Close()
        Msg_Set("Ejecutando " & NomScrpAct & "...")

        Scrpt_Exe(vesSrv, BdPra, Qry)

    End Sub
    ''' <summary>
    ''' Builds the main database from scratch in this order: support database, drop after
    ''' confirmation, creation, segmented BD script, optional DA seed data, temporary key row and
    ''' the _Hst database. Pro is updated before each step so the caller can tell which step was
    ''' running when an exception escapes.
    ''' </summary>
    Private Sub Scrpt_CreBD(ByRef Pro As String)
        'crea la base de datos de acuerdo a la version
        'se usa al crear una base de datos nueva o al actualizar en alguna versión

        Dim Vrb, Qry As String
        Dim BdExs As Boolean
        Dim EsTabla As Boolean
        Dim QryApl As Boolean

        Dim Sql, NomBd, QrySis As String
        Dim NomScrpBd As String
        Dim Ierr As String
        Dim DirArc As String
        Dim Vrs As Short
        Dim SR As StreamReader
        Dim Clv As String
        Dim nomDA As String

        Ierr = ""
        Clv = ""
        QrySis = ""
        DirArc = IO.Path.Combine(My.Application.Info.DirectoryPath, "Scripts")
        Vrs = InStr(vspVrsSis, ".")
        Dim VrsSql As String
        Try
            ' Turns "3.12" into "3-12" for the script names. A version without a dot makes Mid
            ' throw, and the fixed "1-8" is used instead.
            VrsSql = Mid(vspVrsSis, 1, Vrs - 1) & "-" & Mid(vspVrsSis, Vrs + 1)
        Catch ex As Exception
            VrsSql = "1-8"
        End Try

        NomBd = txtNomBd.Text.Trim
        ' The name is escaped two ways: NomBdIdn doubles ] for bracketed identifiers, and NomBdLit
        ' doubles ' for string literals.
        Dim NomBdIdn = NomBd.Replace("]", "]]")
        Dim NomBdLit = NomBd.Replace("'", "''")
        Try
            Pro = "CreDB: Crear Base de datos de Soporte"
            ' Errors from the support database are only logged, so creation of the main database
            ' goes on even if Scrpt_CreSopBD fails.
            Scrpt_CreSopBD()
        Catch ex As Exception
            GE_Log.Log_Anx($"{ex.Message}{vbNewLine}{ex.StackTrace}", "Err", True)
        End Try

        'revisa si existe la base de datos
        Msg_Set("Verificando bases de datos existentes...")
        Pro = "CreDB: Verificando bases de datos existentes"
        BdExs = BD_Exs(vesSrv, NomBd)

        If BdExs Then
            'lo primero es confirmar el borrado de la base de datos
            Dim SqlRst = $"Esto eliminará la base de datos '{NomBd}' definitivamente. ¿Desea continuar?"
            Dim B = MsgBox(SqlRst, vbQuestion + vbYesNo, "Eliminar Base de datos")
            ' Answering No leaves the existing database as it is and skips every remaining step.
            If B = vbNo Then Exit Sub
            Msg_Set($"Tratando de hacer DROP de la base {NomBd}...")

            'Drop de la base de datos
            Dim QryDrpBD = $"/* Delete Database Backup and Restore History from MSDB System Database */ 
EXEC msdb.dbo.sp_delete_database_backuphistory @database_name = N'{NomBdLit}'
/* Query to Get Exclusive Access of SQL Server Database before Dropping the Database */
USE [master]
ALTER DATABASE [{NomBdIdn}] SET SINGLE_USER WITH ROLLBACK IMMEDIATE
/* Query to Drop Database in SQL Server */ 
DROP DATABASE [{NomBdIdn}] 
GO"

            ' The backup history is removed first. SINGLE_USER WITH ROLLBACK IMMEDIATE then
            ' disconnects other sessions and rolls back their work, so DROP DATABASE is not
            ' blocked by open connections.
            Scrpt_Exe(vesSrv, NomBd, QryDrpBD)

        End If

        Msg_Set($"Creando base de datos {NomBd}...")
        Pro = $"CreDB: Creando base de datos {NomBd}..."
        ' BD_Cre reports failure through Ierr instead of throwing; a non-empty message is raised
        ' here as an exception, which stops the rest of the creation.
        BD_Cre(vesSrv, txtRtaBd.Text, NomBd, Ierr)
        If Ierr <> "" Then Err.Raise(vbObjectError + 1, Ierr)

        'Script de creación de la BD
        Msg_Set("Preparando " & DirArc & NomScrpBd & "...")
        'Ejecuta los script de la base de datos de cada release
        NomScrpBd = "BD" & VrsSql & ".sql"
        Msg_Set("Leyendo " & DirArc & NomScrpBd & "...")
        'Lee el archivo que tiene el script en memoria
        SR = New StreamReader(Path.Combine(DirArc, NomScrpBd), System.Text.Encoding.Default)
        QryApl = False
        'Recorre ciclo hasta que alcance el final del archivo
        While Not SR.EndOfStream
            ' Each outer pass reads lines up to and including the next line that trims to exactly
            ' --[Sgm], and runs that segment as one Scrpt_Exe call behind a USE header. A file A,
            ' --[Sgm], B runs twice: once with A and the marker line, once with B.
            QrySis = $"USE [{NomBdIdn}] {vbNewLine}GO {vbNewLine}"

            Sql = ""
            Qry = ""
            'Toma cada linea del archivo de actualización y lo almacena en una variable
            While Not SR.EndOfStream And Not QryApl
                Qry = SR.ReadLine
                If Trim(Qry) = "--[Sgm]" Then QryApl = True
                Sql = Sql & Qry & vbNewLine
            End While
            ' The flag is reset so the inner loop can read the next segment on the following outer
            ' pass.
            QryApl = False
            'Almacena todo el script del archivo de actualización 
            QrySis = QrySis & vbNewLine & Sql
            ' Lets the form repaint and show progress between long segments.
            Application.DoEvents()
            'Ejecuta el script del archivo de actualización
            Msg_Set("Ejecutando " & NomScrpBd & "...")
            Pro = "CreDB: Ejecutando " & NomScrpBd
            Scrpt_Exe(vesSrv, NomBd, QrySis)

        End While
        SR.Close()
        NomScrpBd = "DA" & VrsSql & ".sql"

        Msg_Set("Buscando " & NomScrpBd & "...")
        nomDA = IO.Path.Combine(DirArc, NomScrpBd)
        EsTabla = False
        Vrb = ""

        ' The DA seed-data file is optional; when it is missing, this step is skipped.
        If File.Exists(nomDA) Then
            SR = New StreamReader(nomDA, System.Text.Encoding.Default)

            'Las primeras lineas del archivo deben contener las variables a ejecutar
            While Not SR.EndOfStream And Not EsTabla
                ' Lines before an exact ---[FIN Vrb] line form the variable block Vrb. Vrb is
                ' repeated in front of every data chunk below, because each chunk runs as a
                ' separate batch and would otherwise lose the declarations.
                Qry = SR.ReadLine
                If Qry = "---[FIN Vrb]" Then
                    EsTabla = True
                Else
                    Vrb = Vrb & Qry & vbNewLine
                End If
            End While

            QrySis = ""
            Dim SqlTbla As String = ""
            'Ejecuta los datos basicos de configuracion
            Do While Not SR.EndOfStream
                Qry = SR.ReadLine
                ' A line that is only GO (any case, spaces ignored) closes a chunk. The USE header
                ' and Vrb pass through Vrb_Set, the chunk is appended, and the result is executed.
                ' Only text that a GO line closes is run.
                If Qry.Trim.ToUpper = "GO" Then
                    QrySis = $"USE [{NomBdIdn}]{vbNewLine}GO{vbNewLine}"
                    QrySis = QrySis & Vrb & vbNewLine
                    QrySis = Vrb_Set(QrySis)
                    QrySis = QrySis & SqlTbla & vbNewLine
                    Pro = $"CreDB: Ejecutando {NomScrpBd}"
                    Scrpt_Exe(vesSrv, NomBd, QrySis)
                    SqlTbla = ""

                Else
                    SqlTbla = SqlTbla & Qry & vbNewLine
                    ' A line containing PRINT becomes the progress text, so the status shows which
                    ' table is loading.
                    If Qry.Contains("PRINT") Then
                        Pro = $"CreDB: Ejecutando, tabla {Qry}"
                        Msg_Set(Qry & "...")
                    End If

                End If
            Loop

            SR.Close()
        End If

        'Adiciona información de datos temporales para generar la clave inicial
        Pro = "CreDB - GnrKey"
        Msg_Set("Generando información de registo temporal...")

        ' GE_DatReg is created when absent and emptied when present, so it ends up holding only
        ' the row inserted below.
        EsTabla = BD_TblExs(vesSrv, NomBd, "GE_DatReg")
        If Not EsTabla Then
            QrySis = $"USE [{NomBdIdn}];{vbNewLine}" &
                   $"CREATE TABLE [GE_DatReg] ({vbNewLine}" &
                   $"[Bdat] [Bdat] NOT NULL ,{vbNewLine}" &
                   $"[DatReg] [varchar](1000) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ,{vbNewLine}" &
                   $"CONSTRAINT [PK_GE_DatReg] PRIMARY KEY  CLUSTERED {vbNewLine}" &
                   $"([Bdat])  ON [PRIMARY] {vbNewLine} " & " )" &
                   $" ON [PRIMARY]{vbNewLine}" &
                   $"GO"
            Scrpt_Exe(vesSrv, NomBd, QrySis)
        Else
            QrySis = "USE [" & NomBdIdn & "]" & vbNewLine & "GO" & vbNewLine &
                     "DELETE GE_DatReg"
            Scrpt_Exe(vesSrv, NomBd, QrySis)

        End If

        Msg_Set("Generando clave temporal...")
        Ierr = ""
        ' Gnr_ClvIni reports problems through Ierr. On error, the key row is not inserted and
        ' creation continues after the message.
        Clv = Gnr_ClvIni(NomBd, Ierr)

        If String.IsNullOrEmpty(Ierr) Then
            ' Both values are embedded as string literals with single quotes doubled.
            QrySis = $"USE [{NomBdIdn}]{vbNewLine}GO{vbNewLine}INSERT INTO GE_DatReg" &
                   $"{vbNewLine}(Bdat, DatReg)" &
                   $"{vbNewLine}VALUES " &
                   $"('{NomBdLit}', '{Replace(Clv, "'", "''")}')"
            Pro = "CreDB: Ejecutando Script de clave temporal"
            Scrpt_Exe(vesSrv, NomBd, QrySis)
        Else
            MsgBox(Ierr, MsgBoxStyle.Critical)
        End If

        Msg_Set("Creando base de datos histórica")
        ' The historic database NomBd_Hst is created only when missing and gets no scripts here;
        ' an existing one is kept as it is.
        BdExs = BD_Exs(vesSrv, $"{NomBd}_Hst")
        If Not BdExs Then
            Ierr = ""
            BD_Cre(vesSrv, txtRtaBd.Text, NomBd & "_Hst", Ierr)
            If Ierr <> "" Then Err.Raise(vbObjectError + 1, Ierr)
            Pro = "CreDB: Creando Base de datos historica"
        End If

        Msg_Set("")

    End Sub

    ''' <summary>
    ''' Makes sure the fixed support database GesEmp_Sop exists, creating it and its two tables when
    ''' the database is new. It then runs the SO script for the current version on every call,
    ''' including when the database already existed.
    ''' </summary>
    Private Sub Scrpt_CreSopBD()
        'crea la base de datos de soporte

        Dim Ierr As String
        Dim NomBD As String
        Dim DirArc As String
        Dim Vrs As Integer
        Dim NomScrpBd As String
        Dim SR As StreamReader
        Dim Sql, SqlQry, VrsSql As String

        Ierr = ""
        NomBD = "GesEmp_Sop"
        DirArc = IO.Path.Combine(My.Application.Info.DirectoryPath, "Scripts")
        Vrs = InStr(vspVrsSis, ".")
        Try
            VrsSql = Mid(vspVrsSis, 1, Vrs - 1) & "-" & Mid(vspVrsSis, Vrs + 1)
        Catch ex As Exception
            VrsSql = "1-8"
        End Try

        Msg_Set("Verificando existencia de la base de datos GesEmp_Sop")
        If Not BD_Exs(vesSrv, "GesEmp_Sop") Then
            Msg_Set("Creando base de datos de soporte")
            BD_Cre(vesSrv, txtRtaBd.Text, NomBD, Ierr)
            If Ierr <> "" Then Err.Raise(vbObjectError + 1, Ierr)

            'crea las tablas
            Try
                Msg_Set("Creando tablas de soporte")
                SqlQry = "USE GesEmp_Sop;" & vbNewLine &
                "CREATE TABLE [GE_ErrDsc] (" & vbNewLine &
                  "   [TipElemErr] [int] NOT NULL ," & vbNewLine &
                  "   [ElemErr] [varchar] (50) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ," & vbNewLine &
                  "   [DscElemErr] [varchar] (60) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ," &
                    vbNewLine &
                  "   [NomCmpt] [varchar] (100) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ," & vbNewLine &
                  "   CONSTRAINT [PK_GE_ErrDsc] PRIMARY KEY  CLUSTERED " & vbNewLine &
                  "   (" & vbNewLine &
                  "       [TipElemErr]," & vbNewLine &
                  "       [ElemErr]" & vbNewLine &
                  "   )  ON [PRIMARY] " & vbNewLine &
                  ") ON [PRIMARY]" & vbNewLine &
                  "GO"
                ' Each table has its own Try, so a failure only shows a status message and the
                ' next table is still attempted; BD_TblExs skips tables that already exist.
                If Not BD_TblExs(vesSrv, "GesEmp_Sop", "GE_ErrDsc") Then Scrpt_Exe(vesSrv, NomBD, SqlQry)

            Catch ex As Exception
                Msg_Set($"Error: {ex.Message}{vbNewLine} Error Interno: {ex.InnerException?.Message}")
            End Try

            Try
                SqlQry = "USE GesEmp_Sop;" & vbNewLine &
                 "CREATE TABLE [GE_Glo] (" & vbNewLine &
                "   [Cam] [varchar] (30) COLLATE SQL_Latin1_General_CP1_CI_AS NOT NULL ," & vbNewLine &
                "   [NomPub] [varchar] (60) COLLATE SQL_Latin1_General_CP1_CI_AS NULL ," & vbNewLine &
                "   CONSTRAINT [PK_GE_Glo] PRIMARY KEY  CLUSTERED " & vbNewLine &
                "   (" & vbNewLine &
                "       [Cam]" & vbNewLine &
                "   )  ON [PRIMARY] " & vbNewLine &
                ") ON [PRIMARY]" & vbNewLine &
                "GO"
                If Not BD_TblExs(vesSrv, "GesEmp_Sop", "GE_Glo") Then Scrpt_Exe(vesSrv, NomBD, SqlQry)
            Catch ex As Exception
                Msg_Set($"Error: {ex.Message}{vbNewLine} Error Interno: {ex.InnerException?.Message}")
            End Try
        End If

        'Ejecuta los script de la base de datos del release
        'Ejecuta la base de datos
        NomScrpBd = "SO" & VrsSql & ".sql"
        Msg_Set("Buscando " & NomScrpBd & "...")
        'Lee el archivo que tiene el script en memoria
        SR = New StreamReader(Path.Combine(DirArc, NomScrpBd), System.Text.Encoding.Default)
        'Adiciona el encabezado para ejecutar el script del archivo de actualización
        SqlQry = "USE GesEmp_Sop" & vbNewLine &
                 "GO" & vbNewLine
        'Almacena todo el script del archivo de actualización 
        Sql = SR.ReadToEnd
        SqlQry = SqlQry & vbNewLine & Sql
        SR.Close()
        'Ejecuta el script del archivo de actualización
        Msg_Set("Ejecutando " & NomScrpBd & "...")
        Scrpt_Exe(vesSrv, NomBD, SqlQry)
        Msg_Set("")

    End Sub
    ''' <summary>
    ''' Runs Qry as a sequence of batches. The connection comes from txtSrvBd, txtUsrBd and txtPswBd
    ''' with NomBd as the initial catalog; the Srv argument plays no part in it. Errors are logged
    ''' together with the full query and then rethrown.
    ''' </summary>
    Private Sub Scrpt_Exe(ByVal Srv As Server, ByVal NomBd As String, Qry As String, Optional QryVrb As String = "")
        'Ejecuta el script desde la base de datos

        Dim strCn As String

        Try
            Cursor = Cursors.WaitCursor
            Dim CnBld As New SqlConnectionStringBuilder
            CnBld.DataSource = txtSrvBd.Text
            CnBld.InitialCatalog = NomBd
            CnBld.UserID = txtUsrBd.Text
            CnBld.Password = txtPswBd.Text
            strCn = CnBld.ConnectionString
            'divide el query en partes cuando encuentre la palabra go (no hay palabra reservada GO en SQL)
            Dim vcOpr() As String = System.Text.RegularExpressions.Regex.Split(Qry, "\bGO\b")
            For Each op In vcOpr
                Dim op_Cmp = op
                If Not String.IsNullOrEmpty(QryVrb) Then
                    ' When QryVrb is given, it is prepended to every batch so shared declarations
                    ' exist in each one.
                    op_Cmp = QryVrb & vbNewLine & op
                End If
                ' Blank pieces, such as the text after a trailing GO, are skipped. The test looks
                ' at op rather than op_Cmp, so a piece that would hold only QryVrb does not run.
                If op.Trim <> "" Then
                    ' Each batch opens a new connection, so session state from one batch,
                    ' including a USE, does not carry into the next; every batch starts in NomBd.
                    Using Cn As New SqlConnection(strCn)
                        Dim Cmd As New SqlCommand(op_Cmp, Cn)
                        Cn.Open()
                        Cmd.ExecuteNonQuery()
                        Cn.Close()
                    End Using
                End If
            Next
        Catch ex As Exception
            Dim msg = $"{ex.Message}{vbNewLine}Qry:{Qry}{vbNewLine}{ex.StackTrace}"

            GE_Log.Log_Anx(msg, "Err", True)

            Cursor = Cursors.Default

            ' The exception is rethrown after logging, so the caller's current step stops at the
            ' failing batch.
            Throw ex

        Finally
            Cursor = Cursors.Default

        End Try

    End Sub
    ''' <summary>
    ''' Stores installation data in the registry and refreshes the Client\Fix folder. The previous
    ''' Fix folder becomes FixOld, replacing any older FixOld, and a new empty Fix receives copies
    ''' of GE*.DLL, GE*.OCX and *.EXE from the client program folder. GE_VerInfoActz.EXE is then
    ''' started from there if it was copied.
    ''' </summary>
    Private Sub SetDatIni()
        'Graba los datos iniciales
        Dim RgK As RegistryKey, DirActz As String
        Dim NomDirCln As String
        Dim DirCln As String
        ' The key is opened writable because values are set below; this line runs before the On
        ' Error handler is active.
        RgK = Registry.LocalMachine.OpenSubKey("Software\Evrelix\Lattice Pro\", True)

        DirActz = My.Application.Info.DirectoryPath
        ' From here on, any error jumps to Err_SetDatIni, which shows the description and number
        ' and skips the remaining steps.
        On Error GoTo Err_SetDatIni

        RgK.SetValue("LSTCOMP", "GEDSM_DMSmf.dll,GEDAD_DMAdm.dll,GEBSM_BOSmf.dll,GEBAD_BOAdm.dll,GEAVT_Vta.dll,GEAIN_Ivn.dll,GEACN_Ctb.dll,GEACM_Cmp.dll,GEAAD_AdmR.dll,GEAAD_Adm.dll,Lattice.Exe,GEUC_Latis.ocx")
        RgK.SetValue("VrsSis", vspVrsSis)
        NomDirCln = IO.Path.Combine(DirActz, "Client\Fix")
        ' NomDirCln & "Old" is the sibling folder FixOld, not a subfolder of Fix.
        If Directory.Exists(NomDirCln & "Old") Then Directory.Delete(NomDirCln & "Old", True)
        If Directory.Exists(NomDirCln) Then Directory.Move(NomDirCln, NomDirCln & "Old")
        Directory.CreateDirectory(NomDirCln)
        DirCln = DirActz & "\Client\program files\Evrelix\Lattice Pro Client\"
        ' Like is applied to the upper-cased file name, so the match ignores case, and each copy
        ' overwrites an existing file.
        For Each F In Directory.GetFiles(DirCln).Where(Function(N) UCase(Path.GetFileName(N)) Like "GE*.DLL") : File.Copy(F, Path.Combine(NomDirCln, Path.GetFileName(F)), True) : Next
        For Each F In Directory.GetFiles(DirCln).Where(Function(N) UCase(Path.GetFileName(N)) Like "GE*.DLL") : File.Copy(F, Path.Combine(NomDirCln, Path.GetFileName(F)), True) : Next
        For Each F In Directory.GetFiles(DirCln).Where(Function(N) UCase(Path.GetFileName(N)) Like "GE*.OCX") : File.Copy(F, Path.Combine(NomDirCln, Path.GetFileName(F)), True) : Next
        For Each F In Directory.GetFiles(DirCln).Where(Function(N) UCase(Path.GetFileName(N)) Like "*.EXE") : File.Copy(F, Path.Combine(NomDirCln, Path.GetFileName(F)), True) : Next
        If File.Exists(NomDirCln & "\GE_VerInfoActz.EXE") Then
            Shell(NomDirCln & "\GE_VerInfoActz.EXE", AppWinStyle.MinimizedFocus)
        End If

        Exit Sub
Err_SetDatIni:
        MsgBox(Err.Description & vbNewLine & "[" & Err.Number & "]", MsgBoxStyle.Critical, "Error")

    End Sub

    Private Sub TxtUsr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUsr.TextChanged
        ' Keeps the process-monitor user box in step with the main user box.
        txtUsrMtrPro.Text = txtUsr.Text
    End Sub
    ''' <summary>
    ''' Fills the form from registry values with defaults, decrypts the stored database credentials,
    ''' and then calls CfgIni_Crg.
    ''' </summary>
    Private Sub VlrIni_Dsp()
        'Este procedimiento busca los valores iniciales que mostrará el programa

        Dim NomSrv As String
        Dim IpSrv As String
        Dim EncrpClv As New GE_Encryt.clsEncrypt
        Dim ErrIp As String
        Dim UsrBdCyf, PswBdCyf As String

        NomSrv = Environment.MachineName
        ErrIp = ""
        ' The version is read from the registry only when none is set yet, and the window title
        ' shows it; the script methods build file names from this value.
        If vspVrsSis = "" Then vspVrsSis = Trim(RegKey_Obt("VrsSis")) : Me.Text = "Versión Lattice: " & vspVrsSis
        txtCiaMtrPro.Text = RegKey_Obt("CiaUsrMtrPro")                      'Monitor de Procesos
        txtSucMtrPro.Text = RegKey_Obt("SucUsrMtrPro")                      'Monitor de Procesos
        txtPrtoMtrPro.Text = RegKey_Obt("PrtoMtrPro", "1003")
        txtPrtoNtf.Text = RegKey_Obt("PrtoNtf", "1004")
        IpSrv = GetIP(NomSrv, ErrIp)
        ' When no SrvNtf value is stored, the notification server defaults to the IP that GetIP
        ' resolves for this machine.
        txtSrvNtf.Text = RegKey_Obt("SrvNtf", IpSrv)
        txtSrvBd.Text = NomSrv

        'valores por defecto
        txtNomBd.Text = RegKey_Obt("NomBd")
        ' This replaces the machine name assigned above; when NomSrvBd is absent, the box becomes
        ' empty.
        txtSrvBd.Text = RegKey_Obt("NomSrvBd")
        UsrBdCyf = RegKey_Obt("UsrBd")
        If Trim(UsrBdCyf) <> "" Then
            ' Blank stored values are not decrypted, and vxUsrBd and vxPswBd then keep whatever
            ' they held before.
            vxUsrBd = EncrpClv.Decrypt_Txt(UsrBdCyf)
        End If

        PswBdCyf = RegKey_Obt("PswBd")
        If Trim(PswBdCyf) <> "" Then vxPswBd = EncrpClv.Decrypt_Txt(PswBdCyf)

        txtUsrBd.Text = vxUsrBd
        txtPswBd.Text = vxPswBd

        CfgIni_Crg()

    End Sub
    ''' <summary>
    ''' The same Ierr is passed to every call, and any error is shown while the following calls still
    ''' run. The Evrelix and Lattice Pro keys are created before values are written under them.
    ''' </summary>
    Private Sub VlrReg_Cre()
        Dim Ierr As Exception = Nothing
        HLM_SKey_Cre("Software", "Evrelix", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_SKey_Cre("Software\Evrelix", "Lattice Pro", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "Des", "S", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        ' The NomBd value written here is the one VlrIni_Dsp later reads into txtNomBd.
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "NomBd", "GE_JALRENIX_MAT001", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "NomSrvApl", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
        HLM_Key_SetVlr("Software\Evrelix\Lattice Pro", "CiaUsrMtrPro", "01", Ierr)
        If Ierr IsNot Nothing Then Msg_Set(Ierr.Message)
    End Sub

End Class
