' Runs a four-step wizard (style, page, theme, colour) that builds a new page file from a library
' template and adds it to the project folder held by the main kernel. Init must be called first.
' It loads the style and theme catalogues from the .lml files in the application's Lib folder,
' fills the thumbnail list views and preselects items from the kernel's application data.
' SetForNewProject or SetForNewPage then sets the mode flag that page naming, folder choice and
' button states depend on. Changing tabs drives the labels, buttons and visible lists, and
' entering the colour tab calls CreatePreview, which runs CreatePage against a temporary folder
' and loads the result into a second kernel shown in PanelPreview. The public CreatePage,
' SavePalette, SavePaletteToPage, CopyPalettes and UCDispose work on the state left by that flow,
' and UCDispose releases the preview kernel and its temporary folder.
Imports System.IO
Imports LMHypKernelWrp9
Imports LMUtilCom9
Imports System.Resources


Public Class UCCreatePage
    ''' <summary>
    ''' Executable folder with a trailing backslash, set in Init; every library path is built from
    ''' it, and relative paths read from .lml files are passed to lmutil.FileToAbsolutePath with it
    ''' as the base.
    ''' </summary>
    Private m_apppath As String
    Private lmutil As New LMUtilCom9.CLMUtil

    ''' <summary>
    ''' Holds one LibStyle per project library file that reached its Projects block, in a 1-based
    ''' Collection; LoadProjectFiles loads default.lml first so that it is item 1 when it parses,
    ''' and FillListViewStyle and FillListViewTheme both read ListObjects(1).
    ''' </summary>
    Public catStyles As Categorie
    Public catThemesColorFix As Categorie
    Public catThemesAbstract As Categorie
    ''' <summary>
    ''' True after SetForNewProject, False after SetForNewPage; it decides whether CreatePage may
    ''' fall back to "index", whether CreatePreview copies project palettes, and whether every
    ''' wizard button stays enabled.
    ''' </summary>
    Private bNewProject As Boolean
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Second kernel that draws the preview; it is non-Nothing only between CreatePreview and
    ''' DestroyPreview, and SavePalette, CopyPalettes and SavePaletteToPage do nothing while it is
    ''' Nothing.
    ''' </summary>
    Private m_kernelPreview As CLMKernel
    ''' <summary>
    ''' Temporary folder of the current preview, ending in a backslash; DestroyPreview resets it to
    ''' empty.
    ''' </summary>
    Private m_pathpreview As String = ""
    ''' <summary>
    ''' Base name (the text before the first dot) of the library file stored under "LMLFilename" in
    ''' the kernel's application data; Init uses it to preselect the matching style.
    ''' </summary>
    Private m_fromlib As String
    ''' <summary>
    ''' Set only while FillListViewPage rebuilds ListViewPage; during that time DrawItem paints
    ''' nothing and GeneratePageName keeps a non-empty page name.
    ''' </summary>
    Private m_DontDrawListView As Boolean = False
    Private m_localizer As New ClassLocalizeProject

    ''' <summary>
    ''' Public so that the nested LangItem can reach the localized strings through its owning
    ''' control.
    ''' </summary>
    Public m_ResMan As New ResourceManager("RalreRel.strings", Me.GetType.Assembly)
    Dim m_skipRegen As Boolean = False

    Public Event FinishClick(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised whenever ButFinish.Enabled changes, so a host can mirror the state of the Finish
    ''' button.
    ''' </summary>
    Public Event ButFinishEnabledChanged()
    Private paletteStyles As Collection

    ''' <summary>
    ''' Win32 message numbers; LMPanel.WndProc acts on four of them and passes every other message
    ''' to the base panel.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_MOUSEACTIVATE As Integer = &H21
    Private Const WM_SETFOCUS As Integer = &H7
    Private Const WM_QUERYUISTATE As Integer = &H129
    Private Const WM_GETDLGCODE As Integer = &H87

    ''' <summary>
    ''' Panel that hosts the preview kernel's drawing; CreatePreview sets m_kernel so that focus can
    ''' be handed on to the kernel.
    ''' </summary>
    Public Class LMPanel
        Inherits Panel
        Public m_kernel As CLMKernel

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

            Select Case m.Msg
                ' Answers the UI-state query with zero itself instead of letting the base class
                ' reply, so no UI-state flags are reported.
                Case WM_QUERYUISTATE
                    m.Result = IntPtr.Zero
                Case WM_MOUSEACTIVATE
                    ' Focuses the grandparent before the default activation handling; this needs
                    ' the panel to be nested at least two levels deep, otherwise Parent is Nothing
                    ' and the call throws.
                    Me.Parent.Parent.Focus()
                    MyBase.WndProc(m)
                Case WM_SETFOCUS
                    ' Passes focus on to the hosted kernel when one is attached, then lets the
                    ' panel handle the message as usual.
                    If m_kernel IsNot Nothing Then
                        m_kernel.SetFocus()
                    End If
                    MyBase.WndProc(m)
                Case WM_GETDLGCODE
                    ' 4 is DLGC_WANTALLKEYS, so keys that would normally move focus between dialog
                    ' controls, such as Tab and the arrow keys, are delivered to the panel.
                    m.Result = New System.IntPtr(4)
                Case Else
                    MyBase.WndProc(m)
            End Select
        End Sub

    End Class

    ''' <summary>
    ''' One project library: Filename is the template path, Thumbnail its image, LibFilename the
    ''' .lml it came from, and ListPages the LibPage entries in file order. IndexPageSelect is the
    ''' 0-based page last chosen for this style and is kept while the user switches tabs.
    ''' </summary>
    Public Class LibStyle
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
        Public LibFilename As String
        Public read_only As Boolean
        Public removable As Boolean
        Public IndexPageSelect As Integer
        Public ListPages As New Collection
    End Class
    Public Class LibPage
        Public Description As String
        Public Thumbnail As String
        Public Filename As String
    End Class
    ''' <summary>
    ''' One theme: Theme is the third line of its entry with the first six characters and the last
    ''' character removed, and Path is that same line made absolute.
    ''' </summary>
    Public Class LibTheme
        Public Description As String
        Public Path As String
        Public Theme As String
        Public Thumbnail As String
    End Class
    ''' <summary>
    ''' Named group of catalogue entries; ListObjects is a 1-based Collection, which is why every
    ''' loop here reads item i + 1.
    ''' </summary>
    Public Class Categorie
        Public name As String
        Public Filename As String
        Public ListObjects As New Collection
    End Class

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Linear search of the list items' LibTheme tags for an exact Theme match; it returns the
    ''' 0-based item index, or -1 when nothing matches. It needs every item's Tag to be a LibTheme,
    ''' as FillListViewTheme sets.
    ''' </summary>
    Function GetThemeColorFixIndex(ByVal theme As String) As Integer
        For i As Integer = 0 To ListViewThemeColorFix.Items.Count - 1
            Dim lt As LibTheme = ListViewThemeColorFix.Items(i).Tag
            If theme = lt.Theme Then
                Return i
            End If
        Next
        Return -1
    End Function
    Function GetThemeAbstractIndex(ByVal theme As String) As Integer
        For i As Integer = 0 To ListViewThemeAbstract.Items.Count - 1
            Dim lt As LibTheme = ListViewThemeAbstract.Items(i).Tag
            If theme = lt.Theme Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Language combo entry that keeps the English key in m_lang, which Init and CreatePage test,
    ''' while ToString shows the localized name; a key outside the six cases gives Nothing as its
    ''' text.
    ''' </summary>
    Public Class LangItem
        Public m_lang As String
        Private m_ctrl As UCCreatePage

        Public Sub New(ByVal ctrl As UCCreatePage, ByVal lang As String)
            m_lang = lang
            m_ctrl = ctrl
        End Sub
        Public Overrides Function ToString() As String
            Select Case m_lang
                Case "Dutch"
                    Return m_ctrl.m_ResMan.GetString("RES_DUTCH")
                Case "English"
                    Return m_ctrl.m_ResMan.GetString("RES_ENGLISH")
                Case "French"
                    Return m_ctrl.m_ResMan.GetString("RES_FRENCH")
                Case "German"
                    Return m_ctrl.m_ResMan.GetString("RES_GERMAN")
                Case "Spanish"
                    Return m_ctrl.m_ResMan.GetString("RES_SPANISH")
                Case "Vietnamese"
                    Return m_ctrl.m_ResMan.GetString("RES_VIETNAMESE")
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Stores the kernel and the application path, fills the language combo, loads every catalogue,
    ''' fills the lists and preselects style, theme and language. Any exception hides the tab
    ''' control and the button panel and shows the message. The step-1 button states and labels are
    ''' set in every case.
    ''' </summary>
    Public Sub Init(ByVal kern As CLMKernel)
        Dim fi As FileInfo

        m_kernel = kern
        'application path
        fi = New FileInfo(Application.ExecutablePath)
        m_apppath = fi.Directory.FullName + "\"


        ' This order fixes the indexes 0 to 5 that the language selection further down relies on.
        cboLanguage.Items.Add(New LangItem(Me, "Dutch"))
        cboLanguage.Items.Add(New LangItem(Me, "English"))
        cboLanguage.Items.Add(New LangItem(Me, "French"))
        cboLanguage.Items.Add(New LangItem(Me, "German"))
        cboLanguage.Items.Add(New LangItem(Me, "Spanish"))
        cboLanguage.Items.Add(New LangItem(Me, "Vietnamese"))
        ' The value comes back through the ByRef argument; InStr is 1-based, so the first pos - 1
        ' characters are kept, for example "abc.lml" gives "abc".
        m_kernel.GetApplicationData("LMLFilename", m_fromlib)
        Dim pos = InStr(m_fromlib, ".")
        If pos > 0 Then
            m_fromlib = Mid(m_fromlib, 1, pos - 1)
            m_fromlib = m_fromlib.Trim()
        End If
        Try
            ' Catalogues are loaded before the lists are filled, because the fill methods read
            ' ListObjects(1) of catStyles and of both theme categories.
            LoadProjectFiles()
            LoadThemeFileColorFix()
            LoadThemeFileAbstract()
            FillListViewStyle()
            FillListViewTheme()

            Dim i As Integer

            ' The first item whose library base name equals m_fromlib is selected; when none
            ' matches, nothing is selected and GetCurrentStyle later falls back to item 0. When
            ' m_fromlib is empty, item 0 is selected, which throws into the Catch if the list is
            ' empty.
            If m_fromlib <> "" Then
                For i = 0 To ListViewStyleV6.Items.Count - 1
                    Dim l As LibStyle
                    l = ListViewStyleV6.Items.Item(i).Tag
                    Dim st As String
                    fi = New FileInfo(l.LibFilename)
                    pos = InStr(fi.Name, ".")
                    If pos > 0 Then
                        st = Mid(fi.Name, 1, pos - 1)
                        st = st.Trim()
                    End If
                    If m_fromlib = st Then
                        ListViewStyleV6.Items(i).Selected = True
                        Exit For
                    End If
                Next
            Else
                ListViewStyleV6.Items(0).Selected = True
            End If

            If m_fromlib <> "" Then
                For i = 0 To ListViewStyleV5.Items.Count - 1
                    Dim l As LibStyle
                    l = ListViewStyleV5.Items.Item(i).Tag
                    Dim st As String
                    fi = New FileInfo(l.LibFilename)
                    pos = InStr(fi.Name, ".")
                    If pos > 0 Then
                        st = Mid(fi.Name, 1, pos - 1)
                        st = st.Trim()
                    End If
                    If m_fromlib = st Then
                        ListViewStyleV5.Items(i).Selected = True
                        Exit For
                    End If
                Next
            Else
                ListViewStyleV5.Items(0).Selected = True
            End If

            If m_fromlib <> "" Then
                For i = 0 To ListViewStyleVx.Items.Count - 1
                    Dim l As LibStyle
                    l = ListViewStyleVx.Items.Item(i).Tag
                    Dim st As String
                    fi = New FileInfo(l.LibFilename)
                    pos = InStr(fi.Name, ".")
                    If pos > 0 Then
                        st = Mid(fi.Name, 1, pos - 1)
                        st = st.Trim()
                    End If
                    If m_fromlib = st Then
                        ListViewStyleVx.Items(i).Selected = True
                        Exit For
                    End If
                Next
            Else
                ListViewStyleVx.Items(0).Selected = True
            End If


            ' All three style lists fill the same area; which one shows is decided only by
            ' Visible, set by the style radio buttons and the tab handler.
            ListViewStyleV6.Dock = DockStyle.Fill
            ListViewStyleV5.Dock = DockStyle.Fill
            ListViewStyleVx.Dock = DockStyle.Fill

            Dim indextheme As Integer = 0
            Dim indexthemeAbstract As Integer = 0
            Dim str As String
            ' A stored theme name containing "Abstract" is looked up in the abstract list and
            ' switches the radio to abstract; any other name is looked up in the colour-fixed
            ' list. An unknown name falls back to index 0.
            m_kernel.GetApplicationData("LWCTheme", str)
            If str <> "" Then
                If InStr(str, "Abstract") > 0 Then
                    indexthemeAbstract = GetThemeAbstractIndex(str)
                    If indexthemeAbstract < 0 Then
                        indexthemeAbstract = 0
                    End If
                    indextheme = 0
                    RadioThemeAbstract.Checked = True
                Else
                    indextheme = GetThemeColorFixIndex(str)
                    If indextheme < 0 Then
                        indextheme = 0
                    End If
                    indexthemeAbstract = 0
                End If
            Else
                indextheme = 0
                indexthemeAbstract = 0
            End If

            ' Both theme lists always get a selection, whichever of them is shown.
            ListViewThemeColorFix.Items.Item(indextheme).Selected = True
            ListViewThemeAbstract.Items.Item(indexthemeAbstract).Selected = True
            ListViewThemeEmpty.Items(0).Selected = True
            ListViewThemeColorFix.Dock = DockStyle.Fill
            ListViewThemeAbstract.Dock = DockStyle.Fill
            ListViewThemeEmpty.Dock = DockStyle.Fill
            ' The label text is matched against the English keys to pick the combo index; any
            ' other text leaves no language selected.
            Select Case LabelIndexLangage.Text
                Case "Dutch"
                    cboLanguage.SelectedIndex = 0
                Case "English"
                    cboLanguage.SelectedIndex = 1
                Case "French"
                    cboLanguage.SelectedIndex = 2
                Case "German"
                    cboLanguage.SelectedIndex = 3
                Case "Spanish"
                    cboLanguage.SelectedIndex = 4
                Case "Vietnamese"
                    cboLanguage.SelectedIndex = 5
            End Select
            cboExtention.SelectedIndex = 0
            cboExtention.Text = ".html"
        Catch ex As Exception
            TabControl.Visible = False
            PanelButtonPreviousNext.Visible = False
            MsgBox(ex.Message, , "Error!")
        End Try
        ' After Init the wizard is on step 1: Previous off, Next on, Finish off.
        ButPrevious.Enabled = False
        ButNext.Enabled = True
        ButFinish.Enabled = False

        LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP1")
        LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP1b")
        Update()
    End Sub


    ''' <summary>
    ''' Releases the preview kernel and deletes its temporary folder.
    ''' </summary>
    Public Sub UCDispose()
        DestroyPreview()
    End Sub

    ''' <summary>
    ''' New-project mode: the default page name is "index", and the folder combo stays empty and
    ''' untouched.
    ''' </summary>
    Public Sub SetForNewProject()
        bNewProject = True
        TextPageName.Text = "index"
        TabControl.Visible = True
    End Sub
    ''' <summary>
    ''' New-page mode. The first GeneratePageName runs before the folder combo has items; setting
    ''' SelectedIndex to 0 below raises cboFolders_SelectedIndexChanged, which generates the name
    ''' again against the root folder.
    ''' </summary>
    Public Sub SetForNewPage()
        bNewProject = False
        GeneratePageName()
        cboFolders.Enabled = True
        butNewFolder.Enabled = True
        LabelSubFolder.Enabled = True
        ' ".\" stands for the project root; CreatePage and GetGeneratedPageName drop the first two
        ' characters of each entry with Mid(..., 3), so the root gives an empty folder part.
        cboFolders.Items.Add(".\")
        Dim dirInfo As New DirectoryInfo(m_kernel.ScnPath)
        Dim SubDirectories() As DirectoryInfo
        Dim i As Integer
        SubDirectories = dirInfo.GetDirectories
        For i = 0 To UBound(SubDirectories)
            ' A subfolder is offered when it holds at least one .pag file or has no files at all;
            ' GetFiles counts files only, so a folder that holds only subfolders also counts as
            ' empty.
            If SubDirectories(i).GetFiles("*.pag").Length >= 1 Or SubDirectories(i).GetFiles("*.*").Length = 0 Then
                cboFolders.Items.Add(".\" + SubDirectories(i).Name)
            End If
        Next
        cboFolders.SelectedIndex = 0


        ' The tab control is undocked and moved to x = 2000 before it is shown, then opened
        ' directly on the page tab and docked again.
        TabControl.Dock = DockStyle.None
        TabControl.Left = 2000
        TabControl.Visible = True
        TabControl.SelectedTab = TabPage
        TabControl.Dock = DockStyle.Fill

    End Sub

    Private Sub LoadProjectFile(ByVal libfilename As String)
        Dim sr As StreamReader
        Dim line As String
        Dim projectname As String
        ' Opened outside the Try, so a missing file throws to the caller.
        sr = New StreamReader(libfilename, System.Text.Encoding.UTF8)
        Try
            ' ReadLine returns Nothing at end of stream, so the Trim calls throw on a file that is
            ' too short; the outer Catch ends parsing.
            line = sr.ReadLine().Trim
            If line <> "Description {" Then
                sr.Close()
                Exit Sub
            End If
            projectname = sr.ReadLine().Trim
            line = sr.ReadLine().Trim
            If InStr(line, "Projects,Pages") <= 0 Then
                sr.Close()
                Exit Sub
            End If
            Dim ld As LibStyle
            Dim read_only As Boolean = True
            Dim removable As Boolean = False
            Dim Filename As String
            line = sr.ReadLine().Trim
            ' InStr returns a position, and any non-zero position converts to True.
            If InStr(line, "Read_Write") Then
                read_only = False
            End If
            If InStr(line, "Removable") Then
                removable = True
            End If
            While Not sr.EndOfStream
                line = sr.ReadLine().Trim
                If line = "Projects {" Then

                    Exit While
                End If
            End While
            ' A file without a "Projects {" line adds nothing.
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If

            ' The first file that reaches its Projects block creates catStyles, and its path
            ' becomes the category Filename; later files only append.
            If catStyles Is Nothing Then
                catStyles = New Categorie
                catStyles.name = "Web Creator Project"
                catStyles.Filename = libfilename
                catStyles.ListObjects = New Collection
            End If
            ld = New LibStyle
            ld.LibFilename = libfilename
            ld.read_only = read_only
            ld.removable = removable
            line = sr.ReadLine().Trim
            ld.Description = line
            If ld.Description = "NULL" Then
                ld.Description = ""
            End If

            line = sr.ReadLine().Trim
            ld.Thumbnail = line
            If ld.Thumbnail = "NULL" Then
                ld.Thumbnail = ""
            End If
            ld.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, ld.Thumbnail)

            Filename = sr.ReadLine().Trim
            ld.Filename = Filename
            ld.Filename = lmutil.FileToAbsolutePath(m_apppath, ld.Filename)
            ' The page selection of a new style starts at its first page.
            ld.IndexPageSelect = 0
            ' The style is added before its pages are read, so a file that fails inside the Pages
            ' block still appears, with the pages read so far.
            catStyles.ListObjects.Add(ld)
            While Not sr.EndOfStream
                line = sr.ReadLine().Trim
                If line = "Pages {" Then

                    Exit While
                End If
            End While
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If
            Dim lp As LibPage
            ' Each page takes three lines: description, thumbnail and file. A "}" in the
            ' description or thumbnail position ends the block, and after the file line one more
            ' line is read and dropped unless it is "}". For example, D1,T1,F1,x,D2,T2,F2,} gives
            ' two pages and discards "x".
            While Not sr.EndOfStream
                lp = New LibPage
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lp.Description = line
                If lp.Description = "NULL" Then
                    lp.Description = ""
                End If
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lp.Thumbnail = line
                If lp.Thumbnail = "NULL" Then
                    lp.Thumbnail = ""
                End If
                lp.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, lp.Thumbnail)
                Filename = sr.ReadLine().Trim
                lp.Filename = Filename
                lp.Filename = lmutil.FileToAbsolutePath(m_apppath, lp.Filename)
                ld.ListPages.Add(lp)

                Try
                    line = sr.ReadLine().Trim
                    If line = "}" Then
                        Exit While
                    End If
                Catch ex As Exception
                    ' Reading past the end makes Trim throw, which ends the page list quietly.
                    Exit While
                End Try
            End While
        Catch ex As Exception

        End Try
        sr.Close()

    End Sub
    ''' <summary>
    ''' default.lml is loaded first so that it becomes item 1 of catStyles; a failure there reaches
    ''' Init's Catch. The other .lml files follow in Directory.GetFiles order, skipping any path
    ''' ending in "default.lml" regardless of case, and errors while listing or reading them are
    ''' swallowed.
    ''' </summary>
    Private Sub LoadProjectFiles()
        catStyles = Nothing
        LoadProjectFile(m_apppath + "Lib\default.lml")


        Try
            Dim arr() As String

            arr = Directory.GetFiles(m_apppath + "Lib\", "*.lml")
            For Each s As String In arr
                If Not s.ToLower.EndsWith("default.lml") Then
                    LoadProjectFile(s)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadThemeFileColorFix()
        Dim sr As StreamReader
        Dim line As String
        Dim groupname As String
        Dim themefilename As String = m_apppath + "Lib\Themes.lml"
        sr = New StreamReader(themefilename, System.Text.Encoding.UTF8)
        Try
            line = sr.ReadLine().Trim
            If line <> "Description {" Then
                sr.Close()
                Exit Sub
            End If
            groupname = sr.ReadLine().Trim
            line = sr.ReadLine().Trim
            If InStr(line, "Themes") <= 0 Then
                sr.Close()
                Exit Sub
            End If
            Dim lt As LibTheme
            Dim read_only As Boolean = True
            line = sr.ReadLine().Trim
            If InStr(line, "Read_Write") Then
                read_only = False
            End If
            While Not sr.EndOfStream
                line = sr.ReadLine().Trim
                If line = "Themes {" Then

                    Exit While
                End If
            End While
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If
            If catThemesColorFix Is Nothing Then
                catThemesColorFix = New Categorie
                catThemesColorFix.name = "Web Creator Theme"
                catThemesColorFix.Filename = themefilename
                catThemesColorFix.ListObjects = New Collection
            End If
            While Not sr.EndOfStream
                lt = New LibTheme
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lt.Description = line
                If lt.Description = "NULL" Then
                    lt.Description = ""
                End If
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lt.Thumbnail = line
                If lt.Thumbnail = "NULL" Then
                    lt.Thumbnail = ""
                End If
                lt.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, lt.Thumbnail)
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                ' Keeps characters 7 to length - 1; a 12-character line "abcdefghijkl" gives
                ' "ghijk". A line shorter than 7 characters gives a negative length, which throws
                ' and ends the parse.
                lt.Theme = Mid(line, 7, line.Length - 7)
                lt.Path = line
                lt.Path = lmutil.FileToAbsolutePath(m_apppath, lt.Path)
                catThemesColorFix.ListObjects.Add(lt)
                Try
                    line = sr.ReadLine().Trim
                    If line = "}" Then
                        Exit While
                    End If
                Catch ex As Exception
                    Exit While
                End Try
            End While
        Catch ex As Exception

        End Try
        sr.Close()

    End Sub


    ''' <summary>
    ''' Same parse as LoadThemeFileColorFix, applied to Lib\ThemesAbstract.lml and filling
    ''' catThemesAbstract.
    ''' </summary>
    Private Sub LoadThemeFileAbstract()
        Dim sr As StreamReader
        Dim line As String
        Dim groupname As String
        Dim themefilename As String = m_apppath + "Lib\ThemesAbstract.lml"
        sr = New StreamReader(themefilename, System.Text.Encoding.UTF8)
        Try
            line = sr.ReadLine().Trim
            If line <> "Description {" Then
                sr.Close()
                Exit Sub
            End If
            groupname = sr.ReadLine().Trim
            line = sr.ReadLine().Trim
            If InStr(line, "Themes") <= 0 Then
                sr.Close()
                Exit Sub
            End If
            Dim lt As LibTheme
            Dim read_only As Boolean = True
            line = sr.ReadLine().Trim
            If InStr(line, "Read_Write") Then
                read_only = False
            End If
            While Not sr.EndOfStream
                line = sr.ReadLine().Trim
                If line = "Themes {" Then

                    Exit While
                End If
            End While
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If
            If catThemesAbstract Is Nothing Then
                catThemesAbstract = New Categorie
                catThemesAbstract.name = "Web Creator Theme"
                catThemesAbstract.Filename = themefilename
                catThemesAbstract.ListObjects = New Collection
            End If
            While Not sr.EndOfStream
                lt = New LibTheme
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lt.Description = line
                If lt.Description = "NULL" Then
                    lt.Description = ""
                End If
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lt.Thumbnail = line
                If lt.Thumbnail = "NULL" Then
                    lt.Thumbnail = ""
                End If
                lt.Thumbnail = lmutil.FileToAbsolutePath(m_apppath, lt.Thumbnail)
                line = sr.ReadLine().Trim
                If line = "}" Then
                    Exit While
                End If
                lt.Theme = Mid(line, 7, line.Length - 7)
                lt.Path = line
                lt.Path = lmutil.FileToAbsolutePath(m_apppath, lt.Path)
                catThemesAbstract.ListObjects.Add(lt)
                Try
                    line = sr.ReadLine().Trim
                    If line = "}" Then
                        Exit While
                    End If
                Catch ex As Exception
                    Exit While
                End Try
            End While
        Catch ex As Exception

        End Try
        sr.Close()

    End Sub

    ''' <summary>
    ''' Splits catStyles across three lists by library file-name prefix. V6 shows the first
    ''' "default" library followed by every "wc6_st" one at 250x256. V5 shows the default followed
    ''' by every "v5" one at 225x231. Vx shows the default, then "modele" entries labelled V4, then
    ''' all remaining entries labelled V3, at 100x130. Image keys are template paths, and catStyles
    ''' needs at least one item.
    ''' </summary>
    Public Sub FillListViewStyle()
        Dim i, mx, my As Integer
        Dim ld As LibStyle
        Dim il As ImageList
        Dim lvi As ListViewItem

        mx = 250
        my = 250

        il = New ImageList()
        il.ImageSize = New System.Drawing.Size(mx, my + 6)
        il.ColorDepth = ColorDepth.Depth24Bit
        ' Item 1's thumbnail is added first so that the default entry has an image in this list;
        ' the loop then starts at the second item.
        ld = catStyles.ListObjects(1)
        il.Images.Add(ld.Filename, System.Drawing.Bitmap.FromFile(ld.Thumbnail))
        For i = 1 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)
            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)

            If Not fi.Name.ToLower.StartsWith("wc6_st") Then
                Continue For
            End If

            il.Images.Add(ld.Filename, System.Drawing.Bitmap.FromFile(ld.Thumbnail))
        Next
        ListViewStyleV6.BeginUpdate()
        ListViewStyleV6.View = View.LargeIcon
        ListViewStyleV6.Items.Clear()
        ListViewStyleV6.LargeImageList = il
        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)
            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)

            If Not fi.Name.ToLower.StartsWith("default") Then
                Continue For
            End If

            ' The constructor text is replaced on the next lines; only Tag, Text and ImageIndex
            ' matter.
            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            lvi.Text = ld.Description
            ' The image is found by its template-path key rather than by position, because the
            ' image list holds only some of the styles.
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleV6.Items.Add(lvi)
            Exit For
        Next
        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)
            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)
            If Not fi.Name.ToLower.StartsWith("wc6_st") Then
                Continue For
            End If

            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            lvi.Text = ld.Description
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleV6.Items.Add(lvi)
        Next

        ListViewStyleV6.EndUpdate()
        mx = 225
        my = 225
        il = New ImageList()
        il.ImageSize = New System.Drawing.Size(mx, my + 6)
        il.ColorDepth = ColorDepth.Depth24Bit
        ld = catStyles.ListObjects(1)
        il.Images.Add(ld.Filename, System.Drawing.Bitmap.FromFile(ld.Thumbnail))
        For i = 1 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)

            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)
            If fi.Name.ToLower.StartsWith("v5") Then
                il.Images.Add(ld.Filename, System.Drawing.Bitmap.FromFile(ld.Thumbnail))
            End If

        Next
        ListViewStyleV5.BeginUpdate()
        ListViewStyleV5.View = View.LargeIcon
        ListViewStyleV5.Items.Clear()
        ListViewStyleV5.LargeImageList = il
        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)

            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)

            If Not fi.Name.ToLower.StartsWith("default") Then
                Continue For
            End If

            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            lvi.Text = ld.Description
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleV5.Items.Add(lvi)
            Exit For
        Next
        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)

            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)

            If Not fi.Name.ToLower.StartsWith("v5") Then
                Continue For
            End If

            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            ' V5 entries carry the theme tab's caption after the description.
            lvi.Text = "V5 : " + ld.Description + " + " + TabTheme.Text
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleV5.Items.Add(lvi)
        Next

        ListViewStyleV5.EndUpdate()
        mx = 100
        my = 100
        il = New ImageList()
        il.ImageSize = New System.Drawing.Size(mx, my + 30)
        il.ColorDepth = ColorDepth.Depth24Bit
        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)

            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)
            ' The Vx image list takes every library except the "wc6_st" and "v5" ones, so it
            ' covers the default, the "modele" libraries and all the others.
            If fi.Name.ToLower.StartsWith("wc6_st") Or fi.Name.ToLower.StartsWith("v5") Then
                Continue For
            End If
            il.Images.Add(ld.Filename, System.Drawing.Bitmap.FromFile(ld.Thumbnail))
        Next
        ListViewStyleVx.BeginUpdate()
        ListViewStyleVx.View = View.LargeIcon
        ListViewStyleVx.Items.Clear()
        ListViewStyleVx.LargeImageList = il

        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)

            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)
            If Not fi.Name.ToLower.StartsWith("default") Then
                Continue For
            End If
            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            lvi.Text = ld.Description
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleVx.Items.Add(lvi)
            Exit For
        Next

        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)

            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)
            If Not fi.Name.ToLower.StartsWith("modele") Then
                Continue For
            End If

            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            lvi.Text = "V4 : " + ld.Description
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleVx.Items.Add(lvi)
        Next

        For i = 0 To catStyles.ListObjects.Count - 1
            ld = catStyles.ListObjects(i + 1)
            Dim fi As FileInfo
            fi = New FileInfo(ld.LibFilename)
            ' Anything that is not default, wc6_st, v5 or modele falls into the V3 group.
            If fi.Name.ToLower.StartsWith("default") Or _
            fi.Name.ToLower.StartsWith("wc6_st") Or _
            fi.Name.ToLower.StartsWith("v5") Or _
            fi.Name.ToLower.StartsWith("modele") Then
                Continue For
            End If

            lvi = New ListViewItem(Convert.ToString(i))
            lvi.Tag = ld
            lvi.Text = "V3 : " + ld.Description
            lvi.ImageIndex = il.Images.IndexOfKey(ld.Filename)
            ListViewStyleVx.Items.Add(lvi)
        Next
        ListViewStyleVx.EndUpdate()
    End Sub

    ''' <summary>
    ''' Shows the pages of the current style. Thumbnails are 250x256 for the V6 family and 100x106
    ''' otherwise. ImageIndex i matches because every page thumbnail is added in order, and the page
    ''' stored in IndexPageSelect is preselected.
    ''' </summary>
    Public Sub FillListViewPage()
        Dim i As Integer
        Dim ld As LibPage
        Dim il As ImageList
        Dim lvi As ListViewItem

        Dim lp As Collection
        Dim ls As LibStyle
        ls = GetCurrentStyle()
        lp = ls.ListPages

        il = New ImageList()
        If RadioStyleV6.Checked Then
            il.ImageSize = New System.Drawing.Size(250, 256)
        Else
            il.ImageSize = New System.Drawing.Size(100, 106)
        End If
        il.ColorDepth = ColorDepth.Depth24Bit

        For i = 0 To lp.Count - 1
            ld = lp(i + 1)
            il.Images.Add(ld.Filename, System.Drawing.Bitmap.FromFile(ld.Thumbnail))
        Next
        ListViewPage.BeginUpdate()
        m_DontDrawListView = True
        ListViewPage.View = View.LargeIcon
        ListViewPage.Items.Clear()
        ListViewPage.LargeImageList = il
        For i = 0 To lp.Count - 1
            lvi = New ListViewItem(Convert.ToString(i))
            ld = lp(i + 1)
            lvi.Text = ld.Description
            lvi.ImageIndex = i
            If i = ls.IndexPageSelect Then
                lvi.Selected = True
            End If
            ListViewPage.Items.Add(lvi)
        Next
        ListViewPage.EndUpdate()
        m_DontDrawListView = False
    End Sub
    ''' <summary>
    ''' Fills both theme lists at 100x100, with their images keyed by thumbnail path, empty text and
    ''' a LibTheme Tag. The "empty" list gets a single tile showing the first page of catStyles item
    ''' 1, so that style needs at least one page.
    ''' </summary>
    Public Sub FillListViewTheme()
        Dim i, mx, my As Integer

        Dim il As New ImageList()
        Dim ilPage As ImageList
        Dim lvi As ListViewItem
        Dim lt As LibTheme
        Dim pd As LibPage

        Dim lp As Collection
        Dim ls As LibStyle
        mx = 100
        my = 100
        il.ImageSize = New System.Drawing.Size(mx, my)
        il.ColorDepth = ColorDepth.Depth24Bit


        For i = 0 To catThemesColorFix.ListObjects.Count - 1
            lt = catThemesColorFix.ListObjects(i + 1)
            il.Images.Add(lt.Thumbnail, System.Drawing.Image.FromFile(lt.Thumbnail))
        Next
        ListViewThemeColorFix.BeginUpdate()
        ListViewThemeColorFix.View = View.LargeIcon
        ListViewThemeColorFix.Items.Clear()
        ListViewThemeColorFix.LargeImageList = il
        For i = 0 To catThemesColorFix.ListObjects.Count - 1
            lvi = New ListViewItem(Convert.ToString(i))
            lt = catThemesColorFix.ListObjects(i + 1)
            lvi.Text = ""
            lvi.Tag = lt
            lvi.ImageIndex = i
            ListViewThemeColorFix.Items.Add(lvi)
        Next

        ListViewThemeColorFix.EndUpdate()

        il = New ImageList()
        il.ImageSize = New System.Drawing.Size(mx, my)
        il.ColorDepth = ColorDepth.Depth24Bit

        For i = 0 To catThemesAbstract.ListObjects.Count - 1
            lt = catThemesAbstract.ListObjects(i + 1)
            il.Images.Add(lt.Thumbnail, System.Drawing.Image.FromFile(lt.Thumbnail))
        Next
        ListViewThemeAbstract.BeginUpdate()
        ListViewThemeAbstract.View = View.LargeIcon
        ListViewThemeAbstract.Items.Clear()
        ListViewThemeAbstract.LargeImageList = il

        For i = 0 To catThemesAbstract.ListObjects.Count - 1
            lvi = New ListViewItem(Convert.ToString(i))
            lt = catThemesAbstract.ListObjects(i + 1)
            lvi.Text = ""
            lvi.Tag = lt
            lvi.ImageIndex = i
            ListViewThemeAbstract.Items.Add(lvi)

        Next
        ListViewThemeAbstract.EndUpdate()

        ls = catStyles.ListObjects(1)

        lp = ls.ListPages
        ilPage = New ImageList()
        ilPage.ImageSize = New System.Drawing.Size(mx, my)
        ilPage.ColorDepth = ColorDepth.Depth24Bit

        pd = lp(1)

        ilPage.Images.Add(pd.Filename, System.Drawing.Bitmap.FromFile(pd.Thumbnail))
        ListViewThemeEmpty.View = View.LargeIcon
        ListViewThemeEmpty.Items.Clear()
        ListViewThemeEmpty.LargeImageList = ilPage
        lvi = New ListViewItem(Convert.ToString(0))
        lvi.Text = ""
        lvi.ImageIndex = 0
        ListViewThemeEmpty.Items.Add(lvi)

    End Sub

    ''' <summary>
    ''' Starts from "page", or from the selected page's description cut before "(" together with the
    ''' character just before it: "Contact (form)" gives "Contact". It then appends 2, 3 and so on
    ''' until no such .pag exists in the chosen folder; if page.pag and page2.pag exist, the result
    ''' is "page3".
    ''' </summary>
    Private Function GetGeneratedPageName() As String
        Dim pagename = "page"

        If ListViewPage.SelectedItems.Count = 1 Then
            Dim lvi As ListViewItem
            lvi = ListViewPage.SelectedItems(0)
            pagename = lvi.Text
            Dim pos = pagename.IndexOf("(")
            If pos > 0 Then
                pagename = pagename.Substring(0, pos - 1)
            End If
        End If

        Dim i As Integer
        Dim pagefilename = m_kernel.ScnPath + Mid(cboFolders.Text, 3) + "\" + pagename + ".pag"
        If File.Exists(pagefilename) Then
            i = 2
            While True
                pagefilename = m_kernel.ScnPath + Mid(cboFolders.Text, 3) + "\" + pagename + Convert.ToString(i) + ".pag"
                If File.Exists(pagefilename) Then
                    i += 1
                Else
                    pagename &= Convert.ToString(i)
                    Exit While
                End If
            End While
        End If
        Return pagename
    End Function
    ''' <summary>
    ''' Keeps an existing name while the page list is being refilled; otherwise the page name passes
    ''' through lmutil.ValidateNameForFTP and the title takes the raw generated name.
    ''' </summary>
    Private Sub GeneratePageName()
        If TextPageName.Text <> "" And m_DontDrawListView = True Then
            Exit Sub
        End If

        Dim pagename = GetGeneratedPageName()
        TextPageName.Text = lmutil.ValidateNameForFTP("", pagename)
        TextTitle.Text = pagename
    End Sub

    Private Sub cboFolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFolders.SelectedIndexChanged
        Call GeneratePageName()
    End Sub

    ''' <summary>
    ''' Moves forward one tab, up to index 3; the tab-change handler sets the labels, buttons and
    ''' lists.
    ''' </summary>
    Private Sub ButNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNext.Click

        Select Case TabControl.SelectedIndex
            Case 0
                TabControl.SelectedIndex = 1
            Case 1
                TabControl.SelectedIndex = 2
            Case 2
                TabControl.SelectedIndex = 3
        End Select

    End Sub

    ''' <summary>
    ''' Moves back one tab, down to index 0.
    ''' </summary>
    Private Sub ButPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrevious.Click

        Select Case TabControl.SelectedIndex
            Case 3
                TabControl.SelectedIndex = 2
            Case 2
                TabControl.SelectedIndex = 1
            Case 1
                TabControl.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Shows a progress form and removes any earlier preview. It then creates the first free tmpN
    ''' folder (N from 1 to 1000) in a fixed folder under the system temp path. There it builds the
    ''' page, starts a new kernel on the preview panel, applies the template's heading styles, loads
    ''' the page, sizes the panel to it and binds the palette control.
    ''' </summary>
    Private Sub CreatePreview()
        Me.Cursor = Cursors.WaitCursor
        Me.Update()

        Dim f As New FormGeneratePage
        f.Show()
        f.Update()

        DestroyPreview()
        Dim tmppath = Path.GetTempPath() + "DALSATIX Web Creator\"
        Dim i As Integer
        Directory.CreateDirectory(tmppath)
        ' If every folder from tmp1 to tmp1000 already exists, m_pathpreview is left as the
        ' tmp1000 path.
        For i = 1 To 1000
            Try
                m_pathpreview = tmppath + "tmp" + Convert.ToString(i) + "\"
                If Not Directory.Exists(m_pathpreview) Then
                    Directory.CreateDirectory(m_pathpreview)
                    Exit For
                End If
            Catch ex As Exception

            End Try
        Next
        ' CreatePage builds all its paths from m_kernel.ScnPath, so pointing it at the temporary
        ' folder sends the generated page there; the project path is restored right after.
        Dim oldscnpath = m_kernel.ScnPath
        m_kernel.ScnPath = m_pathpreview
        Dim prepage = CreatePage()
        m_kernel.ScnPath = oldscnpath
        ' When adding a page to an existing project, the project's .LMPAL palettes are copied into
        ' the preview folder.
        If bNewProject = False Then
            CopyPalettes(m_kernel.ScnPath, m_pathpreview)
        End If

        m_kernelPreview = New CLMKernel
        m_kernelPreview.Initialise(PanelPreview.Handle, "", "", "", Application.ExecutablePath, "", "", "", "", 0)
        PanelPreview.m_kernel = m_kernelPreview

        'get the global hot nodes after the intialise has returned. (intialise may reset the global hot node array)
        Dim stlib As LibStyle = GetCurrentStyle()
        ' The six lines after the first "TagH {" line of the template set heading levels 1 to 6 on
        ' the preview kernel; "NULL" leaves a level unset.
        Dim SR As New StreamReader(stlib.Filename, System.Text.Encoding.UTF8)
        While Not SR.EndOfStream
            Dim line As String
            Dim H1, H2, H3, H4, H5, H6 As String

            line = SR.ReadLine.TrimEnd
            If line = "TagH {" Then
                H1 = SR.ReadLine.TrimEnd
                H2 = SR.ReadLine.TrimEnd
                H3 = SR.ReadLine.TrimEnd
                H4 = SR.ReadLine.TrimEnd
                H5 = SR.ReadLine.TrimEnd
                H6 = SR.ReadLine.TrimEnd
                If H1 <> "NULL" Then
                    m_kernelPreview.setGlobalHn(1, H1)
                End If

                If H2 <> "NULL" Then
                    m_kernelPreview.setGlobalHn(2, H2)
                End If

                If H3 <> "NULL" Then
                    m_kernelPreview.setGlobalHn(3, H3)
                End If

                If H4 <> "NULL" Then
                    m_kernelPreview.setGlobalHn(4, H4)
                End If

                If H5 <> "NULL" Then
                    m_kernelPreview.setGlobalHn(5, H5)
                End If

                If H6 <> "NULL" Then
                    m_kernelPreview.setGlobalHn(6, H6)
                End If
                Exit While
            End If
        End While
        SR.Close()
        m_kernelPreview.ScnPath = m_pathpreview
        m_kernelPreview.SetSilent(True)

        m_kernelPreview.LoadFile(prepage)
        Dim mx, my As Integer

        ' The page size comes back through the ByRef arguments, and the panel gets 4 extra pixels
        ' each way: 800x600 gives an 804x604 panel.
        m_kernelPreview.GetWH(mx, my)
        PanelPreview.Width = mx + 4
        PanelPreview.Height = my + 4

        m_kernelPreview.SetExtent(0, 0, mx, my)

        PanelPreview.Refresh()
        UcPalette1.Init(m_kernelPreview)
        f.Close()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Cleans the palette control, deactivates and disposes the preview kernel and deletes its
    ''' folder recursively, swallowing any error; m_pathpreview is cleared even when the delete
    ''' fails.
    ''' </summary>
    Private Sub DestroyPreview()
        If m_kernelPreview Is Nothing Then
            Exit Sub
        End If
        Try
            UcPalette1.Clean()

            m_kernelPreview.DeactivateEvent()
            m_kernelPreview.UnSelectAll()
            m_kernelPreview.Dispose()
            m_kernelPreview = Nothing
            Directory.Delete(m_pathpreview, True)
        Catch ex As Exception

        End Try
        m_pathpreview = ""
    End Sub

    Public Sub SavePalette()
        If m_kernelPreview Is Nothing Then
            Exit Sub
        End If
        ' The palette is saved under the name currently in the palette control's text box.
        m_kernelPreview.SaveTemplateColors(UcPalette1.txtPaletteName.Text)
    End Sub
    ''' <summary>
    ''' Copies palettes from the live preview folder back into the project folder; it does nothing
    ''' without a preview.
    ''' </summary>
    Public Sub CopyPalettes()
        If m_kernelPreview Is Nothing Then
            Exit Sub
        End If
        If m_pathpreview = "" Then
            Exit Sub
        End If
        CopyPalettes(m_pathpreview, m_kernel.ScnPath)

    End Sub

    ''' <summary>
    ''' Rewrites the page so that the line after each "MASKCOLOR {" becomes ".\" plus the file-name
    ''' part of the palette name; "C:\x\blue.LMPAL" gives ".\blue.LMPAL". The output goes to a
    ''' "tmp"-suffixed file, which then replaces the original. Every other line is written with its
    ''' trailing whitespace removed.
    ''' </summary>
    Public Sub SavePaletteToPage(ByVal pagename As String)
        If m_kernelPreview Is Nothing Then
            Exit Sub
        End If

        Dim SR As New StreamReader(pagename, System.Text.Encoding.UTF8)
        Dim sw As New StreamWriter(pagename + "tmp", False, System.Text.Encoding.UTF8)

        While Not SR.EndOfStream
            Dim line As String

            line = SR.ReadLine.TrimEnd
            If line = "MASKCOLOR {" Then
                sw.WriteLine(line)
                ' Reads and discards the old palette line.
                SR.ReadLine.Trim()
                Dim st As String = UcPalette1.txtPaletteName.Text
                Dim i = InStrRev(st, "\")
                If i > 0 Then
                    st = Mid(st, i + 1)
                    st = st.Trim()

                End If
                sw.WriteLine(".\" + st)
            Else
                sw.WriteLine(line)
            End If

        End While
        SR.Close()
        sw.Close()
        Kill(pagename)
        Rename(pagename + "tmp", pagename)
    End Sub
    ''' <summary>
    ''' Copies every *.LMPAL file from src to dst, appending the file name directly, so dst must end
    ''' with a backslash. When dst already has a file of the same name, the two are compared line by
    ''' line, and identical files are skipped by Continue For. Any error stops the remaining copies
    ''' without notice.
    ''' </summary>
    Private Sub CopyPalettes(ByVal src As String, ByVal dst As String)
        Try
            Dim arr() As String
            Dim filename As String
            Dim fi As FileInfo, ffilename As String
            arr = Directory.GetFiles(src, "*.LMPAL")
            For Each filename In arr
                fi = New FileInfo(filename)
                ffilename = dst + fi.Name
                If File.Exists(filename) And File.Exists(ffilename) Then
                    Dim sr1 As StreamReader, sr2 As StreamReader
                    Dim line1, line2 As String
                    sr1 = New StreamReader(filename, System.Text.Encoding.Default)
                    sr2 = New StreamReader(ffilename, System.Text.Encoding.Default)
                    Do
                        If sr1.EndOfStream = True And sr2.EndOfStream = True Then
                            sr1.Close()
                            sr2.Close()
                            Continue For
                        ElseIf sr1.EndOfStream = True Then
                            Exit Do
                        ElseIf sr2.EndOfStream = True Then
                            Exit Do
                        End If
                        line1 = sr1.ReadLine
                        line2 = sr2.ReadLine
                        If line1 <> line2 Then
                            Exit Do
                        End If
                    Loop
                    sr1.Close()
                    sr2.Close()

                End If
                FileCopy(filename, dst + fi.Name)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Per tab: the style tab shows the list matching the radio, the page tab refills the pages,
    ''' the theme tab offers a theme choice only for the V5 family past its first page, and the
    ''' colour tab builds a new preview each time it is entered. In new-page mode all three buttons
    ''' are re-enabled at the end, whatever the tab.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        If TabControl.SelectedTab Is TabStyle Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP1")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP1b")

            ButPrevious.Enabled = False
            ButNext.Enabled = True

            If RadioStyleV6.Checked Then
                ListViewStyleV6.Visible = True
                ListViewStyleV6.Enabled = True
                ListViewStyleV5.Visible = False
                ListViewStyleV5.Enabled = False
                ListViewStyleVx.Visible = False
                ListViewStyleVx.Enabled = False
            ElseIf RadioStyleV5.Checked Then
                ListViewStyleV6.Visible = False
                ListViewStyleV6.Enabled = False
                ListViewStyleV5.Visible = True
                ListViewStyleV5.Enabled = True
                ListViewStyleVx.Visible = False
                ListViewStyleVx.Enabled = False
            Else
                ListViewStyleV6.Visible = False
                ListViewStyleV6.Enabled = False
                ListViewStyleV5.Visible = False
                ListViewStyleV5.Enabled = False
                ListViewStyleVx.Visible = True
                ListViewStyleVx.Enabled = True
            End If

        ElseIf TabControl.SelectedTab Is TabPage Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP2")
            If bNewProject Then
                LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP2b")
            Else
                LabelStep2.Text = ""
            End If
            ButPrevious.Enabled = True
            ButNext.Enabled = True
            Call FillListViewPage()
        ElseIf TabControl.SelectedTab Is TabTheme Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP3")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP3b")
            ButPrevious.Enabled = True
            ButNext.Enabled = True
            ' The Enabled flag of the style lists records which family was chosen; GetCurrentStyle
            ' reads the same flags.
            If ListViewStyleV6.Enabled Then
                ListViewThemeColorFix.Visible = False
                ListViewThemeAbstract.Visible = False
                ListViewThemeEmpty.Visible = True
                RadioThemeColorFix.Enabled = False
                RadioThemeAbstract.Enabled = False
            ElseIf ListViewStyleV5.Enabled And GetCurrentPageIndex() > 0 Then
                RadioThemeColorFix.Enabled = True
                RadioThemeAbstract.Enabled = True
                If RadioThemeColorFix.Checked Then
                    ListViewThemeColorFix.Visible = True
                    ListViewThemeAbstract.Visible = False
                Else
                    ListViewThemeColorFix.Visible = False
                    ListViewThemeAbstract.Visible = True
                End If
                ListViewThemeEmpty.Visible = False
            Else
                ListViewThemeColorFix.Visible = False
                ListViewThemeAbstract.Visible = False
                ListViewThemeEmpty.Visible = True
                RadioThemeColorFix.Enabled = False
                RadioThemeAbstract.Enabled = False
            End If
        ElseIf TabControl.SelectedTab Is TabColor Then
            LabelStep.Text = m_ResMan.GetString("RES_LABELSTEP4")
            LabelStep2.Text = m_ResMan.GetString("RES_LABELSTEP4b")
            ButPrevious.Enabled = True
            ButNext.Enabled = False
            ButFinish.Enabled = True

            CreatePreview()
        End If
        If bNewProject = False Then
            ButPrevious.Enabled = True
            ButNext.Enabled = True
            ButFinish.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Paints the thumbnail centred at the top, then an alpha-150 highlight over the whole bounds
    ''' when selected, then the label. A label up to 96 pixels wide goes on one line below the
    ''' image. Otherwise it is split at the first " - " or " – " into two lines, the second
    ''' shortened with "..." to fit the bounds minus 10; without a separator it stays one line.
    ''' </summary>
    Private Sub ListViewDraw_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListViewThemeAbstract.DrawItem, ListViewThemeColorFix.DrawItem, ListViewThemeEmpty.DrawItem, ListViewStyleV5.DrawItem, ListViewStyleVx.DrawItem, ListViewStyleV6.DrawItem, ListViewPage.DrawItem
        If m_DontDrawListView Then Exit Sub
        Dim br As Brush
        Dim gr As Graphics = e.Graphics
        Dim lvi As ListViewItem = e.Item
        ' Needs a valid ImageIndex in the item's image list.
        Dim im As Image = lvi.ImageList.Images.Item(lvi.ImageIndex)


        ' Height is drawn equal to width, so a 250x256 list image is painted as 250x250.
        gr.DrawImage(im, e.Bounds.X + CInt((e.Bounds.Width - im.Width) / 2), e.Bounds.Y + 2, im.Width, im.Width)

        If lvi.Selected Then
            br = SystemBrushes.HighlightText
            Dim colorSelect As Color
            colorSelect = Color.FromArgb(150, SystemColors.Highlight.R, SystemColors.Highlight.G, SystemColors.Highlight.B)
            Dim solidBrushSelect As New SolidBrush(colorSelect)

            gr.FillRectangle(solidBrushSelect, e.Bounds)
            solidBrushSelect.Dispose()
        Else
            br = SystemBrushes.WindowText
        End If


        Dim textSize As SizeF
        textSize = gr.MeasureString(lvi.Text, lvi.Font)
        If textSize.Width <= 96 Then
            Dim r As Integer
            r = im.Height + 3
            gr.DrawString(lvi.Text, lvi.Font, br, e.Bounds.X + CInt((e.Bounds.Width - textSize.Width) / 2) + 3, e.Bounds.Y + r)
        Else
            Dim pos As Integer
            Dim text1, text2, newtext As String

            pos = InStr(lvi.Text, " - ")
            If pos = 0 Then
                pos = InStr(lvi.Text, " – ")
            End If
            If pos > 0 Then
                text1 = Mid(lvi.Text, 1, pos - 1)
                ' pos + 3 skips the three-character separator: "Home - Blue" gives pos 5, text1
                ' "Home" and text2 "Blue".
                text2 = Mid(lvi.Text, pos + 3)
                textSize = gr.MeasureString(text2, lvi.Font)
                If textSize.Width > e.Bounds.Width - 10 Then
                    ' Characters are removed one at a time until the shortened text plus "..."
                    ' fits.
                    newtext = Mid(text2, 1, text2.Length - 1)
                    While True
                        textSize = gr.MeasureString(newtext & "...", lvi.Font)
                        If textSize.Width <= e.Bounds.Width - 10 Then
                            Exit While
                        End If
                        newtext = Mid(newtext, 1, newtext.Length - 1)
                    End While
                    text2 = newtext & "..."
                End If
            Else
                text1 = lvi.Text
                text2 = ""
            End If
            If text1 <> "" And text2 <> "" Then
                Dim r As Integer
                ' Two-line labels start 15 pixels above the bottom of the image, overlapping it.
                r = im.Height - 15
                textSize = gr.MeasureString(text1, lvi.Font)
                gr.DrawString(text1, lvi.Font, br, e.Bounds.X + CInt((e.Bounds.Width - textSize.Width) / 2) + 3, e.Bounds.Y + r)
                r = r + (textSize.Height + 3)
                textSize = gr.MeasureString(text2, lvi.Font)
                gr.DrawString(text2, lvi.Font, br, e.Bounds.X + CInt((e.Bounds.Width - textSize.Width) / 2) + 3, e.Bounds.Y + r)
            Else
                Dim r As Integer
                r = im.Height + 3
                textSize = gr.MeasureString(text1, lvi.Font)
                gr.DrawString(text1, lvi.Font, br, e.Bounds.X + CInt((e.Bounds.Width - textSize.Width) / 2) + 3, e.Bounds.Y + r)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Stores the selected page index in the current style, so that the choice survives tab changes
    ''' and is used by CreatePage and the theme tab.
    ''' </summary>
    Private Sub ListViewPage_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewPage.ItemSelectionChanged
        Dim ls As LibStyle
        ls = GetCurrentStyle()
        Try
            If ListViewPage.SelectedItems.Count > 0 Then
                ls.IndexPageSelect = ListViewPage.SelectedItems(0).Index
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The active list is V6 if enabled, else V5 if enabled, else Vx. When nothing is selected
    ''' there, its first item is selected as a side effect and returned, so the list must not be
    ''' empty.
    ''' </summary>
    Public Function GetCurrentStyle() As LibStyle
        Dim lv As ListView
        If ListViewStyleV6.Enabled Then
            lv = ListViewStyleV6
        ElseIf ListViewStyleV5.Enabled Then
            lv = ListViewStyleV5
        Else
            lv = ListViewStyleVx
        End If
        If lv.SelectedItems.Count = 0 Then
            Dim lvi As ListViewItem
            lvi = lv.Items(0)
            lvi.Selected = True
            Return lvi.Tag
        Else
            Dim lvi As ListViewItem
            lvi = lv.SelectedItems(0)
            Return lvi.Tag
        End If
    End Function
    ''' <summary>
    ''' Page index of the current style, 0-based; CreatePage adds 1 for the Collection.
    ''' </summary>
    Public Function GetCurrentPageIndex() As Integer
        Dim ls As LibStyle
        ls = GetCurrentStyle()
        Return ls.IndexPageSelect
    End Function
    ''' <summary>
    ''' Returns the Tag of the theme at the index chosen by the radio; for non-v5 styles that index
    ''' is always 0.
    ''' </summary>
    Public Function GetCurrentTheme() As LibTheme
        If RadioThemeAbstract.Checked = False Then
            Return ListViewThemeColorFix.Items(GetCurrentThemeColorFixIndex()).Tag
        Else
            Return ListViewThemeAbstract.Items(GetCurrentThemeAbstractIndex()).Tag
        End If
    End Function

    Public Function GetCurrentThemeIndex() As Integer
        If RadioThemeAbstract.Checked = False Then
            Return GetCurrentThemeColorFixIndex()
        Else
            Return GetCurrentThemeAbstractIndex()
        End If
    End Function

    ''' <summary>
    ''' Returns 0 without looking at the list when the current style's library name does not start
    ''' with "v5". Otherwise it returns the selected index, selecting item 0 when nothing is
    ''' selected.
    ''' </summary>
    Public Function GetCurrentThemeColorFixIndex() As Integer
        Dim ls As LibStyle
        ls = GetCurrentStyle()
        Dim fi As FileInfo
        fi = New FileInfo(ls.LibFilename)
        If Not fi.Name.ToLower.StartsWith("v5") Then
            Return 0
        End If
        If ListViewThemeColorFix.SelectedItems.Count = 0 Then
            Dim lvi As ListViewItem
            lvi = ListViewThemeColorFix.Items(0)
            lvi.Selected = True
            Return 0
        Else
            Return ListViewThemeColorFix.SelectedItems(0).Index
        End If
    End Function

    Public Function GetCurrentThemeAbstractIndex() As Integer
        Dim ls As LibStyle
        ls = GetCurrentStyle()
        Dim fi As FileInfo
        fi = New FileInfo(ls.LibFilename)
        If Not fi.Name.ToLower.StartsWith("v5") Then
            Return 0
        End If
        If ListViewThemeAbstract.SelectedItems.Count = 0 Then
            Dim lvi As ListViewItem
            lvi = ListViewThemeAbstract.Items(0)
            lvi.Selected = True
            Return 0
        Else
            Return ListViewThemeAbstract.SelectedItems(0).Index
        End If
    End Function

    ''' <summary>
    ''' Builds the page file and returns its path. It picks the name and folder, asks before
    ''' replacing an existing page, creates the page from the template and copies its thumbnail. It
    ''' then localizes the page and every *.MNU under the project, rewrites the theme image
    ''' references, and for v5 libraries copies the theme images. Answering No returns Nothing.
    ''' </summary>
    Public Function CreatePage() As String
        Dim username As String
        Dim extension As String = cboExtention.Text
        Dim thumb As String

        ' An empty name makes new-page mode generate one and try again, while a new project falls
        ' back to "index".
        Do
            username = TextPageName.Text.Trim
            If username <> "" Then Exit Do
            If bNewProject Then Exit Do
            Call GeneratePageName()
        Loop
        If username = "" Then
            username = "index"
        End If
        Dim ls As LibStyle
        ls = GetCurrentStyle()
        Dim lpg As Collection
        lpg = ls.ListPages
        Dim lp As LibPage = lpg(GetCurrentPageIndex() + 1)
        Dim username2 As String
        Dim pos As Integer
        username2 = username
        ' Only the text before the first dot is used as the file name: "about.htm" gives "about".
        pos = InStr(username2, ".")
        If pos > 0 Then
            username2 = Mid(username2, 1, pos - 1)
            username2 = username2.Trim()
        End If
        Dim fi As FileInfo
        fi = New FileInfo(lp.Filename)

        Dim pagefilenamereal, pagefilename As String
        Dim dossier = ""
        Dim SType As String = ""
        ' SelectedIndex is -1 when the folder combo was never filled, as in new-project mode, and
        ' the page then goes in the project root.
        If cboFolders.SelectedIndex <> -1 Then
            dossier = Mid(cboFolders.Text, 3)
            If dossier <> "" Then
                dossier = dossier & "\"
            End If
            Directory.CreateDirectory(m_kernel.ScnPath + dossier)
            pagefilenamereal = m_kernel.ScnPath + dossier + username2 + ".pag"
            pagefilenamereal = pagefilenamereal.Replace("\\", "\")
            pagefilename = m_kernel.ScnPath + dossier + "~tn_" + username2 + ".png"
            ' The thumbnail extension is .png when a .png thumbnail already exists at the
            ' destination, else .gif, and the template thumbnail is then copied with the same
            ' extension.
            If File.Exists(pagefilename) Then
                SType = ".png"
            Else
                SType = ".gif"
                pagefilename = m_kernel.ScnPath + dossier + "~tn_" + username2 + ".gif"
            End If

        Else
            pagefilenamereal = m_kernel.ScnPath + "\" + username2 + ".pag"
            pagefilenamereal = pagefilenamereal.Replace("\\", "\")
            pagefilename = m_kernel.ScnPath + "~tn_" + username2 + ".png"
            If File.Exists(pagefilename) Then
                SType = ".png"
            Else
                SType = ".gif"
                pagefilename = m_kernel.ScnPath + "~tn_" + username2 + ".gif"
            End If
        End If

        If File.Exists(pagefilenamereal) Then
            Dim ret As MsgBoxResult = MsgBox(m_ResMan.GetString("RES_PAGE_EXISTS"), MsgBoxStyle.YesNo, m_ResMan.GetString("RES_ERROR"))
            If ret = MsgBoxResult.No Then
                Exit Function
            End If
        End If

        If m_kernel.CreatePageFromTemplate(m_kernel, pagefilenamereal, lp.Filename, TextTitle.Text, 1) Then

            'copy the thumbnail page
            Try
                thumb = fi.DirectoryName
                ' A template at "C:\t\home.pag" with SType ".gif" gives "C:\t\~tn_home.gif"; a
                ' failed copy is ignored.
                thumb = thumb & "\~tn_" & Mid(fi.Name, 1, Len(fi.Name) - Len(fi.Extension)) & SType
                File.Copy(thumb, pagefilename)
            Catch ex As Exception

            End Try

            'end of thumbnail page
        End If

        Dim li As LangItem
        li = cboLanguage.SelectedItem
        ' The English key of the selected language picks the localizer language for the new page
        ' and for every menu file under the project.
        Select Case li.m_lang
            Case "Dutch"
                m_localizer.LocalizeFile(pagefilenamereal, ClassLocalizeProject.LM_LANG.DUTCH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.DUTCH)
            Case "English"
                m_localizer.LocalizeFile(pagefilenamereal, ClassLocalizeProject.LM_LANG.ENGLISH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.ENGLISH)
            Case "French"
                m_localizer.LocalizeFile(pagefilenamereal, ClassLocalizeProject.LM_LANG.FRENCH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.FRENCH)
            Case "German"
                m_localizer.LocalizeFile(pagefilenamereal, ClassLocalizeProject.LM_LANG.GERMAN)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.GERMAN)
            Case "Spanish"
                m_localizer.LocalizeFile(pagefilenamereal, ClassLocalizeProject.LM_LANG.SPANISH)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.SPANISH)
            Case "Vietnamese"
                m_localizer.LocalizeFile(pagefilenamereal, ClassLocalizeProject.LM_LANG.VIETNAMESE)
                m_localizer.LocalizeBranch(m_kernel.ScnPath, "*.MNU", ClassLocalizeProject.LM_LANG.VIETNAMESE)
        End Select

        'traitement theme
        Dim contchg As Boolean = True

        ' contchg is True when abstract themes are chosen, which switches the rewrite below to the
        ' mask form.
        If RadioThemeAbstract.Checked = False Then
            contchg = False
        End If
        ' Rewrites the page line by line with CRLF endings. With colour-fixed themes, ".\TH1" in a
        ' line becomes "<prefix>.\Images\TH<n>", where n is the theme index plus 1. The prefix "."
        ' is added in a subfolder, giving "..\Images". With abstract themes the line is replaced
        ' by a mask block built from the "_IMG" digit.
        Dim sr As New StreamReader(pagefilenamereal, System.Text.Encoding.UTF8)
        Dim newcontent As String = ""
        Dim mydoss As String = ""
        If dossier <> "" Then
            mydoss = "."
        End If
        While Not sr.EndOfStream
            Dim line As String
            Dim index As Integer
            line = sr.ReadLine()
            If InStr(line, ".\TH") Then
                If contchg = False Then
                    newcontent &= Replace(line, ".\TH1", mydoss + ".\Images\TH" & (GetCurrentThemeIndex() + 1)) & vbCrLf
                Else
                    Dim tmpstr As String = ""
                    Dim idx As String = ""
                    Dim img As String

                    ' The two lines after the matched line are skipped, and the last "1" in the
                    ' text already built becomes "2" with everything after it dropped, so an
                    ' accumulated text ending in "...1" plus CRLF ends in "...2" plus CRLF.
                    sr.ReadLine()
                    sr.ReadLine()
                    index = InStrRev(newcontent, "1")
                    Dim rest As String = Mid(newcontent, 1, index - 1)
                    newcontent = rest + "2" + vbCrLf
                    '-- (Voir LMTemplateViewCreateProject.CreatePageFromTemplate)

                    index = InStrRev(line, "_IMG")
                    ' Only the single character after "_IMG" is used; with theme index 0 in the
                    ' root, "_IMG4" gives ".\Images\TH1_IMG4a.msk" and "...b.msk".
                    idx = Mid(line, index + 4, 1)
                    img = CInt(idx).ToString()

                    'Le nom de l'image destination.
                    tmpstr = mydoss + ".\Images\TH" & (GetCurrentThemeIndex() + 1) & "_IMG" & img & "a.msk" + vbCrLf
                    tmpstr &= "ARGB:00FFFFFF" + vbCrLf
                    tmpstr &= mydoss + ".\Images\TH" & (GetCurrentThemeIndex() + 1) & "_IMG" & img & "b.msk" + vbCrLf
                    tmpstr &= "ARGB:80DDDDDD" + vbCrLf
                    tmpstr &= "Value:127" + vbCrLf
                    newcontent &= tmpstr
                End If
            Else
                newcontent &= line & vbCrLf

            End If

        End While
        sr.Close()
        ' The whole file is replaced with the rebuilt text in UTF-8.
        Dim sw As New StreamWriter(pagefilenamereal, False, System.Text.Encoding.UTF8)
        sw.Write(newcontent)
        sw.Close()
        fi = New FileInfo(ls.LibFilename)
        ' For v5 libraries the theme's TH<n> files are copied into the project's Images folder,
        ' skipping files already there. Errors there are ignored. TH1 files in the page's folder
        ' are then deleted, and each failed delete is shown in a message box.
        If fi.Name.ToLower.StartsWith("v5") Then
            'gif copie
            Dim arr() As String
            Dim filename As String, srcname As String
            Try
                Dim lt As LibTheme

                lt = GetCurrentTheme()

                ' Theme index 2 gives the pattern "TH3*".
                srcname = "TH" + (GetCurrentThemeIndex() + 1).ToString() + "*"
                arr = Directory.GetFiles(lt.Path, srcname)
                For Each filename In arr
                    fi = New FileInfo(filename)
                    Dim fi2 = New FileInfo(m_kernel.ScnPath + "Images\" + fi.Name)
                    If fi2.Exists = False Then
                        Directory.CreateDirectory(m_kernel.ScnPath + "Images\")
                        FileCopy(filename, m_kernel.ScnPath + "Images\" + fi.Name)
                    End If
                Next
            Catch ex As Exception

            End Try
            srcname = "TH1*"
            arr = Directory.GetFiles(m_kernel.ScnPath + dossier, srcname)
            For Each filename In arr

                Try
                    File.Delete(filename)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
            'gif copie
        End If

        Return pagefilenamereal
    End Function

    ''' <summary>
    ''' Finish only raises FinishClick; the host does the rest.
    ''' </summary>
    Private Sub ButFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFinish.Click
        RaiseEvent FinishClick(sender, e)
    End Sub
    Private Sub ButFinish_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFinish.EnabledChanged
        RaiseEvent ButFinishEnabledChanged()
    End Sub

    ''' <summary>
    ''' On OK the new folder is added as ".\name", created under the project and selected, which
    ''' generates the page name again through cboFolders_SelectedIndexChanged.
    ''' </summary>
    Private Sub butNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewFolder.Click
        Dim f As New FormNewPageFolder(m_kernel)
        f.ShowDialog()
        If f.DialogResult = Windows.Forms.DialogResult.OK Then
            cboFolders.Items.Add(".\" + f.TextBox1.Text)
            Directory.CreateDirectory(m_kernel.ScnPath + f.TextBox1.Text)
            cboFolders.SelectedIndex = cboFolders.Items.Count - 1

        End If
    End Sub

    ''' <summary>
    ''' These handlers change visibility without reading which radio is now checked.
    ''' </summary>
    Private Sub RadioThemeColorFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioThemeColorFix.CheckedChanged
        ListViewThemeColorFix.Visible = True
        ListViewThemeAbstract.Visible = False
    End Sub

    Private Sub RadioThemeAbstract_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioThemeAbstract.CheckedChanged
        ListViewThemeColorFix.Visible = False
        ListViewThemeAbstract.Visible = True
    End Sub

    ''' <summary>
    ''' Besides visibility, the Enabled flags record the chosen style family, which GetCurrentStyle
    ''' and the theme tab read.
    ''' </summary>
    Private Sub RadioStyleV6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioStyleV6.CheckedChanged
        ListViewStyleV6.Visible = True
        ListViewStyleV6.Enabled = True
        ListViewStyleV5.Visible = False
        ListViewStyleV5.Enabled = False
        ListViewStyleVx.Visible = False
        ListViewStyleVx.Enabled = False
    End Sub

    Private Sub RadioStyleV5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioStyleV5.CheckedChanged
        ListViewStyleV6.Visible = False
        ListViewStyleV6.Enabled = False
        ListViewStyleV5.Visible = True
        ListViewStyleV5.Enabled = True
        ListViewStyleVx.Visible = False
        ListViewStyleVx.Enabled = False
    End Sub

    Private Sub RadioStyleVx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioStyleVx.CheckedChanged
        ListViewStyleV6.Visible = False
        ListViewStyleV6.Enabled = False
        ListViewStyleV5.Visible = False
        ListViewStyleV5.Enabled = False
        ListViewStyleVx.Visible = True
        ListViewStyleVx.Enabled = True
    End Sub

    ''' <summary>
    ''' A new page selection generates the page name again; an event with an empty selection is
    ''' ignored.
    ''' </summary>
    Private Sub ListViewPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewPage.SelectedIndexChanged
        If ListViewPage.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Call GeneratePageName()
    End Sub

    ''' <summary>
    ''' A double-click on any style, theme or page tile acts as Next.
    ''' </summary>
    Private Sub ListViewStyleV6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStyleV6.DoubleClick, ListViewStyleVx.DoubleClick, ListViewStyleV5.DoubleClick, ListViewThemeEmpty.DoubleClick, ListViewThemeAbstract.DoubleClick, ListViewThemeColorFix.DoubleClick, ListViewPage.DoubleClick
        Call ButNext_Click(Nothing, Nothing)
    End Sub

End Class
