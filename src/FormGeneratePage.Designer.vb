<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGeneratePage
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelGenerating = New System.Windows.Forms.Label
        Me.SuspendLayout()
        'LabelGenerating
        Me.LabelGenerating.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGenerating.Name = "LabelGenerating"
        Me.LabelGenerating.Text = "Generating the page..."
        Me.LabelGenerating.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'FormGeneratePage
        Me.ClientSize = New System.Drawing.Size(260, 60)
        Me.Controls.Add(Me.LabelGenerating)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormGeneratePage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents LabelGenerating As System.Windows.Forms.Label

End Class
