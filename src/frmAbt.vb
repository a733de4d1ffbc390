''' <summary>
''' About box whose load handler sets the window caption, title label and version label from the
''' application's assembly information, and whose accept button closes it.
''' </summary>
Public Class frmAbt
    Private Sub FrmAbt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = "Acerca de " & My.Application.Info.Title
        lblTit.Text = My.Application.Info.Title
        lblVrs.Text = String.Format("Versión {0}", My.Application.Info.Version.ToString)
    End Sub

    Private Sub CmdAcp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcp.Click
        Me.Close()
    End Sub
End Class
