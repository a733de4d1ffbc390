' Appends one line per call to a per-day log file in the application folder, optionally with a
' leading timestamp.
Imports System.IO
Module GE_Log
    Public Sub Log_Anx(Msg As String, Optional ByRef Pfj As String = "", Optional ByRef InclStm As Boolean = True)
        ' Prefix "Err" yields a file named ErryyyyMMdd.log, so each prefix gets its own daily
        ' file.
        Dim FIF As String = Path.Combine(My.Application.Info.DirectoryPath, Pfj & String.Format("{0:yyyyMMdd}.log", Now()))
        Dim FIfo As New StreamWriter(FIF, True)
        If InclStm Then
            FIfo.WriteLine(String.Format("{0:dd/MM/yyyy HH:mm:ss}: {1}", Now, Msg))
        Else
            FIfo.WriteLine(Msg)
        End If
        ' Close the stream and the file.
        FIfo.Close()
    End Sub
End Module
