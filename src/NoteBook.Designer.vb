Imports System.Xml
Imports System.IO
Imports System.Data.OleDb

Partial Public Class NoteBook
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(NoteBook))
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuCopyTo = New System.Windows.Forms.MenuItem
        Me.mnuMoveTo = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuExport = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuViewTree = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuCategory = New System.Windows.Forms.MenuItem
        Me.mnuNewCate = New System.Windows.Forms.MenuItem
        Me.mnuRename = New System.Windows.Forms.MenuItem
        Me.mnuRepair = New System.Windows.Forms.MenuItem
        Me.mnuCateSort = New System.Windows.Forms.MenuItem
        Me.mnuNote = New System.Windows.Forms.MenuItem
        Me.mnuNewNote = New System.Windows.Forms.MenuItem
        Me.mnuNewPlain = New System.Windows.Forms.MenuItem
        Me.mnuNewHtml = New System.Windows.Forms.MenuItem
        Me.mnuNewXml = New System.Windows.Forms.MenuItem
        Me.mnuOpenNote = New System.Windows.Forms.MenuItem
        Me.mnuRenameNote = New System.Windows.Forms.MenuItem
        Me.mnuAddToFav = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAll = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuCloseAll = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.mnuBackup = New System.Windows.Forms.MenuItem
        Me.mnuSetting = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuAboutMe = New System.Windows.Forms.MenuItem
        Me.tlbMain = New System.Windows.Forms.ToolBar
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.mnuNew = New System.Windows.Forms.ContextMenu
        Me.tbbSave = New System.Windows.Forms.ToolBarButton
        Me.tbbSaveAll = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbbCopyTo = New System.Windows.Forms.ToolBarButton
        Me.tbbMoveTo = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.tbbImport = New System.Windows.Forms.ToolBarButton
        Me.tbbExport = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbbBackup = New System.Windows.Forms.ToolBarButton
        Me.tbbSetting = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.imgLstMain = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuList = New System.Windows.Forms.ContextMenu
        Me.mnuFavOpen = New System.Windows.Forms.MenuItem
        Me.mnuFavRemove = New System.Windows.Forms.MenuItem
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.tbcLeft = New System.Windows.Forms.TabControl
        Me.tbpTree = New System.Windows.Forms.TabPage
        Me.Tree = New System.Windows.Forms.TreeView
        Me.tbpFav = New System.Windows.Forms.TabPage
        Me.lstFav = New ControlsLib.LinkList
        Me.tbpFinded = New System.Windows.Forms.TabPage
        Me.lstFinded = New ControlsLib.LinkList
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ckbSubFolders = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.ckbContent = New System.Windows.Forms.CheckBox
        Me.ckbTitle = New System.Windows.Forms.CheckBox
        Me.btnGoFind = New System.Windows.Forms.Button
        Me.txtKeyWord = New System.Windows.Forms.TextBox
        Me.mnuTree = New System.Windows.Forms.ContextMenu
        Me.Viewers = New System.Windows.Forms.TabControl
        Me.connData = New System.Data.OleDb.OleDbConnection
        Me.SplitterMain = New System.Windows.Forms.Splitter
        Me.mnuViewer = New System.Windows.Forms.ContextMenu
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.pnlLeft.SuspendLayout()
        Me.tbcLeft.SuspendLayout()
        Me.tbpTree.SuspendLayout()
        Me.tbpFav.SuspendLayout()
        Me.tbpFinded.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mnuCategory, Me.mnuNote, Me.mnuTools, Me.mnuAbout})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopyTo, Me.mnuMoveTo, Me.mnuDelete, Me.MenuItem6, Me.mnuImport, Me.mnuExport, Me.MenuItem18, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuCopyTo
        '
        Me.mnuCopyTo.Index = 0
        Me.mnuCopyTo.Shortcut = System.Windows.Forms.Shortcut.CtrlK
        Me.mnuCopyTo.Text = "&Copy To"
        Me.mnuCopyTo.Visible = False
        '
        'mnuMoveTo
        '
        Me.mnuMoveTo.Index = 1
        Me.mnuMoveTo.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.mnuMoveTo.Text = "&Move Node"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 2
        Me.mnuDelete.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.mnuDelete.Text = "&Delete Node"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "-"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 4
        Me.mnuImport.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.mnuImport.Text = "&Import"
        '
        'mnuExport
        '
        Me.mnuExport.Index = 5
        Me.mnuExport.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuExport.Text = "&Export"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 6
        Me.MenuItem18.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 7
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuExit.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewTree, Me.MenuItem3})
        Me.mnuView.Text = "&View"
        '
        'mnuViewTree
        '
        Me.mnuViewTree.Checked = True
        Me.mnuViewTree.Index = 0
        Me.mnuViewTree.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.mnuViewTree.Text = "&Tree"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "Finded"
        '
        'mnuCategory
        '
        Me.mnuCategory.Index = 2
        Me.mnuCategory.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewCate, Me.mnuRename, Me.mnuRepair, Me.mnuCateSort})
        Me.mnuCategory.Text = "&Category"
        '
        'mnuNewCate
        '
        Me.mnuNewCate.Index = 0
        Me.mnuNewCate.Text = "&New Category"
        '
        'mnuRename
        '
        Me.mnuRename.Index = 1
        Me.mnuRename.Text = "&Rename Category"
        '
        'mnuRepair
        '
        Me.mnuRepair.Index = 2
        Me.mnuRepair.Text = "Repair Category"
        Me.mnuRepair.Visible = False
        '
        'mnuCateSort
        '
        Me.mnuCateSort.Index = 3
        Me.mnuCateSort.Text = "Sort Category"
        '
        'mnuNote
        '
        Me.mnuNote.Index = 3
        Me.mnuNote.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewNote, Me.mnuOpenNote, Me.mnuRenameNote, Me.mnuAddToFav, Me.MenuItem22, Me.mnuSave, Me.mnuSaveAll, Me.MenuItem21, Me.mnuClose, Me.mnuCloseAll})
        Me.mnuNote.Text = "&Note"
        '
        'mnuNewNote
        '
        Me.mnuNewNote.Index = 0
        Me.mnuNewNote.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewPlain, Me.mnuNewHtml, Me.mnuNewXml})
        Me.mnuNewNote.Text = "&New Note"
        '
        'mnuNewPlain
        '
        Me.mnuNewPlain.DefaultItem = True
        Me.mnuNewPlain.Index = 0
        Me.mnuNewPlain.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNewPlain.Text = "&Plain Text(*.txt)"
        '
        'mnuNewHtml
        '
        Me.mnuNewHtml.Index = 1
        Me.mnuNewHtml.Text = "&html(*.htm)"
        '
        'mnuNewXml
        '
        Me.mnuNewXml.Index = 2
        Me.mnuNewXml.Text = "&Xml(*.xml)"
        Me.mnuNewXml.Visible = False
        '
        'mnuOpenNote
        '
        Me.mnuOpenNote.Index = 1
        Me.mnuOpenNote.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpenNote.Text = "&Open Note"
        '
        'mnuRenameNote
        '
        Me.mnuRenameNote.Index = 2
        Me.mnuRenameNote.Text = "&Rename Note"
        '
        'mnuAddToFav
        '
        Me.mnuAddToFav.Index = 3
        Me.mnuAddToFav.Text = "&Add To Favourate"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 4
        Me.MenuItem22.Text = "-"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 5
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAll
        '
        Me.mnuSaveAll.Index = 6
        Me.mnuSaveAll.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.mnuSaveAll.Text = "Save &All"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 7
        Me.MenuItem21.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 8
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.mnuClose.Text = "&Close"
        '
        'mnuCloseAll
        '
        Me.mnuCloseAll.Index = 9
        Me.mnuCloseAll.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftF4
        Me.mnuCloseAll.Text = "Close &All"
        '
        'mnuTools
        '
        Me.mnuTools.Index = 4
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackup, Me.mnuSetting})
        Me.mnuTools.Text = "&Tools"
        '
        'mnuBackup
        '
        Me.mnuBackup.Index = 0
        Me.mnuBackup.Text = "&Backup"
        '
        'mnuSetting
        '
        Me.mnuSetting.Index = 1
        Me.mnuSetting.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuSetting.Text = "&Setting"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 5
        Me.mnuAbout.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAboutMe})
        Me.mnuAbout.Text = "&About"
        '
        'mnuAboutMe
        '
        Me.mnuAboutMe.Index = 0
        Me.mnuAboutMe.Text = "&About Note"
        '
        'tlbMain
        '
        Me.tlbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNew, Me.tbbSave, Me.tbbSaveAll, Me.ToolBarButton2, Me.tbbCopyTo, Me.tbbMoveTo, Me.tbbDelete, Me.ToolBarButton4, Me.tbbImport, Me.tbbExport, Me.ToolBarButton1, Me.tbbBackup, Me.tbbSetting, Me.ToolBarButton3, Me.tbbExit})
        Me.tlbMain.ButtonSize = New System.Drawing.Size(60, 36)
        Me.tlbMain.DropDownArrows = True
        Me.tlbMain.ImageList = Me.imgLstMain
        Me.tlbMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.ShowToolTips = True
        Me.tlbMain.Size = New System.Drawing.Size(692, 42)
        Me.tlbMain.TabIndex = 0
        Me.tlbMain.Wrappable = False
        '
        'tbbNew
        '
        Me.tbbNew.DropDownMenu = Me.mnuNew
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.tbbNew.Text = "New"
        '
        'tbbSave
        '
        Me.tbbSave.ImageIndex = 1
        Me.tbbSave.Text = "Save"
        '
        'tbbSaveAll
        '
        Me.tbbSaveAll.ImageIndex = 2
        Me.tbbSaveAll.Text = "SaveAll"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 3
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton2.Text = "-"
        '
        'tbbCopyTo
        '
        Me.tbbCopyTo.ImageIndex = 3
        Me.tbbCopyTo.Text = "Cut"
        Me.tbbCopyTo.Visible = False
        '
        'tbbMoveTo
        '
        Me.tbbMoveTo.ImageIndex = 4
        Me.tbbMoveTo.Text = "MoveTo"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 5
        Me.tbbDelete.Text = "Delete"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 7
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbImport
        '
        Me.tbbImport.ImageIndex = 6
        Me.tbbImport.Text = "Import"
        '
        'tbbExport
        '
        Me.tbbExport.ImageIndex = 7
        Me.tbbExport.Text = "Export"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbBackup
        '
        Me.tbbBackup.ImageIndex = 8
        Me.tbbBackup.Text = "Backup"
        '
        'tbbSetting
        '
        Me.tbbSetting.ImageIndex = 9
        Me.tbbSetting.Text = "Setting"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 10
        Me.tbbExit.Text = "Exit"
        '
        'imgLstMain
        '
        Me.imgLstMain.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgLstMain.ImageStream = CType(resources.GetObject("imgLstMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstMain.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuList
        '
        Me.mnuList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFavOpen, Me.mnuFavRemove})
        '
        'mnuFavOpen
        '
        Me.mnuFavOpen.Index = 0
        Me.mnuFavOpen.Text = "&Open"
        '
        'mnuFavRemove
        '
        Me.mnuFavRemove.Index = 1
        Me.mnuFavRemove.Text = "&Remove"
        '
        'ImageList
        '
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnlLeft
        '
        Me.pnlLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLeft.Controls.Add(Me.tbcLeft)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 42)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(256, 391)
        Me.pnlLeft.TabIndex = 1
        '
        'tbcLeft
        '
        Me.tbcLeft.AllowDrop = True
        Me.tbcLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbcLeft.Controls.Add(Me.tbpTree)
        Me.tbcLeft.Controls.Add(Me.tbpFav)
        Me.tbcLeft.Controls.Add(Me.tbpFinded)
        Me.tbcLeft.ImageList = Me.ImageList
        Me.tbcLeft.ItemSize = New System.Drawing.Size(75, 20)
        Me.tbcLeft.Location = New System.Drawing.Point(0, 0)
        Me.tbcLeft.Name = "tbcLeft"
        Me.tbcLeft.SelectedIndex = 0
        Me.tbcLeft.Size = New System.Drawing.Size(252, 387)
        Me.tbcLeft.TabIndex = 1
        '
        'tbpTree
        '
        Me.tbpTree.Controls.Add(Me.Tree)
        Me.tbpTree.Location = New System.Drawing.Point(4, 24)
        Me.tbpTree.Name = "tbpTree"
        Me.tbpTree.Size = New System.Drawing.Size(244, 359)
        Me.tbpTree.TabIndex = 2
        Me.tbpTree.Text = "Tree"
        '
        'Tree
        '
        Me.Tree.AllowDrop = True
        Me.Tree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Tree.BackColor = System.Drawing.SystemColors.Window
        Me.Tree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tree.FullRowSelect = True
        Me.Tree.HideSelection = False
        Me.Tree.ImageIndex = 1
        Me.Tree.ImageList = Me.ImageList
        Me.Tree.Indent = 19
        Me.Tree.ItemHeight = 18
        Me.Tree.Location = New System.Drawing.Point(4, 4)
        Me.Tree.Name = "Tree"
        Me.Tree.SelectedImageIndex = 2
        Me.Tree.Size = New System.Drawing.Size(236, 351)
        Me.Tree.TabIndex = 3
        '
        'tbpFav
        '
        Me.tbpFav.Controls.Add(Me.lstFav)
        Me.tbpFav.ImageIndex = 6
        Me.tbpFav.Location = New System.Drawing.Point(4, 24)
        Me.tbpFav.Name = "tbpFav"
        Me.tbpFav.Size = New System.Drawing.Size(244, 359)
        Me.tbpFav.TabIndex = 0
        Me.tbpFav.Text = "Favourate"
        '
        'lstFav
        '
        Me.lstFav.AllowDrop = True
        Me.lstFav.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstFav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFav.HorizontalScrollbar = True
        Me.lstFav.ItemHeight = 15
        Me.lstFav.Location = New System.Drawing.Point(0, 0)
        Me.lstFav.Name = "lstFav"
        Me.lstFav.Size = New System.Drawing.Size(244, 347)
        Me.lstFav.TabIndex = 0
        '
        'tbpFinded
        '
        Me.tbpFinded.Controls.Add(Me.lstFinded)
        Me.tbpFinded.Controls.Add(Me.Panel1)
        Me.tbpFinded.ImageIndex = 7
        Me.tbpFinded.Location = New System.Drawing.Point(4, 24)
        Me.tbpFinded.Name = "tbpFinded"
        Me.tbpFinded.Size = New System.Drawing.Size(244, 359)
        Me.tbpFinded.TabIndex = 1
        Me.tbpFinded.Text = "Finded"
        '
        'lstFinded
        '
        Me.lstFinded.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstFinded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFinded.ItemHeight = 15
        Me.lstFinded.Location = New System.Drawing.Point(4, 80)
        Me.lstFinded.Name = "lstFinded"
        Me.lstFinded.Size = New System.Drawing.Size(238, 257)
        Me.lstFinded.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.ckbSubFolders)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.ckbContent)
        Me.Panel1.Controls.Add(Me.ckbTitle)
        Me.Panel1.Controls.Add(Me.btnGoFind)
        Me.Panel1.Controls.Add(Me.txtKeyWord)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(242, 80)
        Me.Panel1.TabIndex = 2
        '
        'ckbSubFolders
        '
        Me.ckbSubFolders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbSubFolders.Location = New System.Drawing.Point(8, 56)
        Me.ckbSubFolders.Name = "ckbSubFolders"
        Me.ckbSubFolders.Size = New System.Drawing.Size(184, 16)
        Me.ckbSubFolders.TabIndex = 5
        Me.ckbSubFolders.Text = "Include Sub Folders"
        '
        'Button2
        '
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(140, 28)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 20)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "More"
        Me.Button2.Visible = False
        '
        'ckbContent
        '
        Me.ckbContent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbContent.Location = New System.Drawing.Point(64, 32)
        Me.ckbContent.Name = "ckbContent"
        Me.ckbContent.Size = New System.Drawing.Size(72, 16)
        Me.ckbContent.TabIndex = 3
        Me.ckbContent.Text = "Content"
        '
        'ckbTitle
        '
        Me.ckbTitle.Checked = True
        Me.ckbTitle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbTitle.Location = New System.Drawing.Point(4, 32)
        Me.ckbTitle.Name = "ckbTitle"
        Me.ckbTitle.Size = New System.Drawing.Size(60, 16)
        Me.ckbTitle.TabIndex = 2
        Me.ckbTitle.Text = "Title"
        '
        'btnGoFind
        '
        Me.btnGoFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGoFind.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGoFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGoFind.ImageIndex = 7
        Me.btnGoFind.ImageList = Me.ImageList
        Me.btnGoFind.Location = New System.Drawing.Point(192, 4)
        Me.btnGoFind.Name = "btnGoFind"
        Me.btnGoFind.Size = New System.Drawing.Size(44, 20)
        Me.btnGoFind.TabIndex = 1
        Me.btnGoFind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtKeyWord
        '
        Me.txtKeyWord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtKeyWord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKeyWord.HideSelection = False
        Me.txtKeyWord.Location = New System.Drawing.Point(4, 4)
        Me.txtKeyWord.Name = "txtKeyWord"
        Me.txtKeyWord.Size = New System.Drawing.Size(180, 21)
        Me.txtKeyWord.TabIndex = 0
        Me.txtKeyWord.Text = ""
        '
        'mnuTree
        '
        Me.mnuTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'Viewers
        '
        Me.Viewers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewers.ImageList = Me.ImageList
        Me.Viewers.ItemSize = New System.Drawing.Size(68, 20)
        Me.Viewers.Location = New System.Drawing.Point(260, 42)
        Me.Viewers.Name = "Viewers"
        Me.Viewers.SelectedIndex = 0
        Me.Viewers.ShowToolTips = True
        Me.Viewers.Size = New System.Drawing.Size(432, 391)
        Me.Viewers.TabIndex = 2
        '
        'connData
        '
        Me.connData.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Password="""";User ID=Admin;Data Source=E:\Pro" & _
        "gram Files\Microsoft Visual Studio .NET\Common7\IDE\data\NotesData.mdb;Mode=Share Deny None;" & _
        "Extended Properties="""";Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";" & _
        "Jet OLEDB:Database Password="""";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;" & _
        "Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1;" & _
        "Jet OLEDB:New Database Password="""";Jet OLEDB:Create System Database=False;" & _
        "Jet OLEDB:Encrypt Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;" & _
        "Jet OLEDB:Compact Without Replica Repair=False;Jet OLEDB:SFP=False"
        '
        'SplitterMain
        '
        Me.SplitterMain.BackColor = System.Drawing.SystemColors.Control
        Me.SplitterMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SplitterMain.Location = New System.Drawing.Point(256, 42)
        Me.SplitterMain.Name = "SplitterMain"
        Me.SplitterMain.Size = New System.Drawing.Size(4, 391)
        Me.SplitterMain.TabIndex = 3
        Me.SplitterMain.TabStop = False
        '
        'mnuViewer
        '
        Me.mnuViewer.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.FileName = "doc1"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Multiselect = True
        '
        'NotifyIcon
        '
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "NotifyIcon"
        Me.NotifyIcon.Visible = True
        '
        'NoteBook
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 14)
        Me.ClientSize = New System.Drawing.Size(692, 433)
        Me.Controls.Add(Me.Viewers)
        Me.Controls.Add(Me.SplitterMain)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.tlbMain)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "NoteBook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NoteBook.NET"
        Me.pnlLeft.ResumeLayout(False)
        Me.tbcLeft.ResumeLayout(False)
        Me.tbpTree.ResumeLayout(False)
        Me.tbpFav.ResumeLayout(False)
        Me.tbpFinded.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
