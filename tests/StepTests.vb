''' <summary>
''' Walks the wizard's tabs and checks what each step offers. That covers the default page name, the
''' page folders for a new page, the step labels and buttons, how the style radios swap lists and
''' keep a page per style, when themes are offered, and the new-folder dialog. Modal boxes are
''' answered through Wizard.Answer, which has to be armed before the click that opens them.
''' </summary>
Public Class StepTests
    <Fact>
    Public Sub SetForNewProject_NamesThePageIndex()
        Using w = New Wizard().Init()
            ' A new project names its page index.
            Assert.Equal("index", w.UC.TextPageName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SetForNewPage_OffersPageFoldersAndNamesThePageAfterItsCaption()
        Using w = New Wizard()
            Directory.CreateDirectory(w.ProjectFile("blog"))
            File.WriteAllText(w.ProjectFile("blog/a.pag"), "")
            Directory.CreateDirectory(w.ProjectFile("empty"))
            Directory.CreateDirectory(w.ProjectFile("images"))
            File.WriteAllText(w.ProjectFile("images/a.gif"), "")
            w.Init(newpage:=True)
            ' Folders are sorted before comparing because the wizard's order is not asserted; a
            ' folder holding a page and an empty folder are offered, but one holding only an image
            ' is not.
            Assert.Equal({".\", ".\blog", ".\empty"}, w.UC.cboFolders.Items.Cast(Of String).OrderBy(Function(s) s))
            Assert.Equal(".\", w.UC.cboFolders.Text)
            ' With no page.pag yet, the name is page.
            Assert.Equal("page", w.UC.TextPageName.Text)
            w.UC.ListViewPage.Items(1).Selected = True
            ' The list shows Contact (form), yet the name and title take Contact.
            Assert.Equal("Contact", w.UC.TextPageName.Text)
            Assert.Equal("Contact", w.UC.TextTitle.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SetForNewPage_CountsPastTakenNames()
        Using w = New Wizard()
            File.WriteAllText(w.ProjectFile("page.pag"), "")
            File.WriteAllText(w.ProjectFile("page2.pag"), "")
            w.Init(newpage:=True)
            ' page and page2 are taken, so counting goes on to page3.
            Assert.Equal("page3", w.UC.TextPageName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NextPreviousAndDoubleClick_StepThroughTheWizard()
        Using w = New Wizard().Init()
            Dim uc = w.UC
            Assert.Equal(uc.m_ResMan.GetString("RES_LABELSTEP1"), uc.LabelStep.Text)
            Assert.False(uc.ButPrevious.Enabled)
            uc.ButNext.PerformClick()
            Assert.Same(uc.TabPage, uc.TabControl.SelectedTab)
            Assert.Equal(uc.m_ResMan.GetString("RES_LABELSTEP2"), uc.LabelStep.Text)
            Assert.Equal(uc.m_ResMan.GetString("RES_LABELSTEP2b"), uc.LabelStep2.Text)
            Assert.True(uc.ButPrevious.Enabled)
            Assert.Equal({"Home", "Contact (form)"}, Wizard.Texts(uc.ListViewPage))
            ' Double-clicking a page template advances to the theme tab like Next.
            Wizard.Raise(uc.ListViewPage, "OnDoubleClick", EventArgs.Empty)
            Assert.Same(uc.TabTheme, uc.TabControl.SelectedTab)
            Assert.Equal(uc.m_ResMan.GetString("RES_LABELSTEP3"), uc.LabelStep.Text)
            uc.ButNext.PerformClick()
            Assert.Same(uc.TabColor, uc.TabControl.SelectedTab)
            Assert.Equal(uc.m_ResMan.GetString("RES_LABELSTEP4"), uc.LabelStep.Text)
            ' On the last tab Next is disabled and Finish enabled; three Previous clicks return to
            ' the first tab, where Previous is disabled.
            Assert.False(uc.ButNext.Enabled)
            Assert.True(uc.ButFinish.Enabled)
            uc.ButPrevious.PerformClick()
            uc.ButPrevious.PerformClick()
            uc.ButPrevious.PerformClick()
            Assert.Same(uc.TabStyle, uc.TabControl.SelectedTab)
            Assert.False(uc.ButPrevious.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StyleRadios_SwitchListsAndEachStyleKeepsItsPage()
        Using w = New Wizard()
            w.AddLib("v5_a.lml", "Five")
            w.Init()
            Dim uc = w.UC
            uc.ButNext.PerformClick()
            uc.ListViewPage.Items(1).Selected = True
            uc.ButPrevious.PerformClick()
            uc.RadioStyleV5.Checked = True
            Assert.True(uc.ListViewStyleV5.Visible)
            Assert.False(uc.ListViewStyleV6.Visible)
            uc.ListViewStyleV5.Items(1).Selected = True
            uc.ButNext.PerformClick()
            ' The V5 style starts on the first page while V6 keeps the second page chosen earlier,
            ' so each style remembers its own page.
            Assert.True(uc.ListViewPage.Items(0).Selected)
            uc.ButPrevious.PerformClick()
            uc.RadioStyleV6.Checked = True
            uc.ButNext.PerformClick()
            Assert.True(uc.ListViewPage.Items(1).Selected)
        End Using
    End Sub

    <Fact>
    Public Sub ThemeStep_OffersThemesOnlyForAV5StyleOnALaterPage()
        Using w = New Wizard()
            w.AddLib("v5_a.lml", "Five")
            w.Init()
            Dim uc = w.UC
            uc.RadioStyleV5.Checked = True
            uc.ListViewStyleV5.Items(1).Selected = True
            w.GoToStep(2)
            ' On the first page a V5 style offers no theme: the empty list shows and the radios
            ' are disabled.
            Assert.True(uc.ListViewThemeEmpty.Visible)
            Assert.False(uc.RadioThemeColorFix.Enabled)
            uc.ButPrevious.PerformClick()
            uc.ListViewPage.Items(1).Selected = True
            uc.ButNext.PerformClick()
            ' A later page shows the fixed-colour themes, and the abstract radio swaps in the
            ' abstract list.
            Assert.False(uc.ListViewThemeEmpty.Visible)
            Assert.True(uc.ListViewThemeColorFix.Visible)
            Assert.True(uc.RadioThemeAbstract.Enabled)
            uc.RadioThemeAbstract.Checked = True
            Assert.True(uc.ListViewThemeAbstract.Visible)
            Assert.False(uc.ListViewThemeColorFix.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub NewFolder_CreatesSelectsAndNamesAPageForIt()
        Using w = New Wizard()
            File.WriteAllText(w.ProjectFile("Home.pag"), "")
            w.Init(newpage:=True)
            ' The action types news into the dialog before OK is clicked.
            Wizard.Answer("OK", Sub(f) CType(f, FormNewPageFolder).TextBox1.Text = "news")
            w.UC.butNewFolder.PerformClick()
            Assert.True(Directory.Exists(w.ProjectFile("news")))
            Assert.Equal(".\news", w.UC.cboFolders.Text)
            ' The page is named Home, even though Home.pag exists at the project root.
            Assert.Equal("Home", w.UC.TextPageName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewFolder_RefusesAnEmptyOrExistingName()
        Using w = New Wizard(), f = New FormNewPageFolder(w.Kernel)
            Directory.CreateDirectory(w.ProjectFile("news"))
            ' Showing the dialog without ShowDialog leaves the message box as the only modal form
            ' for Answer to click.
            f.Show()
            For Each name In {"", "news"}
                f.TextBox1.Text = name
                Wizard.Answer("OK")
                f.ButOK.PerformClick()
                Assert.True(f.Visible)
                ' Both names are refused, so the dialog stays open without an OK result.
                Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Next
        End Using
    End Sub
End Class
