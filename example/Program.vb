' The host's part: a form holding the wizard with the stand-in page engine on a project folder.
' Usage: Example.exe <project folder> [page]
Module Program
    Sub Main(ByVal args() As String)
        Dim kernel As New LMHypKernelWrp9.CLMKernel
        kernel.ScnPath = Path.GetFullPath(args(0)).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        Directory.CreateDirectory(kernel.ScnPath)

        Dim form As New Form With {.Text = "Create a page", .Width = 900, .Height = 700}
        Dim wizard As New RalreRel.UCCreatePage With {.Dock = DockStyle.Fill}
        form.Controls.Add(wizard)
        ' The wizard steps through its tabs from the start, so its window must exist by then.
        form.Show()
        wizard.Init(kernel)
        If args.Length > 1 AndAlso args(1) = "page" Then
            wizard.SetForNewPage()
        Else
            wizard.SetForNewProject()
        End If

        AddHandler wizard.FinishClick,
            Sub()
                Dim page As String = wizard.CreatePage()
                If page IsNot Nothing Then
                    wizard.SavePalette()
                    wizard.SavePaletteToPage(page)
                    wizard.CopyPalettes()
                    Console.WriteLine(page)
                End If
                wizard.UCDispose()
                form.Close()
            End Sub
        Application.Run(form)
    End Sub
End Module
