' Sets up the notebook's main window when it loads. It reads registry settings, fills tblCates and
' tblNotes from a local .mdb file through OLE DB, applies language, layout, font and colours, and
' builds context menus by cloning existing menu items. The category tree is then built from those
' tables, starting at the category row whose parent ID is -1. Each category's rows are added one
' level ahead, when its parent expands. Changes are written back through UpdateTable, which
' reports which tables were saved. Order matters: the registry keys must be open before
' InitDataTable and InitSoftware run, and both tables must be filled before MakeTree.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.IO
Imports Microsoft.Win32
Imports ControlsLib.CommonFunc
Imports ControlsLib

Partial Public Class NoteBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the tab-strip context menu mnuViewer and the mnuNew submenu. Most entries are
    ''' CloneMenu copies, so the original items stay in the main menu; a MenuItem can only have one
    ''' parent menu.
    ''' </summary>
    Private Sub MakeTabControlMenu()

        Dim mnuItem As MenuItem
        mnuItem = mnuClose.CloneMenu
        mnuViewer.MenuItems.Add(mnuItem)

        mnuItem = mnuSave.CloneMenu
        mnuViewer.MenuItems.Add(mnuItem)

        mnuItem = New MenuItem("-")
        mnuViewer.MenuItems.Add(mnuItem)

        mnuItem = mnuCloseAll.CloneMenu
        mnuViewer.MenuItems.Add(mnuItem)

        mnuItem = mnuSaveAll.CloneMenu
        mnuViewer.MenuItems.Add(mnuItem)

        mnuItem = New MenuItem("-")
        mnuViewer.MenuItems.Add(mnuItem)

        mnuItem = mnuRenameNote.CloneMenu
        mnuViewer.MenuItems.Add(mnuItem)

        ' These two entries are new items kept in fields rather than clones, so other code can
        ' reach mnuViewerAddToFav and mnuFilter directly.
        mnuViewerAddToFav = New MenuItem(MENU_NOTE_ADD_TO_FAVOURATE)
        mnuViewer.MenuItems.Add(mnuViewerAddToFav)

        mnuItem = mnuExport.CloneMenu
        mnuViewer.MenuItems.Add(mnuItem)

        mnuFilter = New MenuItem(MENU_NOTE_FILTER)
        mnuViewer.MenuItems.Add(mnuFilter)

        mnuItem = mnuNewPlain.CloneMenu
        mnuNew.MenuItems.Add(mnuItem)

        mnuItem = mnuNewHtml.CloneMenu
        mnuNew.MenuItems.Add(mnuItem)


        mnuItem = mnuNewXml.CloneMenu
        mnuNew.MenuItems.Add(mnuItem)

    End Sub

    Private Sub MakeTreeMenu()
        ' Cleared first because Tree_MouseDown rebuilds this menu on every right-click. Cloning at
        ' that moment copies the Enabled state that EnableCateMenuItem or EnableNoteMenuItem has
        ' just set.
        mnuTree.MenuItems.Clear()

        Dim mnuItem As MenuItem
        mnuItem = mnuOpenNote.CloneMenu
        mnuTree.MenuItems.Add(mnuItem)

        mnuItem = mnuAddToFav.CloneMenu
        mnuTree.MenuItems.Add(mnuItem)

        mnuItem = New MenuItem("-")
        mnuTree.MenuItems.Add(mnuItem)

        mnuItem = mnuNewCate.CloneMenu
        mnuTree.MenuItems.Add(mnuItem)

        mnuItem = mnuRename.CloneMenu
        mnuTree.MenuItems.Add(mnuItem)
        
        mnuItem = New MenuItem("-")
        mnuTree.MenuItems.Add(mnuItem)

        Dim i As Integer

        ' Clones every mnuFile item except the last two. For example, with 10 items, indexes 0
        ' through 7 are copied.
        For i = 0 To mnuFile.MenuItems.Count - 3
            mnuItem = mnuFile.MenuItems(i).CloneMenu
            mnuTree.MenuItems.Add(mnuItem)
        Next
    End Sub
    Private Sub InitDataTable()
        ' The command builders generate the insert, update and delete commands for each adapter
        ' from its select command, and UpdateTable relies on them.
        Dim dbCateBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(dadCates)
        Dim dbNoteBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(dadNotes)

        ' Points the connection at data/NotesData.mdb under the application's startup folder.
        connData.ConnectionString =
                       "Provider=Microsoft.Jet.OLEDB.4.0;" _
                             & "Password=""""" _
                             & ";User ID=Admin" _
                             & ";Data Source=" & Application.StartupPath & "/data/NotesData.mdb" _
                             & ";Mode=Share Deny None;Extended Properties=""""" _
                             & ";Jet OLEDB:System database="""";Jet OLEDB:Registry Path=""""" _
                             & ";Jet OLEDB:Database Password=""""" _
                             & ";Jet OLEDB:Engine Type=5" _
                             & ";Jet OLEDB:Database Locking Mode=1;Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1" _
                             & ";Jet OLEDB:New Database Password="""";Jet OLEDB:Create System Database=False;Jet OLEDB:Encrypt Database=False" _
                             & ";Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;Jet OLEDB:SFP=False"
        connData.Open()

        dadCates.SelectCommand = New OleDbCommand("Select * from Category", connData)
        dadCates.SelectCommand.CommandType = CommandType.Text
        dadCates.SelectCommand.ExecuteNonQuery()
        dadCates.Fill(tblCates)

        ' Only these columns of Notes are loaded, so any other column of that table is not
        ' available from tblNotes.
        dadNotes.SelectCommand = New OleDbCommand("Select id,name,pid,type,isFav,AddDate,LastDate,Length from Notes", connData)
        dadNotes.SelectCommand.CommandType = CommandType.Text
        dadNotes.SelectCommand.ExecuteNonQuery()
        dadNotes.Fill(tblNotes)

        ' The connection is closed once both tables are filled; UpdateTable opens it again for
        ' each save.
        connData.Close()

    End Sub


    Private Sub InitSoftware()
        ' The language file name is the registry Language value plus ".lang". Every localized
        ' caption set below comes from the constants this call fills.
        Resource.InitResourceString(regGeneral.GetValue("Language", "SimplifiedChinese,[cn]") + ".lang")

        Me.Text = SOFTWARE_NAME
        Me.tbpTree.Text = TREE_TITLE

        Me.tbpFav.Text = FAVOURATE_TITLE


        tbpFinded.Text = FINDED_TITLE

        ckbTitle.Text = PANEL_FIND_OPTION_TITLE
        ckbContent.Text = PANEL_FIND_OPTION_CONTENT
        ckbSubFolders.Text = PANEL_FIND_OPTION_SUB_FOLDERS

        ' Window layout, font, colours and panel visibility are applied only when a registry root
        ' path was obtained.
        If rootPath <> "" Then
            With regCommon
                ' The window is maximized by default. Otherwise it is restored from the saved
                ' Left, Top, Width and Height, which default to 160, 160, 700 and 480.
                If .GetValue("MaxOrNot", True) = True Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                    Me.StartPosition = FormStartPosition.Manual
                    Me.Location = New Point(.GetValue("Left", 160), .GetValue("Top", 160))
                    Me.Size = New System.Drawing.Size(.GetValue("Width", 700), .GetValue("Height", 480))
                End If
            End With

            Dim initFont As Font
            Dim strFontName, strFontSize As String
            regFont = SReg.OpenSubKey(regSetting, "Font")
            With regFont
                strFontName = .GetValue("IFontName", DEFAULT_INTERFACE_FONT_NAME)
                strFontSize = .GetValue("IFontSize", DEFAULT_INTERFACE_FONT_SIZE)
                ' The size is stored as a string and converted with CSng. GraphicsUnit.Pixel makes
                ' it a pixel size rather than a point size.
                initFont = New Font(strFontName, CSng(strFontSize), FontStyle.Regular, GraphicsUnit.Pixel)

                Me.Font = initFont
            End With

            regColor = SReg.OpenSubKey(regSetting, "Color")
            With regColor


                ' Colours are stored as ARGB integers, so they go through Color.FromArgb, with
                ' ToArgb values as defaults.
                Tree.BackColor = Color.FromArgb(.GetValue("TreeBackColor", Color.White.ToArgb))

                lstFav.ForeColor = Color.FromArgb(.GetValue("ListForeColor", Color.Black.ToArgb))
                lstFav.BackColor = Color.FromArgb(.GetValue("ListBackColor", Color.White.ToArgb))
                lstFinded.ForeColor = Color.FromArgb(.GetValue("ListForeColor", Color.Black.ToArgb))
                lstFinded.BackColor = Color.FromArgb(.GetValue("ListBackColor", Color.White.ToArgb))

                Tree.Refresh()
                lstFav.Refresh()
                lstFinded.Refresh()

            End With
            ' One registry value, TreeView, drives both the left panel's visibility and the menu
            ' check mark.
            pnlLeft.Visible = regGeneral.GetValue("TreeView", True)
            SplitterMain.PerformLayout()
            mnuViewTree.Checked = regGeneral.GetValue("TreeView", True)
        End If
    End Sub


    ''' <summary>
    ''' Builds the tree from the root category row, which has parent ID -1. OpenCate loads the
    ''' root's direct children, and Expand then raises Tree_AfterExpand, which loads one level
    ''' further. InitTreeNodes runs last because it reads cateColor and noteColor from the registry
    ''' and recolours every loaded node. The favourites list is filled on a separate thread.
    ''' </summary>
    Public Sub MakeTree()
        Dim rowRoot As DataRow
        rowRoot = FindParentCateRow(tblCates, -1)
        If rowRoot IsNot Nothing Then
            rootNode = New CateNode(rowRoot("name"), rowRoot("ID"), rowRoot("PID"), rowRoot("AddDate"), rowRoot("LastDate"), _
                rowRoot("SubCates"), rowRoot("Notes"), cateColor)
            Tree.Nodes.Add(rootNode)

            OpenCate(rootNode)
            Tree.SelectedNode = rootNode
            rootNode.Expand()
            If regGeneral.GetValue("ExpandWhenStart", True) = True Then
                ' The saved TreeStartPath value is passed to the root node's GetSubNodeViaPath
                ' only when ExpandWhenStart is on, which is the default.
                rootNode.GetSubNodeViaPath(regGeneral.GetValue("TreeStartPath"))

            End If
        End If
        InitTreeNodes(rootNode)

        Dim thrdLoadFav As Thread = New Thread(AddressOf InitFavList)
        thrdLoadFav.Start()

    End Sub

    ''' <summary>
    ''' Recursively gives note nodes noteColor and category nodes cateColor, and sets each node's
    ''' background to the tree's. The two colours are re-read only when the argument is the form's
    ''' root node, so a full pass reads them once before the recursion.
    ''' </summary>
    Private Sub InitTreeNodes(ByVal rootNode As MyNode)
        If Me.rootNode Is rootNode Then
            cateColor = Color.FromArgb(regColor.GetValue("TreeCategoryColor", Color.Black.ToArgb))
            noteColor = Color.FromArgb(regColor.GetValue("TreeNoteColor", Color.Blue.ToArgb))
            Me.rootNode.BackColor = Me.rootNode.TreeView.BackColor
        End If
        ' A note node has no children to walk.
        If rootNode.isCate = False Then Exit Sub
        Dim nodeWalker As MyNode
        For Each nodeWalker In rootNode.Nodes
            If Not nodeWalker.isCate Then
                nodeWalker.ForeColor = noteColor
            Else
                nodeWalker.ForeColor = cateColor
                InitTreeNodes(nodeWalker)
            End If
            nodeWalker.BackColor = rootNode.TreeView.BackColor
        Next

    End Sub


    Private Sub NoteBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again when ShowInTaskbar rebuilds the window, which would build it twice.
        RemoveHandler MyBase.Load, AddressOf NoteBook_Load
        ' Opens the registry keys in order: software root, root key, common, Setting, then
        ' General. Every later step reads from these fields.
        rootPath = SReg.RegisterSoftwareName(SOFTWARE_NAME)
        regRoot = SReg.OpenSubKey(rootPath, True)

        regCommon = SReg.OpenSubKey(regRoot, "common")
        regSetting = SReg.OpenSubKey(rootPath & "\Setting", True)

        regGeneral = SReg.OpenSubKey(regSetting, "General")

        InitDataTable()
        InitSoftware()
        Resource.InitMainMenu(Me)
        Resource.InitToolBar(Me)

        MakeTabControlMenu()
        MakeTreeMenu()

        ' The form is shown before MakeTree, so the window appears while the tree is built and
        ' favourites load.
        Me.Show()
        MakeTree()
        ' ExitNormally is set to False on every start, and it also defaults to False. So repair
        ' runs on the first start and after any session that did not write True back to it before
        ' ending.
        If regCommon.GetValue("ExitNormally", False) = False Then
            mnuRepair_Click(sender, e)
        End If
        regCommon.SetValue("ExitNormally", False)
    End Sub

    ''' <summary>
    ''' Re-applies settings after they change: captions, layout, font and colours, menus and
    ''' toolbar, tree node colours, and each open viewer. Every tab in Viewers is cast to
    ''' NoteTabPage, so the loop expects only that type there.
    ''' </summary>
    Protected Sub RefreshDisplay()
        InitSoftware()
        Resource.InitMainMenu(Me)
        Resource.InitToolBar(Me)
        Tree.Refresh()
        InitTreeNodes(rootNode)

        For Each viewerPage As TabPage In Viewers.TabPages
            CType(viewerPage, NoteTabPage).viewer.InitVeiwer()
        Next
    End Sub

    Private Sub NoteBook_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub NoteBook_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub NoteBook_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    ''' <summary>
    ''' Sets the window title to the selected note's name panel text, then "--", then the software
    ''' name, or to the name alone when no tab is selected.
    ''' </summary>
    Private Sub SetTitle()
        If Viewers.SelectedTab IsNot Nothing Then
            Dim curNoteTabPage As NoteTabPage = CType(Viewers.SelectedTab, NoteTabPage)
            If curNoteTabPage Is Nothing Then
                Me.Text = SOFTWARE_NAME
                Exit Sub
            End If
            Me.Text = curNoteTabPage.viewer.pnlName.Text & "--" & SOFTWARE_NAME
        Else
            Me.Text = SOFTWARE_NAME
        End If

    End Sub
    ''' <summary>
    ''' Returns BOTHOK less CATEOK if the category save fails or is not requested, and less NOTEOK
    ''' for notes, so UPDATEFAILED when neither was saved. A non-null argument only requests the
    ''' save: tblCates and tblNotes are always the tables written.
    ''' </summary>
    Private Function UpdateTable(Optional ByVal CatesTable As DataTable = Nothing, Optional ByVal NotesTable As DataTable = Nothing) As Integer
        Dim Ret As Integer = BOTHOK
        If CatesTable IsNot Nothing Then
            Try
                connData.Open()
                dadCates.Update(tblCates)
                tblCates.AcceptChanges()
            Catch exp As Exception
                MsgBox(exp.ToString, MsgBoxStyle.OKOnly, DATA_BASE_ERROR)
                ' On failure the error is shown and the pending row changes stay in the table. The
                ' caller decides whether to reject them, as mnuNewCate_Click does.
                Ret = Ret - CATEOK
            Finally
                ' Runs whether Update succeeded or threw, because each save opens the connection
                ' itself.
                If connData.State = ConnectionState.Open Then connData.Close()
            End Try
        Else
            Ret = Ret - CATEOK

        End If

        If NotesTable IsNot Nothing Then
            Try
                connData.Open()
                dadNotes.Update(tblNotes)
                tblNotes.AcceptChanges()
            Catch exp As Exception
                MsgBox(exp.ToString, MsgBoxStyle.OKOnly, DATA_BASE_ERROR)
                Ret = Ret - NOTEOK
            Finally
                If connData.State = ConnectionState.Open Then connData.Close()
            End Try
        Else
            Ret = Ret - NOTEOK
        End If
        Return Ret

    End Function

    ''' <summary>
    ''' Collapses every expanded sibling of selfNode under the same parent. The root has no parent,
    ''' so it is skipped.
    ''' </summary>
    Private Sub CloseOtherCates(ByVal selfNode As MyNode)
        If selfNode Is rootNode Then
            Exit Sub
        End If

        Dim nodeTravel As MyNode
        For Each nodeTravel In selfNode.Parent.Nodes

            If nodeTravel IsNot selfNode And nodeTravel.IsExpanded Then
                nodeTravel.Collapse()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans every row of both tables for rows whose parent ID equals node.nid, adds category nodes
    ''' and then note nodes, and sorts the result. Nothing here checks whether the children are
    ''' already present; isVisited in Tree_AfterExpand keeps a category from being loaded twice.
    ''' </summary>
    Private Sub OpenCate(ByVal node As CateNode)
        Dim nodeRows As DataRow
        Dim cateNode As CateNode
        Dim noteNode As NoteNode
        For Each nodeRows In tblCates.Rows
            If nodeRows("Pid") = node.nid Then
                cateNode = New CateNode(nodeRows("name").ToString, nodeRows("ID"), nodeRows("PID"), nodeRows("AddDate"), nodeRows("LastDate"), _
                    nodeRows("SubCates"), nodeRows("Notes"), cateColor)
                node.Nodes.Add(cateNode)
            End If
        Next

        For Each nodeRows In tblNotes.Rows
            If nodeRows("pid") = node.nid Then
                noteNode = New NoteNode(nodeRows("name").ToString, nodeRows("ID"), nodeRows("PID"), nodeRows("AddDate"), nodeRows("LastDate"), nodeRows("Type").ToString, nodeRows("Length"), noteColor)

                node.Nodes.Add(noteNode)
            End If
        Next
        node.SortByAlpha()
    End Sub

    ''' <summary>
    ''' Selecting a category enables new-category and rename but disables open-note and
    ''' add-to-favourites. EnableNoteMenuItem reverses exactly those four, and every other item is
    ''' enabled in both.
    ''' </summary>
    Private Sub EnableCateMenuItem()
        mnuCopyTo.Enabled = True
        mnuMoveTo.Enabled = True
        mnuDelete.Enabled = True
        mnuImport.Enabled = True
        mnuExport.Enabled = True
        mnuExit.Enabled = True

        mnuNewCate.Enabled = True
        mnuRename.Enabled = True

        mnuOpenNote.Enabled = False
        mnuNewNote.Enabled = True
        mnuRenameNote.Enabled = True
        mnuAddToFav.Enabled = False

        tbbMoveTo.Enabled = True
        tbbImport.Enabled = True
    End Sub
    Private Sub EnableNoteMenuItem()
        mnuCopyTo.Enabled = True
        mnuMoveTo.Enabled = True
        mnuDelete.Enabled = True
        mnuImport.Enabled = True
        mnuExport.Enabled = True
        mnuExit.Enabled = True

        mnuNewCate.Enabled = False
        mnuRename.Enabled = False

        mnuOpenNote.Enabled = True
        mnuNewNote.Enabled = True
        mnuRenameNote.Enabled = True
        mnuAddToFav.Enabled = True

        tbbMoveTo.Enabled = True
        tbbImport.Enabled = True
    End Sub

    ''' <summary>
    ''' Selection decides which menu items are enabled. Because Tree_MouseDown selects before it
    ''' rebuilds the context menu, the cloned items pick up this state.
    ''' </summary>
    Private Sub Tree_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree.AfterSelect
        If DirectCast(e.Node, MyNode).isCate Then
            EnableCateMenuItem()
        Else
            EnableNoteMenuItem()
        End If
    End Sub



    ''' <summary>
    ''' A node's own children were added when its parent expanded, so this handler loads the next
    ''' level: the contents of each child category. This lets those children show expand markers.
    ''' For example, expanding the root loads the children of each top-level category.
    ''' </summary>
    Private Sub Tree_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree.AfterExpand
        If regGeneral.GetValue("CloseWhenExpand") = True Then
            CloseOtherCates(CType(e.Node, MyNode))
        End If

        Dim nodeWalker As MyNode
        ' Only category nodes are expected to expand, since OpenCate attaches children only to
        ' categories.
        If CType(e.Node, CateNode).isVisited = False Then

            For Each nodeWalker In e.Node.Nodes
                If nodeWalker.isCate Then
                    OpenCate(CType(nodeWalker, CateNode))
                End If
            Next
            CType(e.Node, CateNode).isVisited = True
        End If

    End Sub

    ''' <summary>
    ''' Selects the node under the pointer first, so both the context menu and a drag act on that
    ''' node. A right-click rebuilds and shows mnuTree; a left-click records the node as DragedNode.
    ''' </summary>
    Private Sub Tree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Tree.MouseDown

        Dim nodeSelected As MyNode
        nodeSelected = Tree.GetNodeAt(e.X, e.Y)
        If nodeSelected Is Nothing Then Exit Sub
        Tree.SelectedNode = nodeSelected

        If e.Button = MouseButtons.Right And Not nodeSelected Is Nothing Then
            MakeTreeMenu()
            mnuTree.Show(Tree, New Point(e.X, e.Y))
        ElseIf e.Button = MouseButtons.Left Then
            DragedNode = nodeSelected

        End If
    End Sub

    Private Sub Tree_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree.MouseHover
    End Sub

    ''' <summary>
    ''' Walks upward from nodeHe, stopping at rootNode, and returns True if any parent on the way is
    ''' nodeMe. With root&gt;A&gt;B&gt;C, IsMySon(A, C) checks C's parent B, then B's parent A, and
    ''' returns True. If nodeHe is rootNode, the loop never runs and the result is False.
    ''' </summary>
    Private Function IsMySon(ByVal nodeMe As MyNode, ByVal nodeHe As MyNode) As Boolean
        Dim nodeWalker As MyNode = nodeHe
        While nodeWalker IsNot rootNode
            If nodeWalker.Parent Is nodeMe Then
                Return True
            End If
            nodeWalker = nodeWalker.Parent
        End While
        Return False

    End Function

    Private Sub Tree_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Tree.MouseUp
        Dim nodeDestination As MyNode
        nodeDestination = Tree.SelectedNode

        If Not DragedNode Is Nothing Then
            ' A drop qualifies only if the target is not the dragged node's parent, not a sibling
            ' of it, and not one of its descendants.
            If Not DragedNode.Parent Is nodeDestination And _
                Not nodeDestination.Parent Is DragedNode.Parent And Not IsMySon(DragedNode, nodeDestination) Then
                If nodeDestination.isCate = False Then
                End If

            End If
        End If

        ' The drag flag and the cursor are reset on every mouse-up, whether or not a drop
        ' qualified.
        isDragging = False
        Tree.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub mnuNewCate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewCate.Click

        Dim nodeCurrentCate As CateNode = Tree.SelectedNode
        Dim strNewCateName As String
        If nodeCurrentCate.isCate = False Then
            MsgBox(NEW_CATE_WRONG_PLACE)
            Exit Sub
        End If

        strNewCateName = InputBox(NEW_CATE_NAME, NEW_CATE_TITLE, NEW_CATE_DEFAULT_NAME)
        ' Re-prompts while a sibling category already has the same trimmed name. A cancelled
        ' InputBox returns an empty string, which the check after the loop turns into an exit.
        Do While CateExist(strNewCateName, CType(Tree.SelectedNode, CateNode))
            MsgBox(NEW_CATE_REPEAT)
            strNewCateName = InputBox(NEW_CATE_NAME, NEW_CATE_TITLE, NEW_CATE_DEFAULT_NAME)
        Loop

        If strNewCateName = "" Then Exit Sub

        Dim NewID As Long = GenerateID(tblCates, tblNotes)
        Dim rowCate As DataRow
        rowCate = tblCates.NewRow
        With rowCate
            .Item("name") = strNewCateName
            .Item("id") = NewID
            .Item("AddDate") = Today
            .Item("LastDate") = Today
            .Item("PID") = CType(Tree.SelectedNode, MyNode).nid
            ' A new category starts with zero subcategories and zero notes.
            .Item("subCates") = 0
            .Item("notes") = 0
        End With

        tblCates.Rows.Add(rowCate)

        ' CATEOK means the new category row reached the database.
        If UpdateTable(tblCates) = CATEOK Then
            Dim nodeNewCate As CateNode

            nodeNewCate = New CateNode(rowCate("name"), rowCate("ID"), rowCate("PID"), rowCate("AddDate"), rowCate("LastDate"), _
                rowCate("SubCates"), rowCate("Notes"), cateColor)
            ' After a successful save, the new node is added under the selected category, which is
            ' re-sorted and has its subcategory count and title updated. If the save fails,
            ' RejectChanges drops the added row together with any other unsaved category changes.
            With CType(Tree.SelectedNode, CateNode)
                .Nodes.Add(nodeNewCate)
                .SortByAlpha()
                .nSubCates += 1
                .SetTitle()
            End With
        Else : tblCates.RejectChanges()
        End If

    End Sub

    ''' <summary>
    ''' Compares trimmed names only among rows whose PID is the category's nid. For example, " Work"
    ''' and "Work " count as the same name.
    ''' </summary>
    Private Function CateExist(ByVal newCateName As String, ByVal Category As CateNode) As Boolean

        Dim rowTraveller As DataRow
        For Each rowTraveller In tblCates.Rows
            If rowTraveller("PID") = Category.nid Then
                If Trim(CType(rowTraveller("name"), String)) = Trim(newCateName) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Decrements the parent's subcategory or note count, depending on the node's kind. A node
    ''' without a parent changes nothing, and neither the database nor the parent's title is touched
    ''' here.
    ''' </summary>
    Private Sub DecreParent(ByVal curNode As MyNode)
        If curNode.Parent IsNot Nothing Then
            Dim parentNode As CateNode
            If curNode.isCate Then
                parentNode = CType(curNode.Parent, CateNode)
                parentNode.nSubCates -= 1

            Else
                parentNode = CType(curNode.Parent, CateNode)
                parentNode.nNotes -= 1
            End If
        End If
    End Sub


End Class
