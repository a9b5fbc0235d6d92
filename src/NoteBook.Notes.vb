' Manages the notebook's category-and-note tree, the tabs of open notes and the app's shutdown,
' keeping tree nodes in step with rows of tblCates and tblNotes. Most edits change the DataTable
' rows first, commit them with UpdateTable, and call RejectChanges when the commit does not report
' success. Each open note is a NoteTabPage in Viewers, whose viewer's panels hold the note's id,
' name, dates, type and length; the tree and tab code find notes through these panels. A new note
' gets a database row with a placeholder parent as soon as it is created. The DlgSaveNote dialog
' later files it into a category, answering through its SaveNote event and the
' isSaveNewNoteComplete flag. On exit, ExitApp closes every tab, saves the tree and writes the
' window settings to the registry.
Imports ControlsLib

Partial Public Class NoteBook
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    '默认颜色

#Region "Tree view"
    ''' <summary>
    ''' Maps nid to node for rootNode and for every category below it, recursing only through
    ''' categories, so notes never enter the table. Hashtable.Add throws if two categories share an
    ''' nid. The function never sets its result, so it returns False.
    ''' </summary>
    Private Function MakeCateNodesHashTable(ByVal hashNodes As Hashtable, ByVal rootNode As MyNode) As Boolean
        hashNodes.Add(rootNode.nid, rootNode)
        Dim node As MyNode
        For Each node In rootNode.Nodes
            If node.isCate Then
                MakeCateNodesHashTable(hashNodes, node)
            End If
        Next
    End Function
    ''' <summary>
    ''' Opens connData only if it is not open already, hands the whole tree to
    ''' NoteData.SaveTreeBeforeExit, and closes the connection again if it is open afterwards.
    ''' </summary>
    Private Function SaveTree() As Boolean
        Dim nd As NoteData
        nd = New NoteData(connData)
        If connData.State <> ConnectionState.Open Then
            connData.Open()
        End If
        If nd.SaveTreeBeforeExit(rootNode) Then
        End If
        If connData.State = ConnectionState.Open Then
            connData.Close()
        End If
    End Function

    ''' <summary>
    ''' The note or category is looked up in its own table by id. Its old and new parents' counters
    ''' and titles are adjusted, and the tree node and the row's pid are moved together. The
    ''' destination is re-sorted after the node joins it. When no row matches, nothing moves, but
    ''' UpdateTable still runs.
    ''' </summary>
    Private Function MoveNode(ByVal node As MyNode, ByVal DestCate As CateNode)
        Dim row As DataRow
        Dim tbl As DataTable
        If node.isCate Then
            tbl = tblCates
        Else
            tbl = tblNotes
        End If
        For Each row In tbl.Rows
            If row("id") = node.nid Then
                If node.isCate Then
                    CType(node.Parent, CateNode).nSubCates -= 1
                    DestCate.nSubCates += 1
                Else
                    CType(node.Parent, CateNode).nNotes -= 1
                    DestCate.nNotes += 1
                End If
                CType(node.Parent, CateNode).SetTitle()
                DestCate.SetTitle()

                ' Removal must come before the add, since a TreeNode can belong to only one
                ' collection at a time.
                node.Parent.Nodes.Remove(node)
                row("pid") = DestCate.nid
                DestCate.Nodes.Add(node)
                DestCate.SortByAlpha()
                node.nPid = DestCate.nid
                ' Mono's tree selects no node once the selected one is removed, unlike Windows'.
                Tree.SelectedNode = node
                Exit For
            End If
        Next
        ' Unless both tables are saved, both are rolled back, because a row in either one may have
        ' changed.
        If UpdateTable(tblCates, tblNotes) <> BOTHOK Then
            tblCates.RejectChanges()
            tblNotes.RejectChanges()
        End If
    End Function
    Private Sub mnuCopyTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyTo.Click

    End Sub

    ''' <summary>
    ''' Opens the shared save dialog in MoveNote mode. The move itself happens later in
    ''' DlgSaveNote_SaveNote when the dialog raises SaveNote.
    ''' </summary>
    Private Sub mnuMoveTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveTo.Click
        Dim node As MyNode
        Dim regx As System.Text.RegularExpressions.Regex
        Dim path As String
        node = Tree.SelectedNode
        ' Strips counters in parentheses from the path. For example, "Root(2,5)\Work(0,3)" becomes
        ' "Root\Work", so the dialog receives plain category names.
        regx = New System.Text.RegularExpressions.Regex("\([0-9]*,[0-9]*\)")
        If Not Tree.SelectedNode Is Nothing Then
            path = regx.Replace(Tree.SelectedNode.FullPath, "")
        End If
        If DlgSaveNote Is Nothing Then
            ' The dialog is created once and reused, so every property below is set again on each
            ' call, because the last caller's values linger.
            DlgSaveNote = New DlgSaveNote(tblCates)
        End If
        DlgSaveNote.Font = Font
        DlgSaveNote.cateColor = cateColor
        DlgSaveNote.noteColor = noteColor
        DlgSaveNote.treePath = path
        DlgSaveNote.Text = Resource.DIALOG_SAVE_MOVE_TO_TITLE
        DlgSaveNote.MaxNoteNameLength = MAX_NOTE_NAME_LENGTH
        DlgSaveNote.action = Global.NoteBook.DlgSaveNote.ActionType.MoveNote
        DlgSaveNote.ShowDialog()
    End Sub

    ''' <summary>
    ''' Note nodes go to DelNote and category nodes to DelCate, which deletes the whole subtree.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Dim node As MyNode
        node = Tree.SelectedNode
        If MsgBox(Resource.REMOVE_CONFIRM & """" & node.Text & """", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If Not node.isCate Then
                DelNote(node)
            ElseIf node.isCate Then
                DelCate(node)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The row is marked deleted and committed. Only on success is the parent's counter lowered,
    ''' any open tab of the note closed and the node removed. On failure only tblNotes is rolled
    ''' back and the tree is left as it was.
    ''' </summary>
    Private Function DelNote(ByVal note As NoteNode) As Boolean
        Dim row As DataRow
        Dim pageNote As NoteTabPage

        For Each row In tblNotes.Rows
            If note.nid = row("id") Then
                row.Delete()
                Exit For
            End If
        Next
        If UpdateTable(tblCates, tblNotes) = BOTHOK Then
            DecreParent(note)
            CType(note.Parent, CateNode).SetTitle()
            For Each pageNote In Viewers.TabPages
                ' Tab ids are held as panel text, so they are parsed before being compared with
                ' the node's nid.
                If CDbl(pageNote.viewer.pnlID.Text.Trim) = note.nid Then
                    Viewers.TabPages.Remove(pageNote)
                    ' As in CloseNote, the page now selected may be left hidden under Mono.
                    If Not Viewers.SelectedTab Is Nothing Then Viewers.SelectedTab.Show()
                    Exit For
                End If
            Next
            ' Mono's tree may select no node when the selected one is removed, unlike Windows'.
            Tree.SelectedNode = note.Parent
            note.Remove()
            InitFavList()
            Return True
        Else
            tblNotes.RejectChanges()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Deletes children before the category itself. If any direct note fails to delete, the
    ''' function stops and the category row stays. Subcategories are handled by recursion.
    ''' </summary>
    Private Function DelCate(ByVal Category As CateNode) As Boolean
        Dim nd As MyNode
        Dim row As DataRow
        Dim childNodes() As TreeNode
        If Category.Parent Is Nothing Then
            MsgBox(Resource.REMOVE_ROOT)
            Exit Function
        End If
        ' The children are copied into an array first because DelNote and DelCate remove nodes
        ' from Category.Nodes, and enumerating that collection while it shrinks would fail.
        ' Expanding loads the children of its subcategories, which their own deletes need.
        Category.Expand()
        ReDim childNodes(Category.Nodes.Count - 1)
        Category.Nodes.CopyTo(childNodes, 0)
        ' Only a category with no subcategories gets a progress dialog. Its step count comes from
        ' nNotes, with one step per child note.
        If Category.nSubCates = 0 Then
            Dim dlgDelNote As DlgProgress

            dlgDelNote = New DlgProgress("Delete Notes", Category.nNotes, 0, 1)
            dlgDelNote.Show()
            For Each nd In childNodes
                dlgDelNote.PerformStep(nd.nName)

                If Not DelNote(nd) Then
                    dlgDelNote.Close()
                    ' The category stays while a note in it does.
                    Exit Function
                End If
            Next
            dlgDelNote.Close()
        Else
            For Each nd In childNodes
                If nd.isCate Then
                    DelCate(nd)
                ElseIf Not DelNote(nd) Then
                    Exit Function
                End If
            Next
        End If
        'delete node in dbTable
        For Each row In tblCates.Rows
            If row("id") = Category.nid Then
                row.Delete()
                Exit For
            End If
        Next
        ' The category's row is committed on its own, as its notes were already committed one by
        ' one in DelNote.
        If UpdateTable(tblCates, Nothing) = CATEOK Then
            'delete node in tree
            DecreParent(Category)
            CType(Category.Parent, CateNode).SetTitle()
            ' As in DelNote, for Mono.
            Tree.SelectedNode = Category.Parent
            Category.Remove()
        Else
            tblCates.RejectChanges()
        End If
    End Function

    ''' <summary>
    ''' Returns True for an open note and also brings its tab to the front as a side effect, which
    ''' lets OpenNote stop there.
    ''' </summary>
    Private Function isNoteOpened(ByVal id As Long) As Boolean
        Dim pageNote As NoteTabPage

        For Each pageNote In Viewers.TabPages
            If CDbl(pageNote.viewer.pnlID.Text) = id Then
                Viewers.SelectedTab = pageNote
                Return True

            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Opens the note in a tab of its own, or selects its tab when it is open already.
    ''' </summary>
    Private Sub OpenNote(ByVal id As Long, ByVal isNew As Boolean)
        If isNoteOpened(id) Then Exit Sub
        ' Only the types "*.htm" and "*.html" get an HtmlViewer. Every other type, including
        ' "*.xml", opens as plain text.
        Dim row As DataRow = FindNoteRow(tblNotes, id)
        Dim viewer As BaseViewer
        If row("type") = "*.htm" Or row("type") = "*.html" Then
            viewer = New HtmlViewer
        Else
            viewer = New PlainTextViewer
        End If
        viewer.connData = connData
        ' The viewer's panels are filled from the row here, and later code reads the note's id and
        ' metadata back from them.
        viewer.DisplayNote(row("name"), id, row("pid"), row("AddDate"), row("LastDate"), row("type"), row("Length"))
        viewer.SourceText = New NoteData(connData).GetNoteText(id)
        ' Loading the text marked the note changed; it is not.
        viewer.isChanged = False
        viewer.pnlChange.Text = ""
        Dim pageNote As New NoteTabPage
        pageNote.viewer = viewer
        pageNote.isNew = isNew
        pageNote.Text = viewer.MakeShortName()
        pageNote.ToolTipText = viewer.pnlName.Text
        viewer.Dock = DockStyle.Fill
        pageNote.Controls.Add(viewer)
        Viewers.TabPages.Add(pageNote)
        Viewers.SelectedTab = pageNote
        ' Rendering is run only after the page is added and selected.
        If TypeOf viewer Is HtmlViewer Then CType(viewer, HtmlViewer).ViewIt()
        SetTitle()
    End Sub
    Private Sub mnuOpenNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenNote.Click
        OpenNote(CType(Tree.SelectedNode, NoteNode).nid, False)
    End Sub
    ''' <summary>
    ''' The default name counts open tabs, so with two tabs open the note is called "New Note 3".
    ''' GenerateID is given both tables. If the row cannot be committed, it is rolled back and no
    ''' tab opens.
    ''' </summary>
    Private Sub NewNote(ByVal type As String)
        Dim nid As Long
        Dim nname As String
        Dim row As DataRow

        nid = GenerateID(tblCates, tblNotes)
        nname = "New Note " & (Viewers.TabCount + 1).ToString
        row = tblNotes.NewRow
        With row
            .Item("name") = nname
            .Item("id") = nid
            .Item("isfav") = False
            .Item("AddDate") = Today
            .Item("LastDate") = Today
            ' BADNODE_DEFAULTPID is a placeholder parent. The row is saved at once so the id is
            ' reserved, and RemoveNewNote deletes it if the new note is discarded unsaved.
            .Item("pid") = BADNODE_DEFAULTPID 'temporary parentID
            .Item("type") = Trim(type)
            .Item("length") = 0
        End With
        tblNotes.Rows.Add(row)
        If UpdateTable(tblCates, tblNotes) = BOTHOK Then
            OpenNote(nid, True)
        Else
            tblNotes.RejectChanges()
        End If
    End Sub
    Private Sub mnuNewNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewNote.Click
        NewNote(DEFAULT_NOTE_TYPE)
    End Sub
    ''' <summary>
    ''' The file type comes from the menu text, from the first "*" up to the first ")", keeping what
    ''' comes before the first comma. For example, "Plain (*.txt,*.text)" yields "*.txt".
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewPlain.Click, mnuNewHtml.Click, mnuNewXml.Click
        Dim title As String
        Dim newType() As String
        title = CType(sender, MenuItem).Text
        title = title.Substring(title.IndexOf("*"), _
                title.IndexOf(")") - title.IndexOf("*"))
        newType = title.Split(",")
        NewNote(newType(0))
    End Sub


#End Region

    ''' <summary>
    ''' Recounts each category's direct subcategories and direct notes by scanning both tables for
    ''' matching pid. The work grows with categories times all rows. The results are written to the
    ''' SubCates and notes columns and then committed.
    ''' </summary>
    Private Function RepairCateSubCounter() As Boolean
        'recalculate subcates and notes of every cate node
        Dim rowCate As DataRow
        Dim rowNote As DataRow
        Dim row As DataRow
        Dim nSubCates As Integer
        Dim nNotes As Integer
        For Each rowCate In tblCates.Rows
            For Each row In tblCates.Rows
                If row("pid") = rowCate("id") Then
                    nSubCates += 1
                End If
            Next
            For Each rowNote In tblNotes.Rows
                If rowNote("pid") = rowCate("id") Then
                    nNotes += 1
                End If
            Next
            rowCate("SubCates") = nSubCates
            rowCate("notes") = nNotes
            ' Resetting the counters here keeps one category's counts from carrying into the next.
            nSubCates = 0
            nNotes = 0
        Next
        If UpdateTable(tblCates, Nothing) = CATEOK Then
            Return True
        Else
            tblCates.RejectChanges()
            Return False
        End If
    End Function


    ''' <summary>
    ''' Checks rootNode itself, then searches depth first through categories only. It returns
    ''' Nothing when no loaded category has the id, because the function's default result is
    ''' Nothing.
    ''' </summary>
    Private Function FindCateInTree(ByVal id As Long, ByVal rootNode As MyNode) As MyNode
        Dim nd As MyNode
        Dim tmpN As MyNode

        If rootNode.nid = id Then
            Return rootNode
        End If
        For Each nd In rootNode.Nodes
            If nd.isCate Then
                If nd.nid = id Then
                    Return nd
                Else
                    tmpN = FindCateInTree(id, nd)
                    If Not tmpN Is Nothing Then
                        Return tmpN
                    End If
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Unlike FindCateInTree, this never tests rootNode itself. It checks notes among the children
    ''' and descends into each category, returning Nothing when none matches.
    ''' </summary>
    Private Function FindNoteInTree(ByVal id As Long, ByVal rootNode As MyNode) As MyNode
        Dim nd As MyNode
        Dim tmpN As MyNode

        For Each nd In rootNode.Nodes
            If Not nd.isCate Then
                If nd.nid = id Then
                    Return nd
                End If
            Else
                tmpN = FindNoteInTree(id, nd)
                If Not tmpN Is Nothing Then
                    Return tmpN
                End If
            End If

        Next
    End Function

    ''' <summary>
    ''' Builds the tree node from the viewer's panel text, so the panels must already hold the saved
    ''' values. It raises nNotes but leaves the title to the caller, and clears isNew so that
    ''' closing the tab will not delete the row.
    ''' </summary>
    Private Sub MakeNewNoteNode(ByVal tbpNote As NoteTabPage, ByVal category As CateNode)
        Dim nNote As NoteNode
        If Not tbpNote Is Nothing And Not category Is Nothing Then
            With tbpNote.viewer
                nNote = New NoteNode(.pnlName.Text, _
                    CType(.pnlID.Text, Long), _
                        category.nid, _
                        CType(.pnlAddDate.Text, Date), _
                        CType(.pnlLastDate.Text, DateTime), _
                        .pnlType.Text, CType(.pnlLength.Text, Integer), _
                        noteColor)
            End With
            category.Nodes.Add(nNote)
            category.nNotes += 1
            tbpNote.isNew = False
        End If
    End Sub

    Public Sub DlgSaveNote_SaveNote(ByVal sender As Object, ByVal e As Global.NoteBook.DlgSaveNote.SaveNoteEventArgs) Handles DlgSaveNote.SaveNote
        Dim tbp As NoteTabPage
        Dim node As MyNode
        tbp = CType(Viewers.SelectedTab, NoteTabPage)
        node = Tree.SelectedNode
        Dim cate As CateNode
        Dim sCurName As String
        Dim sCurID As String
        ' No category was picked, and the dialog has already said so.
        If e.pid = BADNODE_DEFAULTPID Then Exit Sub
        sCurName = e.noteName
        sCurID = CStr(e.pid)

        Select Case e.action
            Case Global.NoteBook.DlgSaveNote.ActionType.NewNote
                ' SaveNew receives the category id as a string and the name from the dialog. If it
                ' reports failure, nothing else in this case runs.
                If tbp.viewer.SaveNew(sCurID, sCurName, tblCates, tblNotes) Then
                    tbp.Text = tbp.viewer.MakeShortName()
                    tbp.ToolTipText = tbp.viewer.pnlName.Text

                    If (UpdateTable(Nothing, tblNotes) = NOTEOK) Then
                        Dim cateFind As CateNode
                        ' The category may not be loaded into the tree. In that case the note is
                        ' still saved and the flag set, but no node is added.
                        cateFind = FindCateInTree(CLng(sCurID), rootNode)
                        tbp.isNew = False
                        If Not cateFind Is Nothing Then
                            MakeNewNoteNode(tbp, cateFind)
                            cateFind.SetTitle()
                        End If
                        ' SaveNotes reads this flag once ShowDialog returns.
                        isSaveNewNoteComplete = True
                    Else
                        tblNotes.RejectChanges()
                        isSaveNewNoteComplete = False
                    End If

                    '更新cates table没有必要，因为subnote是动态计算的。
                End If
            Case Global.NoteBook.DlgSaveNote.ActionType.CopyNote
            Case Global.NoteBook.DlgSaveNote.ActionType.MoveNote
                ' The chosen category may not be loaded or visited in the tree yet: each category on
                ' the path to it is expanded from the root down, found by the ids of the dialog's
                ' tree, as a note or category of the same name may stand on the path. So its rows
                ' are loaded before the moved node is added, and not read in again after.
                Dim ids As New Stack
                ' The ids are pushed from the picked node up to the root. Because a Stack
                ' enumerates last-in first, the loop below visits the root first. For a pick of
                ' Root > Work, Work is pushed, then Root, and Root is expanded before Work. cate
                ' ends up as the picked category.
                Dim picked As MyNode = DlgSaveNote.Tree.SelectedNode
                Do Until picked Is Nothing
                    ids.Push(picked.nid)
                    picked = picked.Parent
                Loop
                For Each id As Long In ids
                    cate = FindCateInTree(id, rootNode)
                    cate.Expand()
                Next
                ' Moving a category into itself, or into its own subcategory, is refused. A note
                ' and a category may have the same id, so the nodes are compared, not their ids.
                If node IsNot cate And Not IsMySon(node, cate) Then
                    MoveNode(node, cate)
                Else
                    MsgBox(Resource.DIALOG_SAVE_MOVE_TO_WRONG_NODE, , Resource.SOFTWARE_NAME)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' For a new note, the dialog chooses name and category, and the result comes back through
    ''' isSaveNewNoteComplete. Otherwise the viewer writes into tblNotes. Once the commit succeeds,
    ''' the matching tree node gets the new name, length and today's date.
    ''' </summary>
    Private Function SaveNotes(ByVal curTabPage As NoteTabPage) As Boolean
        Dim nd As MyNode
        Dim regx As System.Text.RegularExpressions.Regex
        Dim path As String
        If curTabPage.isNew Then
            regx = New System.Text.RegularExpressions.Regex("\([0-9]*,[0-9]*\)")
            If Not Tree.SelectedNode Is Nothing Then
                path = regx.Replace(Tree.SelectedNode.FullPath, "")
            End If
            If DlgSaveNote Is Nothing Then
                DlgSaveNote = New DlgSaveNote(tblCates)
            End If
            DlgSaveNote.treePath = path
            DlgSaveNote.Text = curTabPage.viewer.pnlName.Text
            DlgSaveNote.MaxNoteNameLength = MAX_NOTE_NAME_LENGTH
            DlgSaveNote.action = Global.NoteBook.DlgSaveNote.ActionType.NewNote
            ' The dialog's SaveNote saves the selected tab.
            Viewers.SelectedTab = curTabPage
            isSaveNewNoteComplete = False
            DlgSaveNote.ShowDialog()
            ' This returns what this dialog's SaveNote event left in the flag.
            Return isSaveNewNoteComplete
        Else
            curTabPage.viewer.Save(tblNotes)
            curTabPage.Text = curTabPage.viewer.MakeShortName()
            If UpdateTable(Nothing, tblNotes) = NOTEOK Then
                nd = FindNoteInTree(CLng(curTabPage.viewer.pnlID.Text), rootNode)
                If Not nd Is Nothing Then
                    nd.nName = curTabPage.viewer.pnlName.Text
                    nd.Text = nd.nName
                    nd.nLastDate = Today
                    CType(nd, NoteNode).nLength = CLng(curTabPage.viewer.pnlLength.Text)
                End If
                Return True
            Else
                tblNotes.RejectChanges()
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Each tab is shown and selected before saving because the new-note path saves the selected
    ''' tab. It stops at the first failure, and tabs already saved stay saved.
    ''' </summary>
    Private Function SaveNotes(ByVal tabPages As System.Windows.Forms.TabControl.TabPageCollection) As Boolean
        Dim pageNote As NoteTabPage
        Dim nCount As Integer
        nCount = 0
        For Each pageNote In tabPages
            'show the note to be saved
            pageNote.Show()
            Viewers.SelectedTab = pageNote
            If Not SaveNotes(pageNote) Then
                Return False
            Else
                pageNote.Text = pageNote.viewer.MakeShortName()
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' The favourites list is rebuilt only after a successful save, as the saved note's row may
    ''' have changed.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        If Not Viewers.SelectedTab Is Nothing Then
            If SaveNotes(CType(Viewers.SelectedTab, NoteTabPage)) Then
                InitFavList()
            End If
        End If
    End Sub

    Private Sub mnuSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAll.Click
        If Not Viewers.SelectedTab Is Nothing Then
            If SaveNotes(Viewers.TabPages) Then
                InitFavList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the placeholder row that NewNote created when the new note is discarded before it is
    ''' filed. The favourites list is refreshed whether or not the delete was committed.
    ''' </summary>
    Private Sub RemoveNewNote(ByVal id As Long)
        Dim row As DataRow

        row = FindNoteRow(tblNotes, id)
        row.Delete()

        If UpdateTable(Nothing, tblNotes) <> NOTEOK Then
            tblNotes.RejectChanges()
        End If
        InitFavList()
    End Sub

    ''' <summary>
    ''' Returns False and keeps the tab when the user cancels or a save fails. An unchanged note
    ''' closes without a prompt. A new note that is closed without saving also loses its placeholder
    ''' row.
    ''' </summary>
    Private Function CloseNote(ByVal curTabPage As NoteTabPage) As Boolean
        Dim strAsk As String
        Dim vrtMsgResult As MsgBoxResult
        If curTabPage.viewer.isChanged Then
            strAsk = "'" & curTabPage.viewer.pnlName.Text & "'" & Resource.ASK_FOR_SAVE_MODIFY

            vrtMsgResult = MessageBox.Show(Me, strAsk, _
                                           Resource.SOFTWARE_NAME, _
                                         MessageBoxButtons.YesNoCancel, _
                                         MessageBoxIcon.Question)
            Select Case vrtMsgResult
                Case MsgBoxResult.Yes 'save
                    If SaveNotes(curTabPage) Then
                        ' Viewers, not the page (here and below): Mono moves the focus from a
                        ' disposed page to the next control, Viewers when the tree is hidden, whose
                        ' Enter then reads a tab already gone.
                        Viewers.Focus()
                        ' Disposing the page does not take it out of TabPages, so it is still
                        ' removed explicitly afterwards.
                        curTabPage.Dispose()
                        Viewers.TabPages.Remove(curTabPage)
                    Else
                        MsgBox(Resource.SAVE_FAILED)
                        Return False
                    End If
                Case MsgBoxResult.No
                    Viewers.Focus()
                    curTabPage.Dispose()
                    Viewers.TabPages.Remove(curTabPage)
                    ' The page was disposed above, but its fields are still read here to find the
                    ' placeholder row.
                    If curTabPage.isNew Then
                        RemoveNewNote(CType(curTabPage.viewer.pnlID.Text(), Long))
                    End If
                Case MsgBoxResult.Cancel
                    Return False
            End Select
        Else
            Viewers.Focus()
            curTabPage.Dispose()
            Viewers.TabPages.Remove(curTabPage)
            If curTabPage.isNew Then
                RemoveNewNote(CType(curTabPage.viewer.pnlID.Text(), Long))
            End If
        End If
        ' Mono's tab control may leave the page now selected hidden after a removal.
        If Not Viewers.SelectedTab Is Nothing Then Viewers.SelectedTab.Show()
        Return True
    End Function
    ''' <summary>
    ''' Stops at the first tab the user refuses to close, so the tabs closed before it stay closed.
    ''' With no tabs it returns True.
    ''' </summary>
    Private Function CloseNotes() As Boolean
        Dim curTabPage As NoteTabPage
        If Viewers.TabPages.Count > 0 Then
            ' A copy: CloseNote removes tabs, and Mono's collection does not hold still for that.
            For Each curTabPage In New ArrayList(Viewers.TabPages)
                If Not CloseNote(curTabPage) Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Dim curTabPage As NoteTabPage
        curTabPage = CType(Viewers.SelectedTab, NoteTabPage)
        If Not Viewers.SelectedTab Is Nothing Then
            If CloseNote(curTabPage) Then
                SetTitle()
            End If
        End If
    End Sub

    Private Sub mnuCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click
        CloseNotes()
    End Sub
    Private Sub Viewers_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Viewers.MouseUp
        Dim tmpPage As NoteTabPage
        'show viewer menu
        tmpPage = CType(Viewers.SelectedTab, NoteTabPage)

        If e.Button = System.Windows.Forms.MouseButtons.Right And Not tmpPage Is Nothing Then
            ' Right-click opens the viewer menu only when a tab is selected. Middle-click closes
            ' the selected tab.
            mnuViewer.Show(Viewers, New Point(e.X, e.Y))
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Middle Then
            mnuClose_Click(sender, e)
        End If
        SetTitle()
    End Sub

    Private Sub Viewers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewers.SelectedIndexChanged

    End Sub

    Private Sub Viewers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewers.DoubleClick
        mnuClose_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Double-clicking a category expands it, and double-clicking a note opens it or brings its tab
    ''' forward.
    ''' </summary>
    Private Sub Tree_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tree.DoubleClick
        Dim node As MyNode
        node = Tree.SelectedNode
        If node.isCate Then
            node.Expand()
            Exit Sub
        End If
        OpenNote(node.nid, False)

    End Sub
    ''' <summary>
    ''' Writes window state and bounds under "common", and tree visibility under Setting\General.
    ''' The start path is stored only when ExpandWhenStart, which defaults to True, is on and a node
    ''' is selected. Nothing is written when registering gives no path.
    ''' </summary>
    Private Sub SaveSoftwareToReg()
        Dim regCommon As Microsoft.Win32.RegistryKey
        Dim regGeneral As Microsoft.Win32.RegistryKey
        rootPath = SReg.RegisterSoftwareName(Resource.SOFTWARE_NAME)

        If Not rootPath = "" Then
            regRoot = SReg.OpenSubKey(rootPath, True)

            regCommon = SReg.OpenSubKey(regRoot, "common")
            With regCommon
                If Me.WindowState = FormWindowState.Maximized Then
                    .SetValue("MaxOrNot", True)
                Else
                    .SetValue("MaxOrNot", False)
                End If
                .SetValue("Left", Me.Location.X)
                .SetValue("Top", Me.Location.Y)
                .SetValue("Width", Me.Size.Width)
                .SetValue("Height", Me.Size.Height)
            End With
            regGeneral = SReg.OpenSubKey(rootPath & "\Setting\General", True)
            With regGeneral
                .SetValue("TreeView", pnlLeft.Visible)
                ' The full path stored here still carries any counters in the node text, which the
                ' move and save dialogs strip with a regex.
                If .GetValue("ExpandWhenStart", True) = True And Tree.SelectedNode Is Nothing = False Then
                    .SetValue("TreeStartPath", Tree.SelectedNode.FullPath())
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Or evaluates both operands, so CloseNotes runs even when no tab is selected, and returns
    ''' True at once with no tabs. If a close is refused, the function returns its default False,
    ''' which the Closing handler turns into a cancel.
    ''' </summary>
    Private Function ExitApp() As Boolean
        If Viewers.SelectedTab Is Nothing Or CloseNotes() Then
            SaveTree()
            SaveSoftwareToReg()
            Me.NotifyIcon.Visible = False
            regCommon.SetValue("ExitNormally", True)

            ' Mono raises Closing again from Application.Exit, which would come back here.
            RemoveHandler Me.Closing, AddressOf NoteBook_Closing
            NotifyIcon.Dispose()
            Application.Exit()
            Return True
        End If
    End Function

    ''' <summary>
    ''' With HideWhenX set, the close button hides the window to the tray instead of exiting.
    ''' Otherwise closing goes ahead only if ExitApp succeeds.
    ''' </summary>
    Private Sub NoteBook_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        regGeneral = SReg.OpenSubKey(rootPath & "\setting\General", True)
        If regGeneral.GetValue("HideWhenX", False) = True Then
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
            e.Cancel = True
        Else
            e.Cancel = Not ExitApp()
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ExitApp()
    End Sub

    ''' <summary>
    ''' Renaming changes only the viewer's name panel and marks the note changed. The row and the
    ''' tree node take the new name when the note is next saved. A blank or whitespace-only answer,
    ''' which includes cancelling the input box, leaves the name unchanged.
    ''' </summary>
    Private Sub mnuRenameNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenameNote.Click
        Dim strNewName As String
        Dim noteTBP As NoteTabPage
        noteTBP = CType(Viewers.SelectedTab, NoteTabPage)
        If Not Viewers.SelectedTab Is Nothing Then
            strNewName = InputBox(Resource.RENAME_NOTE_NAME, Resource.SOFTWARE_NAME, noteTBP.viewer.pnlName.Text)
            If Not strNewName.Trim = "" Then
                ' The same limit as MaxNoteNameLength in the save dialog.
                If strNewName.Length > MAX_NOTE_NAME_LENGTH Then
                    MsgBox(Resource.RENAME_FAILED_TOO_LONG & MAX_NOTE_NAME_LENGTH.ToString)
                    Exit Sub
                End If
                noteTBP.viewer.pnlName.Text = strNewName
                noteTBP.viewer.isChanged = True
                noteTBP.viewer.pnlChange.Text = "Changed"
                noteTBP.Text = noteTBP.viewer.MakeShortName
                noteTBP.ToolTipText = noteTBP.viewer.pnlName.Text
            End If
        End If
    End Sub

End Class
