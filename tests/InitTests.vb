''' <summary>
''' Checks what UCCreatePage.Init reads and selects: the style libraries in the executable's Lib
''' folder sorted into three lists, the theme lists, the languages and the extension. It also checks
''' the stored choices, read through the kernel's GetApplicationData, which here come from
''' environment variables. Tests that change Lib or the environment restore them in Finally, because
''' every test shares one executable folder and runs one after another.
''' </summary>
Public Class InitTests
    <Fact>
    Public Sub Init_FillsTheListsAndSelectsTheDefaultStyle()
        Using w = New Wizard().Init()
            For Each lv In {w.UC.ListViewStyleV6, w.UC.ListViewStyleV5, w.UC.ListViewStyleVx}
                ' Lib\default.lml alone puts one Default item, selected, in every style list.
                Assert.Equal({"Default"}, Wizard.Texts(lv))
                Assert.True(lv.Items(0).Selected)
            Next
            Assert.Equal("Default", w.UC.GetCurrentStyle().Description)
            Assert.Equal({"Blue", "Green"}, w.UC.ListViewThemeColorFix.Items.Cast(Of ListViewItem).Select(Function(i) CType(i.Tag, UCCreatePage.LibTheme).Theme))
            Assert.Equal({"Abstract1", "Abstract2"}, w.UC.ListViewThemeAbstract.Items.Cast(Of ListViewItem).Select(Function(i) CType(i.Tag, UCCreatePage.LibTheme).Theme))
            Assert.Single(w.UC.ListViewThemeEmpty.Items)
            ' The languages follow LM_LANG order, and English is preselected.
            Assert.Equal({"Dutch", "English", "French", "German", "Spanish", "Vietnamese"}, w.UC.cboLanguage.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal("English", w.UC.cboLanguage.Text)
            Assert.Equal(".html", w.UC.cboExtention.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Init_SelectsVietnameseWhenTheLocalizedLabelSaysSo()
        Using w = New Wizard()
            w.UC.LabelIndexLangage.Text = "Vietnamese"
            Dim box = Wizard.Answer("OK")
            w.Init()
            ' Stopping the timer keeps an unused answer from clicking a box opened later by
            ' another test.
            box.Stop()
            ' Index 5 is VIETNAMESE in LM_LANG.
            Assert.Equal(5, w.UC.cboLanguage.SelectedIndex)
            Assert.Equal(".html", w.UC.cboExtention.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Init_WithoutLibFolder_ShowsTheErrorAndHidesTheWizard()
        Directory.Move(Wizard.AppPath + "Lib", Wizard.AppPath + "Lib.off")
        Try
            Using w = New Wizard()
                Wizard.Answer("OK")
                ' With no Lib folder, the error box is answered OK and the step panel and tabs
                ' stay hidden.
                w.UC.Init(w.Kernel)
                Assert.False(w.UC.PanelButtonPreviousNext.Visible)
                Assert.False(w.UC.TabControl.Visible)
            End Using
        Finally
            Directory.Move(Wizard.AppPath + "Lib.off", Wizard.AppPath + "Lib")
        End Try
    End Sub

    <Fact>
    Public Sub Init_SortsLibrariesIntoFamiliesAndSkipsOtherFiles()
        Using w = New Wizard()
            w.AddLib("wc6_st_a.lml", "Six")
            w.AddLib("v5_a.lml", "Five")
            w.AddLib("modele_a.lml", "Four")
            w.AddLib("other_a.lml", "Three")
            Dim lml = File.ReadAllText(Wizard.AppPath + "Lib/default.lml")
            w.AddFile("Lib/badheader.lml", lml.Replace("Description {", "Header {"))
            w.AddFile("Lib/badtype.lml", lml.Replace("Projects,Pages", "Pages"))
            w.Init()
            ' The file name's prefix picks the list: wc6_st_ goes to V6 with the bare description,
            ' v5_ goes to V5 wrapped in V5 : and + Theme, modele_ goes to V4, and any other goes
            ' to V3. A library with no Description block, or not marked for projects, is left out.
            Assert.Equal({"Default", "Six"}, Wizard.Texts(w.UC.ListViewStyleV6))
            Assert.Equal({"Default", "V5 : Five + Theme"}, Wizard.Texts(w.UC.ListViewStyleV5))
            Assert.Equal({"Default", "V4 : Four", "V3 : Three"}, Wizard.Texts(w.UC.ListViewStyleVx))
        End Using
    End Sub

    <Theory>
    <InlineData("Green", False, 1)>
    <InlineData("Abstract2", True, 1)>
    <InlineData("Unknown", False, 0)>
    Public Sub Init_SelectsTheStoredLibraryAndTheme(ByVal theme As String, ByVal abstract As Boolean, ByVal index As Integer)
        Environment.SetEnvironmentVariable("LMLFilename", "v5_a.lml")
        Environment.SetEnvironmentVariable("LWCTheme", theme)
        Try
            Using w = New Wizard()
                w.AddLib("v5_a.lml", "Five")
                w.Init()
                Assert.True(w.UC.ListViewStyleV5.Items(1).Selected)
                Assert.False(w.UC.ListViewStyleV5.Items(0).Selected)
                Assert.Equal(abstract, w.UC.RadioThemeAbstract.Checked)
                Dim lv = If(abstract, w.UC.ListViewThemeAbstract, w.UC.ListViewThemeColorFix)
                ' Green is the second fixed-colour theme and Abstract2 the second abstract one; an
                ' unknown theme leaves the first fixed-colour theme selected.
                Assert.True(lv.Items(index).Selected)
            End Using
        Finally
            Environment.SetEnvironmentVariable("LMLFilename", Nothing)
            Environment.SetEnvironmentVariable("LWCTheme", Nothing)
        End Try
    End Sub
End Class
