' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is not
' to be had here: only the twips/pixels members that frmCfgSrv calls, with the screen's resolution.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        ''' <summary>The screen's resolution, read once.</summary>
        Private ReadOnly Dpis As System.Drawing.SizeF = Dpi_Obt()

        Private Function Dpi_Obt() As System.Drawing.SizeF
            Using G As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return New System.Drawing.SizeF(G.DpiX, G.DpiY)
            End Using
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Single
            Return CSng(X * Dpis.Width / 1440)
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Single
            Return CSng(Y * Dpis.Height / 1440)
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Single
            Return CSng(X * 1440 / Dpis.Width)
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Single
            Return CSng(Y * 1440 / Dpis.Height)
        End Function
    End Module
End Namespace
