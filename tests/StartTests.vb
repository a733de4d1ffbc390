Imports System.IO
Imports Xunit

''' <summary>The program started as a user starts it, with the argument VrsSis=1.8.</summary>
<Collection("Ui")>
Public Class StartTests
    Private ReadOnly Fx As Fx

    Public Sub New(ByVal Fx As Fx)
        Me.Fx = Fx
    End Sub

    <Fact>
    Public Sub VrsSis_RegistraYCopiaElCliente()
        Fx.Ui(Sub() Fx.Reg_Ini().Close())
        Dim Cln As String = Path.Combine(Fx.Dir, "Client", "program files", "Evrelix", "Lattice Pro Client")
        Dim Fix As String = Path.Combine(Fx.Dir, "Client", "Fix")
        ' Mono's on-disk file for the program's key, under the registry path the fixture set, with
        ' the key names lowercased.
        Dim Vlrs As String = Path.Combine(Fx.Tmp, "registry", "LocalMachine", "software", "evrelix", "lattice pro", "values.xml")
        Dim Fics As String() = {"Cliente.Exe", "GEAAD_Adm.dll", "GEUC_Ctl.ocx"}
        If Directory.Exists(Cln) Then Directory.Delete(Cln, True)
        Directory.CreateDirectory(Cln)
        ' A file outside the expected list; the check on Fix shows that it is not copied.
        File.WriteAllText(Path.Combine(Cln, "Otro.txt"), "")
        ' Each round writes v1, v2 or v3 into the client files, so each copy can be told apart
        ' from the one before.
        For Ini As Integer = 1 To 3
            For Each Fic As String In Fics
                File.WriteAllText(Path.Combine(Cln, Fic), "v" & Ini)
            Next
            Using P As Process = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(Fx.Dir, "CfgSrv.exe")}"" VrsSis=1.8") With {.UseShellExecute = False})
                Dim Lmt As Date = Now.AddSeconds(60)
                ' Waits up to 60 seconds for the key to list LSTCOMP and for Fix to hold this
                ' round's Cliente.Exe; the process is then killed either way.
                While Now < Lmt AndAlso Not (File.Exists(Vlrs) AndAlso File.ReadAllText(Vlrs).Contains("LSTCOMP") AndAlso
                                              File.Exists(Path.Combine(Fix, "Cliente.Exe")) AndAlso File.ReadAllText(Path.Combine(Fix, "Cliente.Exe")) = "v" & Ini)
                    Threading.Thread.Sleep(200)
                End While
                P.Kill()
            End Using
            Assert.Contains(">1.8<", File.ReadAllText(Vlrs))
            Assert.Equal(Fics, Directory.GetFiles(Fix).Select(Function(N) Path.GetFileName(N)).OrderBy(Function(N) N, StringComparer.Ordinal))
            For Each Fic As String In Fics
                Assert.Equal("v" & Ini, File.ReadAllText(Path.Combine(Fix, Fic)))
                ' Fix & "Old" is the sibling folder FixOld; in round 3 it must hold v2, the files
                ' that were replaced.
                If Ini > 1 Then Assert.Equal("v" & (Ini - 1), File.ReadAllText(Path.Combine(Fix & "Old", Fic)))
            Next
        Next
    End Sub
End Class
