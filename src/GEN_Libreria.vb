Namespace Global.GEN_Libreria
    Public Module GEN_Pth
        ''' <summary>
        ''' The folder path with its trailing separator.
        ''' </summary>
        Public Function Pth_Cmpl(ByVal Pth As String) As String
            If Pth.EndsWith("\") OrElse Pth.EndsWith(IO.Path.DirectorySeparatorChar) Then Return Pth
            Return Pth & IO.Path.DirectorySeparatorChar
        End Function
    End Module
End Namespace
