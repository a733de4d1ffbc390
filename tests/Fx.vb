Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

<CollectionDefinition("Ui")>
Public Class UiCollection
    Implements ICollectionFixture(Of Fx)
End Class

''' <summary>
''' What the tests share: their own Xvfb, registry and COM+ catalog, the SQL Server stand-in on a
''' free port, and one thread that makes every form, as the program has.
''' </summary>
Public Class Fx
    Implements IDisposable

    Public Const Key As String = "Software\Evrelix\Lattice Pro\"
    Public Shared ReadOnly Tmp As String = Path.Combine(Path.GetTempPath(), "CfgSrvTests" & Process.GetCurrentProcess().Id)
    Public Shared ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared Xvfb, Sql As Process
    Private Shared SqlSrv As String
    Private ReadOnly Cola As New BlockingCollection(Of Action)

    Public Sub New()
        Directory.CreateDirectory(Tmp)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Tmp, "registry"))
        Environment.SetEnvironmentVariable("COMADMIN_CATALOG", Path.Combine(Tmp, "COMAdmin.xml"))
        Xvfb = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -noreset -screen 0 1280x1024x24") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Environment.SetEnvironmentVariable("DISPLAY", ":" & Xvfb.StandardOutput.ReadLine())
        Dim Hilo As New Thread(Sub()
                                   For Each Act As Action In Cola.GetConsumingEnumerable()
                                       Act()
                                   Next
                               End Sub) With {.IsBackground = True}
        Hilo.SetApartmentState(ApartmentState.STA)
        Hilo.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each P As Process In {Sql, Xvfb}
            If P IsNot Nothing AndAlso Not P.HasExited Then P.Kill()
        Next
    End Sub

    ''' <summary>Runs Act on the forms' thread and rethrows what it throws.</summary>
    Public Sub Ui(ByVal Act As Action)
        Dim Err As Exception = Nothing
        Using Fin As New ManualResetEventSlim
            Cola.Add(Sub()
                         Try
                             Act()
                         Catch ex As Exception
                             Err = ex
                         End Try
                         Fin.Set()
                     End Sub)
            Fin.Wait()
        End Using
        If Err IsNot Nothing Then Throw New TargetInvocationException(Err.Message, Err)
    End Sub

    ''' <summary>
    ''' The program's key, empty as the installer leaves it, opened under the name the program uses:
    ''' Mono keeps one copy of a key for each name.
    ''' </summary>
    Public Shared Function Reg_Ini() As RegistryKey
        Dim Rgk As RegistryKey = Registry.LocalMachine.CreateSubKey(Key)
        For Each Nom As String In Rgk.GetValueNames()
            Rgk.DeleteValue(Nom)
        Next
        Return Rgk
    End Function

    ''' <summary>Shows a new main window, as Sub Main does.</summary>
    Friend Shared Function Frm() As frmCfgSrv
        Dim F As New frmCfgSrv
        Dim T = Modal(Sub() F.Show())
        If T.Count > 0 Then Throw New Exception(String.Join("|", T))
        Return F
    End Function

    ''' <summary>
    ''' Runs Act while a timer answers each modal window that opens: Ans first, else OK. Returns the
    ''' texts of the message boxes.
    ''' </summary>
    Public Shared Function Modal(ByVal Act As Action, Optional ByVal Ans As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim Txts As New List(Of String)
        Using Tmr As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler Tmr.Tick, Sub()
                                     For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If Not F.Modal OrElse F.Tag IsNot Nothing Then Continue For
                                         F.Tag = "Respondido"
                                         Dim Txt As FieldInfo = F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                         If Txt IsNot Nothing Then Txts.Add(CStr(Txt.GetValue(F)))
                                         If Ans Is Nothing OrElse Not Ans(F) Then F.DialogResult = DialogResult.OK
                                     Next
                                 End Sub
            Tmr.Start()
            Act()
        End Using
        Return Txts
    End Function

    ''' <summary>Answers a file or folder dialog with Ruta.</summary>
    Public Shared Function Fic(ByVal Ruta As String) As Func(Of Form, Boolean)
        Return Function(F)
                   Dim Own As Object = F.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(F)
                   If TypeOf Own Is FileDialog Then
                       Dim Cmp = Function(N As String) GetType(FileDialog).GetField(N, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Own)
                       DirectCast(Cmp("fileNameComboBox"), ComboBox).Text = Ruta
                       DirectCast(Cmp("openSaveButton"), Button).PerformClick()
                       Return True
                   ElseIf TypeOf Own Is FolderBrowserDialog Then
                       DirectCast(Own, FolderBrowserDialog).SelectedPath = Ruta
                   Else
                       Return False
                   End If
                   F.DialogResult = DialogResult.OK
                   Return True
               End Function
    End Function

    ''' <summary>The SQL Server stand-in, started on a free port of 127.0.0.1 at first use; its login is sa with the password x.</summary>
    Public Shared Function Srv() As String
        If Sql Is Nothing Then
            Dim Lsn As New TcpListener(IPAddress.Loopback, 0)
            Lsn.Start()
            Dim Prt As Integer = CType(Lsn.LocalEndpoint, IPEndPoint).Port
            Lsn.Stop()
            SqlSrv = "127.0.0.1," & Prt
            Sql = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" x", Path.Combine(Dir, "SqlSrv.exe"), Prt, Path.Combine(Tmp, "Data"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            While Not Sql.StandardOutput.ReadLine().Contains("listening")
            End While
        End If
        Return SqlSrv
    End Function

    ''' <summary>The first column of Qry's rows, read from the stand-in.</summary>
    Public Shared Function Sel(ByVal Bd As String, ByVal Qry As String) As List(Of String)
        Dim Ret As New List(Of String)
        Using Cn As New SqlClient.SqlConnection($"Data Source={Srv()};Initial Catalog={Bd};User ID=sa;Password=x"), Cmd As New SqlClient.SqlCommand(Qry, Cn)
            Cn.Open()
            Using Rd = Cmd.ExecuteReader()
                While Rd.Read()
                    Ret.Add(Convert.ToString(Rd(0)))
                End While
            End Using
        End Using
        Return Ret
    End Function
End Class
