''' <summary>
''' Asks for the name of a new page folder in the project. OK is refused for an empty name or a
''' folder that already exists in the project.
''' </summary>
Public Class FormNewPageFolder
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByVal kern As LMHypKernelWrp9.CLMKernel)
        InitializeComponent()
        m_kernel = kern
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        Dim foldername As String = TextBox1.Text.Trim
        If foldername = "" Then
            MsgBox("Enter a folder name.", MsgBoxStyle.Exclamation)
        ElseIf Directory.Exists(m_kernel.ScnPath + foldername) Then
            MsgBox("This folder already exists.", MsgBoxStyle.Exclamation)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
