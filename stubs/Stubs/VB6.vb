' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is not
' to be had here: only the twips/pixels members that frmCfgSrv calls, with the screen's resolution.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Private Function Dpi(ByVal Hrz As Boolean) As Single
            Using G As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return If(Hrz, G.DpiX, G.DpiY)
            End Using
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Single
            Return CSng(X * Dpi(True) / 1440)
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Single
            Return CSng(Y * Dpi(False) / 1440)
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Single
            Return CSng(X * 1440 / Dpi(True))
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Single
            Return CSng(Y * 1440 / Dpi(False))
        End Function
    End Module
End Namespace
