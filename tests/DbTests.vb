Imports System.IO
Imports System.Windows.Forms
Imports GE_Encryt
Imports Xunit

''' <summary>Step 4 and the key of step 8, against the SQL Server stand-in.</summary>
<Collection("Ui")>
Public Class DbTests
    Private ReadOnly Fx As Fx

    Public Sub New(ByVal Fx As Fx)
        Me.Fx = Fx
    End Sub

    ''' <summary>The database step with the connection typed; Vrs is the system version in the registry.</summary>
    Friend Shared Function Paso(ByVal NomBd As String, Optional ByVal Vrs As String = "") As frmCfgSrv
        ' The values are written and the key closed before the form is obtained, since the form
        ' reads them when it starts, as Start_LlenaDelRegistryYSettings shows.
        With Fx.Reg_Ini()
            ' VrsSis is left as it was unless a version is given; Actualizar_Base17 passes 1.8.
            If Vrs <> "" Then .SetValue("VrsSis", Vrs)
            ' The login is stored encrypted with clsEncrypt and the form shows it decrypted; the
            ' tests connect as sa with password x unless they type another.
            .SetValue("UsrBd", New clsEncrypt().Encrypt_Txt("sa"))
            .SetValue("PswBd", New clsEncrypt().Encrypt_Txt("x"))
            .Close()
        End With
        Dim F = Fx.Frm()
        F.cmdBd.PerformClick()
        F.txtSrvBd.Text = Fx.Srv()
        F.txtNomBd.Text = NomBd
        Return F
    End Function

    Private Shared Function Conecta(ByVal F As frmCfgSrv) As List(Of String)
        Return Fx.Modal(Sub() F.cmdCon.PerformClick())
    End Function

    Private Shared Function Dbs() As List(Of String)
        Return Fx.Sel("master", "SELECT name FROM sys.databases")
    End Function

    <Fact>
    Public Sub Conectar_BaseNueva_CarpetaYCancelar()
        Fx.Ui(Sub()
                  Dim F = Paso("NUEVA")
                  ' NUEVA does not exist on the server, so connecting selects creating the
                  ' database, disables updating and locks the server box until cmdCancConn.
                  Assert.Empty(Conecta(F))
                  Assert.True(F.optCreaBd.Checked)
                  Assert.False(F.optActBd.Enabled)
                  ' The suggested folder ends with a directory separator, and so does the folder
                  ' chosen with cmdBP next.
                  Assert.Equal(Path.Combine(Fx.Tmp, "Data") & Path.DirectorySeparatorChar, F.txtRtaBd.Text)
                  Assert.False(F.txtSrvBd.Enabled)
                  Fx.Modal(Sub() F.cmdBP.PerformClick(), Fx.Fic(Fx.Tmp))
                  Assert.Equal(Fx.Tmp & Path.DirectorySeparatorChar, F.txtRtaBd.Text)
                  F.cmdCancConn.PerformClick()
                  Assert.True(F.txtSrvBd.Enabled)
                  Assert.True(F.cmdCon.Enabled)
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub Conectar_ClaveErronea_MuestraError()
        Fx.Ui(Sub()
                  Dim F = Paso("NUEVA")
                  F.txtPswBd.Text = "mala"
                  ' Overriding the registry's password makes SQL Server refuse the login; the
                  ' single message carries its text, and the buttons return to their state before
                  ' connecting.
                  Assert.Contains("Login failed for user 'sa'.", Assert.Single(Conecta(F)))
                  Assert.True(F.cmdCon.Enabled)
                  Assert.False(F.cmdCancConn.Enabled)
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub CrearBdSoporte_DosVeces()
        Fx.Ui(Sub()
                  Dim F = Paso("NUEVA")
                  Conecta(F)
                  ' Both clicks must pass without a message, so creating the support database a
                  ' second time, when GesEmp_Sop already exists, is no error; it ends with exactly
                  ' the tables GE_ErrDsc and GE_Glo and VrsSop 1.8.
                  Assert.Empty(Fx.Modal(Sub() F.cmdCreSopBD.PerformClick()))
                  Assert.Empty(Fx.Modal(Sub() F.cmdCreSopBD.PerformClick()))
                  Assert.Contains("GesEmp_Sop", Dbs())
                  Assert.Equal({"GE_ErrDsc", "GE_Glo"}, Fx.Sel("GesEmp_Sop", "SELECT name FROM sys.tables").OrderBy(Function(N) N))
                  Assert.Equal({"1.8"}, Fx.Sel("GesEmp_Sop", "SELECT NomPub FROM GE_Glo WHERE Cam = 'VrsSop'"))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub Crear_BaseConValoresYClaveTemporal_LuegoPreguntaAntesDeBorrar()
        Fx.Ui(Sub()
                  ' The catalog holds two applications before the run, so the Shutdowns check
                  ' after it sees exactly these, each with the count 1 that the catalog stub adds
                  ' per ShutdownApplication call.
                  File.WriteAllText(Environment.GetEnvironmentVariable("COMADMIN_CATALOG"),
                                    "<Catalog><Application Key='{1}' Name='Dalrenix DMADM' /><Application Key='{2}' Name='Dalrenix DMSMF' /></Catalog>")
                  Dim F = Paso("LATTICE9")
                  F.txtCia.Text = "01"
                  F.txtNomCia.Text = "GOMEZ"
                  F.txtSucIni.Text = "0001"
                  F.txtUsr.Text = "ADMIN"
                  F.txtMonRef.Text = "USD"
                  Conecta(F)
                  ' The data folder must exist before cmdPro, and both the main database and
                  ' LATTICE9_Hst are expected to put their data files in it.
                  Dim Rta As String = Path.Combine(Fx.Tmp, "Dat9")
                  Directory.CreateDirectory(Rta)
                  F.txtRtaBd.Text = Rta
                  Assert.Equal({"Proceso finalizado"}, Fx.Modal(Sub() F.cmdPro.PerformClick()))
                  Assert.True(F.fraRegComp.Visible)
                  Dim Rgk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Fx.Key)
                  Assert.Equal({"LATTICE9", "sa"}, {Rgk.GetValue("NomBd"), New clsEncrypt().Decrypt_Txt(Rgk.GetValue("UsrBd"))})
                  Assert.True(File.Exists(Path.Combine(Rta, "LATTICE9_Dat.MDF")))
                  Assert.True(File.Exists(Path.Combine(Rta, "LATTICE9_Hst_Dat.MDF")))
                  Assert.Contains("LATTICE9_Hst", Dbs())
                  Assert.Equal({"GOMEZ"}, Fx.Sel("LATTICE9", "SELECT NomCia FROM GE_Cia WHERE Cia = '01'"))
                  Assert.Equal({"0001"}, Fx.Sel("LATTICE9", "SELECT Suc FROM GE_Suc"))
                  Assert.Equal({"USD"}, Fx.Sel("LATTICE9", "SELECT Vlr FROM GE_PrmSis WHERE Cam = 'MonRef'"))
                  Assert.Equal({"ADMIN"}, Fx.Sel("LATTICE9", "SELECT Usr FROM GE_Usr"))
                  ' The registered key is stored with one leading character that is skipped before
                  ' decrypting; the rest must be issue date today, expiry seven days later, type A
                  ' and the database name, joined by pipes.
                  Dim Clv As String = Assert.Single(Fx.Sel("LATTICE9", "SELECT DatReg FROM GE_DatReg WHERE Bdat = 'LATTICE9'"))
                  ' The escaped slashes write a literal "/" whatever date separator the current
                  ' culture uses, so the text matches the dd/MM/yyyy form in the key.
                  Dim Hoy As String = Now.ToString("dd\/MM\/yyyy")
                  Assert.Equal($"FchEms={Hoy}|FchExp={Now.AddDays(7):dd\/MM\/yyyy}|TipLic=A|NomBd=LATTICE9", New clsEncrypt().Decrypt_Txt(Clv.Substring(1)))
                  Assert.All(ComTests.Ctl().Elements("Application"), Sub(A) Assert.Equal("1", CStr(A.Attribute("Shutdowns"))))

                  ' A second user is added so that running again shows whether the database is
                  ' rebuilt: after Yes to "Eliminar Base de datos", only ADMIN is left in GE_Usr.
                  Fx.Sel("LATTICE9", "INSERT INTO GE_Usr (Usr) VALUES ('OTRO')")
                  F.cmdIni.PerformClick()
                  F.cmdBd.PerformClick()
                  Dim Msg = Fx.Modal(Sub() F.cmdPro.PerformClick(),
                                     Function(A)
                                         ' Returns False for every dialog but the deletion
                                         ' question, which alone is given Yes.
                                         If A.Text <> "Eliminar Base de datos" Then Return False
                                         A.DialogResult = DialogResult.Yes
                                         Return True
                                     End Function)
                  Assert.StartsWith("Esto eliminará la base de datos 'LATTICE9'", Msg(0))
                  Assert.Equal({"ADMIN"}, Fx.Sel("LATTICE9", "SELECT Usr FROM GE_Usr"))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub Actualizar_Base17()
        Fx.Ui(Sub()
                  ' VIEJA17 exists with only a one-column GE_Cia, so connecting selects updating;
                  ' with VrsSis 1.8 in the registry, the process must leave VrsBd 1.8 in GE_VrsBd.
                  Fx.Sel("master", "CREATE DATABASE [VIEJA17]")
                  Fx.Sel("VIEJA17", "CREATE TABLE [GE_Cia] ([Cia] [varchar] (2) NOT NULL)")
                  Dim F = Paso("VIEJA17", "1.8")
                  Conecta(F)
                  Assert.True(F.optActBd.Checked)
                  Assert.Equal({"Proceso finalizado"}, Fx.Modal(Sub() F.cmdPro.PerformClick()))
                  Assert.Equal({"1.8"}, Fx.Sel("VIEJA17", "SELECT VrsBd FROM GE_VrsBd"))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub RegistrarClave_GuardaElArchivoYMuestraElError()
        Fx.Ui(Sub()
                  Fx.Sel("master", "CREATE DATABASE [CLAVE]")
                  Fx.Sel("CLAVE", "CREATE TABLE [GE_DatReg] ([Bdat] [varchar] (128) NOT NULL, [DatReg] [varchar] (1000) NULL)")
                  Fx.Sel("master", "CREATE DATABASE [SINTABLA]")
                  Dim Fic As String = Path.Combine(Fx.Tmp, "Lic.key")
                  ' The apostrophe tests that the key text reaches GE_DatReg unchanged.
                  File.WriteAllText(Fic, "ABC'123")
                  ' CLAVE has the GE_DatReg table and SINTABLA has none, so the same steps give
                  ' "Datos registrados" on one and SQL Server's "Invalid object name" error on the
                  ' other.
                  For Each Bd As String In {"CLAVE", "SINTABLA"}
                      Dim F = Paso(Bd)
                      F.cmdIni.PerformClick()
                      F.cmdRegSis.PerformClick()
                      Dim Msg = Fx.Modal(Sub() F.cmdRegClv.PerformClick(), Fx.Fic(Fic))
                      If Bd = "CLAVE" Then
                          Assert.Equal({"Datos registrados"}, Msg)
                          Assert.Equal({"ABC'123"}, Fx.Sel(Bd, "SELECT DatReg FROM GE_DatReg WHERE Bdat = 'CLAVE'"))
                      Else
                          Assert.Contains("Invalid object name", Assert.Single(Msg))
                      End If
                      F.Close()
                  Next
              End Sub)
    End Sub
End Class
