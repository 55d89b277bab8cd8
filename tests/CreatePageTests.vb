''' <summary>
''' Drives the whole wizard through the Wizard helper and checks what CreatePage, the palette calls
''' and the Finish button leave on disk. Each test starts from a fresh temporary project folder and
''' moves through the tabs with GoToStep or by clicking. It then reads back the written .pag lines
''' or files. The Colour step builds its preview in a separate kernel and folder, reached through
''' UcPalette1.m_kernel, so the palette tests must reach that step before CreatePage for there to be
''' preview colours to save.
''' </summary>
Public Class CreatePageTests
    <Fact>
    Public Sub ColourStep_BuildsAPreviewThatUCDisposeReleases()
        Using w = New Wizard().Init()
            w.GoToStep(3)
            Dim k = w.UC.UcPalette1.m_kernel
            Assert.True(File.Exists(k.LoadedFile))
            Assert.StartsWith(k.ScnPath, k.LoadedFile)
            ' GlobalHn has seven slots, 0 to 6, and only heading levels 1 to 3 are expected to be
            ' set for the preview.
            Assert.Equal({Nothing, "Arial,24,Bold", "Arial,18,Bold", "Arial,14,Bold", Nothing, Nothing, Nothing}, k.GlobalHn)
            ' The kernel's GetWH reports 800 by 600, so the panel is expected to be four pixels
            ' larger in each direction.
            Assert.Equal(New Size(804, 604), w.UC.PanelPreview.Size)
            ' The preview page lives under the preview kernel's own folder, so nothing is written
            ' into the project yet.
            Assert.False(File.Exists(w.ProjectFile("index.pag")))
            w.UC.ButPrevious.PerformClick()
            w.UC.ButNext.PerformClick()
            Dim k2 = w.UC.UcPalette1.m_kernel
            ' Leaving the Colour step and coming back builds a new preview kernel instead of
            ' reusing the old one.
            Assert.NotSame(k, k2)
            Assert.True(Directory.Exists(k2.ScnPath))
            w.UC.UCDispose()
            ' UCDispose removes the preview folder and unbinds the palette panel's kernel.
            Assert.False(Directory.Exists(k2.ScnPath))
            Assert.Null(w.UC.UcPalette1.m_kernel)
        End Using
    End Sub

    <Fact>
    Public Sub CreatePage_MakesTheLocalizedPageWithItsThumbnail()
        Using w = New Wizard().Init()
            Directory.CreateDirectory(w.ProjectFile("menu"))
            File.WriteAllText(w.ProjectFile("menu/top.MNU"), "{{nl|en|fr|de|es|vi}}")
            ' Index 2 is FRENCH in LM_LANG order, so the project's .MNU file is expected to keep
            ' the third alternative, fr.
            w.UC.cboLanguage.SelectedIndex = 2
            Dim page = w.UC.CreatePage()
            Assert.True(File.Exists(page))
            ' The default new-project name gives index.pag, and a thumbnail named after the page,
            ' ~tn_index.gif, is written beside it.
            Assert.EndsWith("index.pag", page)
            Dim lines = File.ReadAllLines(w.ProjectFile("index.pag"))
            Assert.Contains("Title:Bienvenue", lines)
            Assert.Contains(".\Images\TH1_IMG1.gif", lines)
            Assert.True(File.Exists(w.ProjectFile("~tn_index.gif")))
            Assert.Equal("fr", File.ReadAllText(w.ProjectFile("menu/top.MNU")))
        End Using
    End Sub

    <Fact>
    Public Sub CreatePage_NamesTheFileBeforeTheFirstDotOrIndex()
        Using w = New Wizard().Init()
            ' Only the text before the first dot is kept, so about.v2.html becomes about.pag, and
            ' an empty name falls back to index.
            w.UC.TextPageName.Text = "about.v2.html"
            Assert.EndsWith("about.pag", w.UC.CreatePage())
            w.UC.TextPageName.Text = ""
            Assert.EndsWith("index.pag", w.UC.CreatePage())
        End Using
    End Sub

    <Fact>
    Public Sub CreatePage_AnsweredNo_KeepsTheExistingPage()
        Using w = New Wizard().Init()
            File.WriteAllText(w.ProjectFile("index.pag"), "old")
            ' The answer must be armed before CreatePage, because the box raised for the existing
            ' index.pag is modal and blocks the call until No is clicked.
            Wizard.Answer("No")
            Assert.Null(w.UC.CreatePage())
            Assert.Equal("old", File.ReadAllText(w.ProjectFile("index.pag")))
        End Using
    End Sub

    <Fact>
    Public Sub CreatePage_InASubfolder_PointsThemesOneLevelUp()
        Using w = New Wizard()
            Directory.CreateDirectory(w.ProjectFile("blog"))
            w.Init(newpage:=True)
            ' With the page one folder down, theme image paths are expected to start with ..\
            ' instead of .\.
            w.UC.cboFolders.SelectedIndex = 1
            Dim page = w.UC.CreatePage()
            Assert.Contains("..\Images\TH1_IMG1.gif", File.ReadAllLines(page))
        End Using
    End Sub

    <Fact>
    Public Sub CreatePage_WithAnAbstractTheme_WritesTheMaskBlock()
        Using w = New Wizard().Init()
            w.UC.RadioThemeAbstract.Checked = True
            Dim lines = File.ReadAllLines(w.UC.CreatePage())
            Dim i = Array.IndexOf(lines, "Image {")
            ' The seven lines after Image { are a count of 2, two pairs of mask file and colour, a
            ' Value line and the closing brace.
            Assert.Equal({"2", ".\Images\TH1_IMG1a.msk", "ARGB:00FFFFFF", ".\Images\TH1_IMG1b.msk", "ARGB:80DDDDDD", "Value:127", "}"}, lines.Skip(i + 1).Take(7))
        End Using
    End Sub

    <Fact>
    Public Sub CreatePage_ForAV5Style_CopiesTheThemeFiles()
        Using w = New Wizard()
            ' Item 1 of each list is picked: the added V5 library, the second page and the Green
            ' theme, since themes are offered only after the first page.
            w.AddLib("v5_a.lml", "Five")
            w.AddFile("Theme/Green/TH2_IMG1.gif", "new")
            w.AddFile("Theme/Green/TH2_IMG2.gif", "new")
            Directory.CreateDirectory(w.ProjectFile("Images"))
            ' An image already in the project's Images folder is kept, a missing one is copied
            ' from the theme folder, and the TH1 image at the project root is expected to be gone.
            File.WriteAllText(w.ProjectFile("Images/TH2_IMG1.gif"), "old")
            File.WriteAllText(w.ProjectFile("TH1_IMG1.gif"), "")
            w.Init()
            w.UC.RadioStyleV5.Checked = True
            w.UC.ListViewStyleV5.Items(1).Selected = True
            w.GoToStep(1)
            w.UC.ListViewPage.Items(1).Selected = True
            w.GoToStep(2)
            w.UC.ListViewThemeColorFix.Items(1).Selected = True
            Dim page = w.UC.CreatePage()
            Assert.Contains(".\Images\TH2_IMG1.gif", File.ReadAllLines(page))
            Assert.Equal("old", File.ReadAllText(w.ProjectFile("Images/TH2_IMG1.gif")))
            Assert.Equal("new", File.ReadAllText(w.ProjectFile("Images/TH2_IMG2.gif")))
            Assert.False(File.Exists(w.ProjectFile("TH1_IMG1.gif")))
        End Using
    End Sub

    <Fact>
    Public Sub Palette_IsSavedNamedInThePageAndCopiedIntoTheProject()
        Using w = New Wizard().Init()
            w.GoToStep(3)
            Dim page = w.UC.CreatePage()
            w.UC.UcPalette1.txtPaletteName.Text = "blue.LMPAL"
            w.UC.SavePalette()
            w.UC.SavePaletteToPage(page)
            w.UC.CopyPalettes()
            ' The palette holds the preview page's ARGB lines, written into the preview folder by
            ' SavePalette and brought into the project by CopyPalettes.
            Assert.Equal({"ARGB:FF336699"}, File.ReadAllLines(w.ProjectFile("blue.LMPAL")))
            Dim lines = File.ReadAllLines(page)
            ' The line after MASKCOLOR { names the palette relative to the page.
            Assert.Equal(".\blue.LMPAL", lines(Array.IndexOf(lines, "MASKCOLOR {") + 1))
        End Using
    End Sub

    <Fact>
    Public Sub SavePaletteToPage_NamesThePaletteWithoutItsFolder()
        Using w = New Wizard().Init()
            w.GoToStep(3)
            Dim page = w.UC.CreatePage()
            w.UC.UcPalette1.txtPaletteName.Text = "pal\blue.LMPAL"
            w.UC.SavePaletteToPage(page)
            Dim lines = File.ReadAllLines(page)
            ' Skipping to MASKCOLOR { leaves exactly three lines, so the block ends the file and
            ' the palette's folder is dropped from its name.
            Assert.Equal({"MASKCOLOR {", ".\blue.LMPAL", "}"}, lines.Skip(Array.IndexOf(lines, "MASKCOLOR {")))
        End Using
    End Sub

    <Fact>
    Public Sub CopyPalettes_SkipsIdenticalAndCopiesChangedOrNewPalettes()
        Using w = New Wizard().Init()
            w.GoToStep(3)
            Dim preview = w.UC.UcPalette1.m_kernel.ScnPath
            For Each name In {"same", "changed", "new"}
                ' Each palette first exists in the preview folder with the same content; the
                ' project gets an identical same, a different changed, and no new.
                File.WriteAllText(preview + name + ".LMPAL", "ARGB:FF000000" + vbCrLf)
                If name <> "new" Then File.WriteAllText(w.ProjectFile(name + ".LMPAL"), If(name = "same", "ARGB:FF000000" + vbCrLf, "ARGB:FFFFFFFF" + vbCrLf))
            Next
            Dim old As New DateTime(2001, 1, 1)
            ' Backdating same lets the test tell whether CopyPalettes rewrote it, because
            ' identical content must leave its timestamp untouched.
            File.SetLastWriteTime(w.ProjectFile("same.LMPAL"), old)
            w.UC.CopyPalettes()
            Assert.Equal(old, File.GetLastWriteTime(w.ProjectFile("same.LMPAL")))
            Assert.Equal("ARGB:FF000000" + vbCrLf, File.ReadAllText(w.ProjectFile("changed.LMPAL")))
            Assert.True(File.Exists(w.ProjectFile("new.LMPAL")))
        End Using
    End Sub

    <Fact>
    Public Sub FinishButton_RaisesItsEventsAndTheHostCreatesThePage()
        Using w = New Wizard().Init()
            Dim enabled = 0, page As String = Nothing
            AddHandler w.UC.ButFinishEnabledChanged, Sub() enabled += 1
            AddHandler w.UC.FinishClick, Sub(s, e) page = w.UC.CreatePage()
            w.GoToStep(3)
            ' Reaching the Colour step enables Finish, which is expected to raise
            ' ButFinishEnabledChanged exactly once.
            Assert.Equal(1, enabled)
            ' The page is created by this handler's own CreatePage call, as in the example host.
            w.UC.ButFinish.PerformClick()
            Assert.True(File.Exists(page))
        End Using
    End Sub
End Class
