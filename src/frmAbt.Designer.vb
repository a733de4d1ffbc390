<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbt
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public WithEvents lblTit As System.Windows.Forms.Label
    Public WithEvents lblVrs As System.Windows.Forms.Label
    Public WithEvents cmdAcp As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTit = New System.Windows.Forms.Label()
        Me.lblVrs = New System.Windows.Forms.Label()
        Me.cmdAcp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTit
        '
        Me.lblTit.Location = New System.Drawing.Point(12, 12)
        Me.lblTit.Name = "lblTit"
        Me.lblTit.Size = New System.Drawing.Size(260, 20)
        Me.lblTit.TabIndex = 0
        '
        'lblVrs
        '
        Me.lblVrs.Location = New System.Drawing.Point(12, 40)
        Me.lblVrs.Name = "lblVrs"
        Me.lblVrs.Size = New System.Drawing.Size(260, 20)
        Me.lblVrs.TabIndex = 1
        '
        'cmdAcp
        '
        Me.cmdAcp.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdAcp.Location = New System.Drawing.Point(197, 72)
        Me.cmdAcp.Name = "cmdAcp"
        Me.cmdAcp.Size = New System.Drawing.Size(75, 25)
        Me.cmdAcp.TabIndex = 2
        Me.cmdAcp.Text = "&Aceptar"
        '
        'frmAbt
        '
        Me.AcceptButton = Me.cmdAcp
        Me.ClientSize = New System.Drawing.Size(284, 109)
        Me.Controls.Add(Me.lblTit)
        Me.Controls.Add(Me.lblVrs)
        Me.Controls.Add(Me.cmdAcp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub
End Class
