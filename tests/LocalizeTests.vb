''' <summary>
''' Checks ClassLocalizeProject on a temporary tree: a branch run touches only files matching the
''' pattern, in every subfolder, while a file run rewrites just that file.
''' </summary>
Public Class LocalizeTests
    <Fact>
    Public Sub LocalizeFileAndBranch_KeepTheChosenLanguage()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        Try
            ' {{x}} has one alternative instead of six, so the pattern leaves it as it is.
            Dim text = "a {{nl|en|fr|de|es|vi}} b {{x}}"
            For Each name In {"top.MNU", "sub/sub.MNU", "page.pag"}
                File.WriteAllText(Path.Combine(folder, name), text)
            Next
            Dim localizer As New ClassLocalizeProject
            ' GERMAN is 3, so each match becomes group $4, de, while page.pag does not match *.MNU
            ' and keeps its text.
            localizer.LocalizeBranch(folder, "*.MNU", ClassLocalizeProject.LM_LANG.GERMAN)
            Assert.Equal("a de b {{x}}", File.ReadAllText(Path.Combine(folder, "top.MNU")))
            Assert.Equal("a de b {{x}}", File.ReadAllText(Path.Combine(folder, "sub/sub.MNU")))
            Assert.Equal(text, File.ReadAllText(Path.Combine(folder, "page.pag")))
            localizer.LocalizeFile(Path.Combine(folder, "page.pag"), ClassLocalizeProject.LM_LANG.VIETNAMESE)
            Assert.Equal("a vi b {{x}}", File.ReadAllText(Path.Combine(folder, "page.pag")))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
