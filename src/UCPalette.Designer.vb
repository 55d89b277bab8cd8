<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCPalette
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelPaletteName = New System.Windows.Forms.Label
        Me.txtPaletteName = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        'LabelPaletteName
        Me.LabelPaletteName.AutoSize = True
        Me.LabelPaletteName.Location = New System.Drawing.Point(3, 6)
        Me.LabelPaletteName.Name = "LabelPaletteName"
        Me.LabelPaletteName.Text = "Palette name"
        'txtPaletteName
        Me.txtPaletteName.Location = New System.Drawing.Point(3, 24)
        Me.txtPaletteName.Name = "txtPaletteName"
        Me.txtPaletteName.Size = New System.Drawing.Size(190, 20)
        Me.txtPaletteName.Text = "default.LMPAL"
        'UCPalette
        Me.Controls.Add(Me.txtPaletteName)
        Me.Controls.Add(Me.LabelPaletteName)
        Me.Name = "UCPalette"
        Me.Size = New System.Drawing.Size(200, 300)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents LabelPaletteName As System.Windows.Forms.Label
    Public WithEvents txtPaletteName As System.Windows.Forms.TextBox

End Class
