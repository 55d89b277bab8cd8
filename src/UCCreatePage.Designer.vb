<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCCreatePage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCCreatePage))
        Me.TextTitle = New System.Windows.Forms.TextBox
        Me.PanelPage = New System.Windows.Forms.Panel
        Me.TextPageName = New System.Windows.Forms.TextBox
        Me.LabelEmpty = New System.Windows.Forms.Label
        Me.cboExtention = New System.Windows.Forms.ComboBox
        Me.LabelIndexLangage = New System.Windows.Forms.Label
        Me.butNewFolder = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cboFolders = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.LabelSubFolder = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.cboStartPage = New System.Windows.Forms.ComboBox
        Me.ListViewStyleV5 = New System.Windows.Forms.ListView
        Me.ButPrevious = New System.Windows.Forms.Button
        Me.ButNext = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.PanelButtonPreviousNext = New System.Windows.Forms.Panel
        Me.ButFinish = New System.Windows.Forms.Button
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabStyle = New System.Windows.Forms.TabPage
        Me.PanelStyleFill = New System.Windows.Forms.Panel
        Me.ListViewStyleV6 = New System.Windows.Forms.ListView
        Me.ListViewStyleVx = New System.Windows.Forms.ListView
        Me.PanelStyleTop = New System.Windows.Forms.Panel
        Me.RadioStyleV6 = New System.Windows.Forms.RadioButton
        Me.RadioStyleVx = New System.Windows.Forms.RadioButton
        Me.RadioStyleV5 = New System.Windows.Forms.RadioButton
        Me.TabPage = New System.Windows.Forms.TabPage
        Me.ListViewPage = New System.Windows.Forms.ListView
        Me.TabTheme = New System.Windows.Forms.TabPage
        Me.PanelThemeFill = New System.Windows.Forms.Panel
        Me.ListViewThemeColorFix = New System.Windows.Forms.ListView
        Me.ListViewThemeEmpty = New System.Windows.Forms.ListView
        Me.ListViewThemeAbstract = New System.Windows.Forms.ListView
        Me.PanelThemeTop = New System.Windows.Forms.Panel
        Me.RadioThemeAbstract = New System.Windows.Forms.RadioButton
        Me.RadioThemeColorFix = New System.Windows.Forms.RadioButton
        Me.TabColor = New System.Windows.Forms.TabPage
        Me.PanelBackPreview = New System.Windows.Forms.Panel
        Me.PanelPreview = New RalreRel.UCCreatePage.LMPanel
        Me.UcPalette1 = New RalreRel.UCPalette
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.ImageListStyleThumbs = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.LabelStep2 = New System.Windows.Forms.Label
        Me.LabelStep = New System.Windows.Forms.Label
        Me.PanelTopLeft = New System.Windows.Forms.Panel
        Me.PanelPage.SuspendLayout()
        Me.PanelButtonPreviousNext.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabStyle.SuspendLayout()
        Me.PanelStyleFill.SuspendLayout()
        Me.PanelStyleTop.SuspendLayout()
        Me.TabPage.SuspendLayout()
        Me.TabTheme.SuspendLayout()
        Me.PanelThemeFill.SuspendLayout()
        Me.PanelThemeTop.SuspendLayout()
        Me.TabColor.SuspendLayout()
        Me.PanelBackPreview.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        'TextTitle
        Me.TextTitle.AccessibleDescription = Nothing
        Me.TextTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.TextTitle, "TextTitle")
        Me.TextTitle.BackgroundImage = Nothing
        Me.TextTitle.Font = Nothing
        Me.TextTitle.Name = "TextTitle"
        'PanelPage
        Me.PanelPage.AccessibleDescription = Nothing
        Me.PanelPage.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPage, "PanelPage")
        Me.PanelPage.BackgroundImage = Nothing
        Me.PanelPage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPage.Controls.Add(Me.TextPageName)
        Me.PanelPage.Controls.Add(Me.LabelEmpty)
        Me.PanelPage.Controls.Add(Me.cboExtention)
        Me.PanelPage.Controls.Add(Me.LabelIndexLangage)
        Me.PanelPage.Controls.Add(Me.butNewFolder)
        Me.PanelPage.Controls.Add(Me.cboFolders)
        Me.PanelPage.Controls.Add(Me.Label11)
        Me.PanelPage.Controls.Add(Me.LabelSubFolder)
        Me.PanelPage.Controls.Add(Me.TextTitle)
        Me.PanelPage.Controls.Add(Me.Label12)
        Me.PanelPage.Controls.Add(Me.Label13)
        Me.PanelPage.Controls.Add(Me.cboLanguage)
        Me.PanelPage.Controls.Add(Me.cboStartPage)
        Me.PanelPage.Font = Nothing
        Me.PanelPage.Name = "PanelPage"
        'TextPageName
        Me.TextPageName.AccessibleDescription = Nothing
        Me.TextPageName.AccessibleName = Nothing
        resources.ApplyResources(Me.TextPageName, "TextPageName")
        Me.TextPageName.BackgroundImage = Nothing
        Me.TextPageName.Font = Nothing
        Me.TextPageName.Name = "TextPageName"
        'LabelEmpty
        Me.LabelEmpty.AccessibleDescription = Nothing
        Me.LabelEmpty.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelEmpty, "LabelEmpty")
        Me.LabelEmpty.Font = Nothing
        Me.LabelEmpty.Name = "LabelEmpty"
        'cboExtention
        Me.cboExtention.AccessibleDescription = Nothing
        Me.cboExtention.AccessibleName = Nothing
        resources.ApplyResources(Me.cboExtention, "cboExtention")
        Me.cboExtention.BackgroundImage = Nothing
        Me.cboExtention.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtention.Font = Nothing
        Me.cboExtention.Items.AddRange(New Object() {resources.GetString("cboExtention.Items"), resources.GetString("cboExtention.Items1"), resources.GetString("cboExtention.Items2"), resources.GetString("cboExtention.Items3")})
        Me.cboExtention.Name = "cboExtention"
        'LabelIndexLangage
        Me.LabelIndexLangage.AccessibleDescription = Nothing
        Me.LabelIndexLangage.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelIndexLangage, "LabelIndexLangage")
        Me.LabelIndexLangage.Font = Nothing
        Me.LabelIndexLangage.Name = "LabelIndexLangage"
        'butNewFolder
        Me.butNewFolder.AccessibleDescription = Nothing
        Me.butNewFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.butNewFolder, "butNewFolder")
        Me.butNewFolder.BackgroundImage = Nothing
        Me.butNewFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.butNewFolder.Font = Nothing
        Me.butNewFolder.ImageList = Me.ImageList1
        Me.butNewFolder.Name = "butNewFolder"
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "")
        'cboFolders
        Me.cboFolders.AccessibleDescription = Nothing
        Me.cboFolders.AccessibleName = Nothing
        resources.ApplyResources(Me.cboFolders, "cboFolders")
        Me.cboFolders.BackgroundImage = Nothing
        Me.cboFolders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFolders.Font = Nothing
        Me.cboFolders.Name = "cboFolders"
        'Label11
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        'LabelSubFolder
        Me.LabelSubFolder.AccessibleDescription = Nothing
        Me.LabelSubFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelSubFolder, "LabelSubFolder")
        Me.LabelSubFolder.Font = Nothing
        Me.LabelSubFolder.Name = "LabelSubFolder"
        'Label12
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        'Label13
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        'cboLanguage
        Me.cboLanguage.AccessibleDescription = Nothing
        Me.cboLanguage.AccessibleName = Nothing
        resources.ApplyResources(Me.cboLanguage, "cboLanguage")
        Me.cboLanguage.BackgroundImage = Nothing
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = Nothing
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Name = "cboLanguage"
        'cboStartPage
        Me.cboStartPage.AccessibleDescription = Nothing
        Me.cboStartPage.AccessibleName = Nothing
        resources.ApplyResources(Me.cboStartPage, "cboStartPage")
        Me.cboStartPage.BackgroundImage = Nothing
        Me.cboStartPage.Font = Nothing
        Me.cboStartPage.Items.AddRange(New Object() {resources.GetString("cboStartPage.Items"), resources.GetString("cboStartPage.Items1"), resources.GetString("cboStartPage.Items2"), resources.GetString("cboStartPage.Items3"), resources.GetString("cboStartPage.Items4"), resources.GetString("cboStartPage.Items5"), resources.GetString("cboStartPage.Items6"), resources.GetString("cboStartPage.Items7")})
        Me.cboStartPage.Name = "cboStartPage"
        'ListViewStyleV5
        Me.ListViewStyleV5.AccessibleDescription = Nothing
        Me.ListViewStyleV5.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewStyleV5, "ListViewStyleV5")
        Me.ListViewStyleV5.BackgroundImage = Nothing
        Me.ListViewStyleV5.Font = Nothing
        Me.ListViewStyleV5.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewStyleV5.HideSelection = False
        Me.ListViewStyleV5.MultiSelect = False
        Me.ListViewStyleV5.Name = "ListViewStyleV5"
        Me.ListViewStyleV5.OwnerDraw = True
        Me.ListViewStyleV5.UseCompatibleStateImageBehavior = False
        'ButPrevious
        Me.ButPrevious.AccessibleDescription = Nothing
        Me.ButPrevious.AccessibleName = Nothing
        resources.ApplyResources(Me.ButPrevious, "ButPrevious")
        Me.ButPrevious.BackgroundImage = Nothing
        Me.ButPrevious.Font = Nothing
        Me.ButPrevious.Name = "ButPrevious"
        Me.ButPrevious.UseVisualStyleBackColor = True
        'ButNext
        Me.ButNext.AccessibleDescription = Nothing
        Me.ButNext.AccessibleName = Nothing
        resources.ApplyResources(Me.ButNext, "ButNext")
        Me.ButNext.BackgroundImage = Nothing
        Me.ButNext.Font = Nothing
        Me.ButNext.Name = "ButNext"
        Me.ButNext.UseVisualStyleBackColor = True
        'FolderBrowserDialog1
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        'PanelButtonPreviousNext
        Me.PanelButtonPreviousNext.AccessibleDescription = Nothing
        Me.PanelButtonPreviousNext.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelButtonPreviousNext, "PanelButtonPreviousNext")
        Me.PanelButtonPreviousNext.BackgroundImage = Nothing
        Me.PanelButtonPreviousNext.Controls.Add(Me.ButFinish)
        Me.PanelButtonPreviousNext.Controls.Add(Me.ButNext)
        Me.PanelButtonPreviousNext.Controls.Add(Me.ButPrevious)
        Me.PanelButtonPreviousNext.Font = Nothing
        Me.PanelButtonPreviousNext.Name = "PanelButtonPreviousNext"
        'ButFinish
        Me.ButFinish.AccessibleDescription = Nothing
        Me.ButFinish.AccessibleName = Nothing
        resources.ApplyResources(Me.ButFinish, "ButFinish")
        Me.ButFinish.BackgroundImage = Nothing
        Me.ButFinish.Font = Nothing
        Me.ButFinish.Name = "ButFinish"
        Me.ButFinish.UseVisualStyleBackColor = True
        'TabControl
        Me.TabControl.AccessibleDescription = Nothing
        Me.TabControl.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.BackgroundImage = Nothing
        Me.TabControl.Controls.Add(Me.TabStyle)
        Me.TabControl.Controls.Add(Me.TabPage)
        Me.TabControl.Controls.Add(Me.TabTheme)
        Me.TabControl.Controls.Add(Me.TabColor)
        Me.TabControl.Font = Nothing
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        'TabStyle
        Me.TabStyle.AccessibleDescription = Nothing
        Me.TabStyle.AccessibleName = Nothing
        resources.ApplyResources(Me.TabStyle, "TabStyle")
        Me.TabStyle.BackgroundImage = Nothing
        Me.TabStyle.Controls.Add(Me.PanelStyleFill)
        Me.TabStyle.Controls.Add(Me.PanelStyleTop)
        Me.TabStyle.Font = Nothing
        Me.TabStyle.Name = "TabStyle"
        Me.TabStyle.UseVisualStyleBackColor = True
        'PanelStyleFill
        Me.PanelStyleFill.AccessibleDescription = Nothing
        Me.PanelStyleFill.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelStyleFill, "PanelStyleFill")
        Me.PanelStyleFill.BackgroundImage = Nothing
        Me.PanelStyleFill.Controls.Add(Me.ListViewStyleV6)
        Me.PanelStyleFill.Controls.Add(Me.ListViewStyleV5)
        Me.PanelStyleFill.Controls.Add(Me.ListViewStyleVx)
        Me.PanelStyleFill.Font = Nothing
        Me.PanelStyleFill.Name = "PanelStyleFill"
        'ListViewStyleV6
        Me.ListViewStyleV6.AccessibleDescription = Nothing
        Me.ListViewStyleV6.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewStyleV6, "ListViewStyleV6")
        Me.ListViewStyleV6.BackgroundImage = Nothing
        Me.ListViewStyleV6.Font = Nothing
        Me.ListViewStyleV6.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewStyleV6.HideSelection = False
        Me.ListViewStyleV6.MultiSelect = False
        Me.ListViewStyleV6.Name = "ListViewStyleV6"
        Me.ListViewStyleV6.OwnerDraw = True
        Me.ListViewStyleV6.UseCompatibleStateImageBehavior = False
        'ListViewStyleVx
        Me.ListViewStyleVx.AccessibleDescription = Nothing
        Me.ListViewStyleVx.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewStyleVx, "ListViewStyleVx")
        Me.ListViewStyleVx.BackgroundImage = Nothing
        Me.ListViewStyleVx.Font = Nothing
        Me.ListViewStyleVx.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewStyleVx.HideSelection = False
        Me.ListViewStyleVx.MultiSelect = False
        Me.ListViewStyleVx.Name = "ListViewStyleVx"
        Me.ListViewStyleVx.OwnerDraw = True
        Me.ListViewStyleVx.UseCompatibleStateImageBehavior = False
        'PanelStyleTop
        Me.PanelStyleTop.AccessibleDescription = Nothing
        Me.PanelStyleTop.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelStyleTop, "PanelStyleTop")
        Me.PanelStyleTop.BackgroundImage = Nothing
        Me.PanelStyleTop.Controls.Add(Me.RadioStyleV6)
        Me.PanelStyleTop.Controls.Add(Me.RadioStyleVx)
        Me.PanelStyleTop.Controls.Add(Me.RadioStyleV5)
        Me.PanelStyleTop.Font = Nothing
        Me.PanelStyleTop.Name = "PanelStyleTop"
        'RadioStyleV6
        Me.RadioStyleV6.AccessibleDescription = Nothing
        Me.RadioStyleV6.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioStyleV6, "RadioStyleV6")
        Me.RadioStyleV6.BackgroundImage = Nothing
        Me.RadioStyleV6.Checked = True
        Me.RadioStyleV6.Font = Nothing
        Me.RadioStyleV6.Name = "RadioStyleV6"
        Me.RadioStyleV6.TabStop = True
        Me.RadioStyleV6.UseVisualStyleBackColor = True
        'RadioStyleVx
        Me.RadioStyleVx.AccessibleDescription = Nothing
        Me.RadioStyleVx.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioStyleVx, "RadioStyleVx")
        Me.RadioStyleVx.BackgroundImage = Nothing
        Me.RadioStyleVx.Font = Nothing
        Me.RadioStyleVx.Name = "RadioStyleVx"
        Me.RadioStyleVx.UseVisualStyleBackColor = True
        'RadioStyleV5
        Me.RadioStyleV5.AccessibleDescription = Nothing
        Me.RadioStyleV5.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioStyleV5, "RadioStyleV5")
        Me.RadioStyleV5.BackgroundImage = Nothing
        Me.RadioStyleV5.Font = Nothing
        Me.RadioStyleV5.Name = "RadioStyleV5"
        Me.RadioStyleV5.UseVisualStyleBackColor = True
        'TabPage
        Me.TabPage.AccessibleDescription = Nothing
        Me.TabPage.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPage, "TabPage")
        Me.TabPage.BackgroundImage = Nothing
        Me.TabPage.Controls.Add(Me.ListViewPage)
        Me.TabPage.Controls.Add(Me.PanelPage)
        Me.TabPage.Font = Nothing
        Me.TabPage.Name = "TabPage"
        Me.TabPage.UseVisualStyleBackColor = True
        'ListViewPage
        Me.ListViewPage.AccessibleDescription = Nothing
        Me.ListViewPage.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewPage, "ListViewPage")
        Me.ListViewPage.BackgroundImage = Nothing
        Me.ListViewPage.Font = Nothing
        Me.ListViewPage.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewPage.HideSelection = False
        Me.ListViewPage.MultiSelect = False
        Me.ListViewPage.Name = "ListViewPage"
        Me.ListViewPage.OwnerDraw = True
        Me.ListViewPage.UseCompatibleStateImageBehavior = False
        'TabTheme
        Me.TabTheme.AccessibleDescription = Nothing
        Me.TabTheme.AccessibleName = Nothing
        resources.ApplyResources(Me.TabTheme, "TabTheme")
        Me.TabTheme.BackgroundImage = Nothing
        Me.TabTheme.Controls.Add(Me.PanelThemeFill)
        Me.TabTheme.Controls.Add(Me.PanelThemeTop)
        Me.TabTheme.Font = Nothing
        Me.TabTheme.Name = "TabTheme"
        Me.TabTheme.UseVisualStyleBackColor = True
        'PanelThemeFill
        Me.PanelThemeFill.AccessibleDescription = Nothing
        Me.PanelThemeFill.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelThemeFill, "PanelThemeFill")
        Me.PanelThemeFill.BackgroundImage = Nothing
        Me.PanelThemeFill.Controls.Add(Me.ListViewThemeColorFix)
        Me.PanelThemeFill.Controls.Add(Me.ListViewThemeEmpty)
        Me.PanelThemeFill.Controls.Add(Me.ListViewThemeAbstract)
        Me.PanelThemeFill.Font = Nothing
        Me.PanelThemeFill.Name = "PanelThemeFill"
        'ListViewThemeColorFix
        Me.ListViewThemeColorFix.AccessibleDescription = Nothing
        Me.ListViewThemeColorFix.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewThemeColorFix, "ListViewThemeColorFix")
        Me.ListViewThemeColorFix.BackgroundImage = Nothing
        Me.ListViewThemeColorFix.Font = Nothing
        Me.ListViewThemeColorFix.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewThemeColorFix.HideSelection = False
        Me.ListViewThemeColorFix.MultiSelect = False
        Me.ListViewThemeColorFix.Name = "ListViewThemeColorFix"
        Me.ListViewThemeColorFix.OwnerDraw = True
        Me.ListViewThemeColorFix.UseCompatibleStateImageBehavior = False
        'ListViewThemeEmpty
        Me.ListViewThemeEmpty.AccessibleDescription = Nothing
        Me.ListViewThemeEmpty.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewThemeEmpty, "ListViewThemeEmpty")
        Me.ListViewThemeEmpty.BackgroundImage = Nothing
        Me.ListViewThemeEmpty.Font = Nothing
        Me.ListViewThemeEmpty.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewThemeEmpty.HideSelection = False
        Me.ListViewThemeEmpty.MultiSelect = False
        Me.ListViewThemeEmpty.Name = "ListViewThemeEmpty"
        Me.ListViewThemeEmpty.OwnerDraw = True
        Me.ListViewThemeEmpty.UseCompatibleStateImageBehavior = False
        'ListViewThemeAbstract
        Me.ListViewThemeAbstract.AccessibleDescription = Nothing
        Me.ListViewThemeAbstract.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewThemeAbstract, "ListViewThemeAbstract")
        Me.ListViewThemeAbstract.BackgroundImage = Nothing
        Me.ListViewThemeAbstract.Font = Nothing
        Me.ListViewThemeAbstract.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewThemeAbstract.HideSelection = False
        Me.ListViewThemeAbstract.MultiSelect = False
        Me.ListViewThemeAbstract.Name = "ListViewThemeAbstract"
        Me.ListViewThemeAbstract.OwnerDraw = True
        Me.ListViewThemeAbstract.UseCompatibleStateImageBehavior = False
        'PanelThemeTop
        Me.PanelThemeTop.AccessibleDescription = Nothing
        Me.PanelThemeTop.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelThemeTop, "PanelThemeTop")
        Me.PanelThemeTop.BackgroundImage = Nothing
        Me.PanelThemeTop.Controls.Add(Me.RadioThemeAbstract)
        Me.PanelThemeTop.Controls.Add(Me.RadioThemeColorFix)
        Me.PanelThemeTop.Font = Nothing
        Me.PanelThemeTop.Name = "PanelThemeTop"
        'RadioThemeAbstract
        Me.RadioThemeAbstract.AccessibleDescription = Nothing
        Me.RadioThemeAbstract.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioThemeAbstract, "RadioThemeAbstract")
        Me.RadioThemeAbstract.BackgroundImage = Nothing
        Me.RadioThemeAbstract.Font = Nothing
        Me.RadioThemeAbstract.Name = "RadioThemeAbstract"
        Me.RadioThemeAbstract.TabStop = True
        Me.RadioThemeAbstract.UseVisualStyleBackColor = True
        'RadioThemeColorFix
        Me.RadioThemeColorFix.AccessibleDescription = Nothing
        Me.RadioThemeColorFix.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioThemeColorFix, "RadioThemeColorFix")
        Me.RadioThemeColorFix.BackgroundImage = Nothing
        Me.RadioThemeColorFix.Checked = True
        Me.RadioThemeColorFix.Font = Nothing
        Me.RadioThemeColorFix.Name = "RadioThemeColorFix"
        Me.RadioThemeColorFix.TabStop = True
        Me.RadioThemeColorFix.UseVisualStyleBackColor = True
        'TabColor
        Me.TabColor.AccessibleDescription = Nothing
        Me.TabColor.AccessibleName = Nothing
        resources.ApplyResources(Me.TabColor, "TabColor")
        Me.TabColor.BackgroundImage = Nothing
        Me.TabColor.Controls.Add(Me.PanelBackPreview)
        Me.TabColor.Controls.Add(Me.UcPalette1)
        Me.TabColor.Font = Nothing
        Me.TabColor.Name = "TabColor"
        Me.TabColor.UseVisualStyleBackColor = True
        'PanelBackPreview
        Me.PanelBackPreview.AccessibleDescription = Nothing
        Me.PanelBackPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreview, "PanelBackPreview")
        Me.PanelBackPreview.BackgroundImage = Nothing
        Me.PanelBackPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreview.Controls.Add(Me.PanelPreview)
        Me.PanelBackPreview.Font = Nothing
        Me.PanelBackPreview.Name = "PanelBackPreview"
        'PanelPreview
        Me.PanelPreview.AccessibleDescription = Nothing
        Me.PanelPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreview, "PanelPreview")
        Me.PanelPreview.BackgroundImage = Nothing
        Me.PanelPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPreview.Font = Nothing
        Me.PanelPreview.Name = "PanelPreview"
        'UcPalette1
        Me.UcPalette1.AccessibleDescription = Nothing
        Me.UcPalette1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcPalette1, "UcPalette1")
        Me.UcPalette1.BackgroundImage = Nothing
        Me.UcPalette1.Font = Nothing
        Me.UcPalette1.m_progridpalette = Nothing
        Me.UcPalette1.Name = "UcPalette1"
        'PanelBottom
        Me.PanelBottom.AccessibleDescription = Nothing
        Me.PanelBottom.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.BackgroundImage = Nothing
        Me.PanelBottom.Controls.Add(Me.PanelButtonPreviousNext)
        Me.PanelBottom.Font = Nothing
        Me.PanelBottom.Name = "PanelBottom"
        'ImageListStyleThumbs
        Me.ImageListStyleThumbs.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListStyleThumbs, "ImageListStyleThumbs")
        Me.ImageListStyleThumbs.TransparentColor = System.Drawing.Color.Transparent
        'PanelTop
        Me.PanelTop.AccessibleDescription = Nothing
        Me.PanelTop.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.BackgroundImage = Nothing
        Me.PanelTop.Controls.Add(Me.LabelStep2)
        Me.PanelTop.Controls.Add(Me.LabelStep)
        Me.PanelTop.Controls.Add(Me.PanelTopLeft)
        Me.PanelTop.Font = Nothing
        Me.PanelTop.Name = "PanelTop"
        'LabelStep2
        Me.LabelStep2.AccessibleDescription = Nothing
        Me.LabelStep2.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelStep2, "LabelStep2")
        Me.LabelStep2.Name = "LabelStep2"
        'LabelStep
        Me.LabelStep.AccessibleDescription = Nothing
        Me.LabelStep.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelStep, "LabelStep")
        Me.LabelStep.Name = "LabelStep"
        'PanelTopLeft
        Me.PanelTopLeft.AccessibleDescription = Nothing
        Me.PanelTopLeft.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelTopLeft, "PanelTopLeft")
        Me.PanelTopLeft.BackgroundImage = Nothing
        Me.PanelTopLeft.Font = Nothing
        Me.PanelTopLeft.Name = "PanelTopLeft"
        'UCCreatePage
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.PanelBottom)
        Me.Font = Nothing
        Me.Name = "UCCreatePage"
        Me.PanelPage.ResumeLayout(False)
        Me.PanelPage.PerformLayout()
        Me.PanelButtonPreviousNext.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabStyle.ResumeLayout(False)
        Me.PanelStyleFill.ResumeLayout(False)
        Me.PanelStyleTop.ResumeLayout(False)
        Me.PanelStyleTop.PerformLayout()
        Me.TabPage.ResumeLayout(False)
        Me.TabTheme.ResumeLayout(False)
        Me.PanelThemeFill.ResumeLayout(False)
        Me.PanelThemeTop.ResumeLayout(False)
        Me.PanelThemeTop.PerformLayout()
        Me.TabColor.ResumeLayout(False)
        Me.PanelBackPreview.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ListViewStyleV5 As System.Windows.Forms.ListView
    Friend WithEvents LabelSubFolder As System.Windows.Forms.Label
    Friend WithEvents PanelPage As System.Windows.Forms.Panel
    Friend WithEvents ButPrevious As System.Windows.Forms.Button
    Friend WithEvents ButNext As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabStyle As System.Windows.Forms.TabPage
    Friend WithEvents TabTheme As System.Windows.Forms.TabPage
    Friend WithEvents butNewFolder As System.Windows.Forms.Button
    Friend WithEvents cboFolders As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents LabelIndexLangage As System.Windows.Forms.Label
    Friend WithEvents cboStartPage As System.Windows.Forms.ComboBox
    Friend WithEvents ImageListStyleThumbs As System.Windows.Forms.ImageList
    Public WithEvents cboExtention As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage As System.Windows.Forms.TabPage
    Friend WithEvents TabColor As System.Windows.Forms.TabPage
    Friend WithEvents PanelButtonPreviousNext As System.Windows.Forms.Panel
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents LabelStep As System.Windows.Forms.Label
    Friend WithEvents ListViewThemeColorFix As System.Windows.Forms.ListView
    Friend WithEvents ListViewPage As System.Windows.Forms.ListView
    Friend WithEvents ListViewThemeEmpty As System.Windows.Forms.ListView
    Friend WithEvents LabelEmpty As System.Windows.Forms.Label
    Friend WithEvents UcPalette1 As RalreRel.UCPalette
    Friend WithEvents PanelPreview As RalreRel.UCCreatePage.LMPanel
    Friend WithEvents PanelBackPreview As System.Windows.Forms.Panel
    Friend WithEvents TextPageName As System.Windows.Forms.TextBox
    Friend WithEvents ButFinish As System.Windows.Forms.Button
    Friend WithEvents ListViewThemeAbstract As System.Windows.Forms.ListView
    Friend WithEvents PanelThemeTop As System.Windows.Forms.Panel
    Friend WithEvents PanelThemeFill As System.Windows.Forms.Panel
    Friend WithEvents RadioThemeAbstract As System.Windows.Forms.RadioButton
    Friend WithEvents RadioThemeColorFix As System.Windows.Forms.RadioButton
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents PanelTopLeft As System.Windows.Forms.Panel
    Friend WithEvents ListViewStyleVx As System.Windows.Forms.ListView
    Friend WithEvents PanelStyleFill As System.Windows.Forms.Panel
    Friend WithEvents PanelStyleTop As System.Windows.Forms.Panel
    Friend WithEvents RadioStyleVx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioStyleV5 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelStep2 As System.Windows.Forms.Label
    Friend WithEvents ListViewStyleV6 As System.Windows.Forms.ListView
    Friend WithEvents RadioStyleV6 As System.Windows.Forms.RadioButton

End Class
