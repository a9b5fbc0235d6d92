' Runs the notebook form's favourites list, keyword search panel, toolbar dispatch, category
' renaming and file import and export, all over the shared tables tblCates and tblNotes. Edits
' change a table row, save it with UpdateTable, and call RejectChanges if the save fails, so the
' tree and lists follow what was stored. A favourite is a tblNotes row with isfav true, shown in
' lstFav with its name and id. Search walks categories through their pid links and matches note
' rows by title, or by body text loaded through NoteData. Import reads a file as gb2312 text,
' saves a new note row and then stores the body, and export writes a body back out in the same
' encoding.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports ControlsLib

Partial Public Class NoteBook
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Class Members"

#End Region

#Region "Local Varibles"
    '定义常量
    Private Const unableExistCode As String = "javascript:window\.close\(\)"
#End Region

    ''' <summary>
    ''' Acts only on a category node other than the root; a note node or the root falls through to
    ''' the empty Else.
    ''' </summary>
    Private Sub mnuRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRename.Click
        Dim node As CateNode = Tree.SelectedNode
        If node.isCate And Not node Is rootNode Then
            Dim rowCate As DataRow
            Dim inpName As String
            ' InputBox returns an empty string on Cancel, so Cancel and an empty entry both leave
            ' the name as it was.
            inpName = InputBox(RENAME_CATE_NAME, SOFTWARE_NAME, node.nName)
            If inpName = "" Then
                Exit Sub
            End If
            rowCate = FindCateRow(tblCates, node.nid)
            rowCate("name") = inpName
            ' The node text changes only once the table is saved, so tree and table stay in step.
            If UpdateTable(tblCates, Nothing) = CATEOK Then
                node.nName = inpName
                ' The label shows the name followed by the subcategory and note counts, for
                ' example "Work(2,5)".
                node.Text = node.nName + "(" & node.nSubCates & "," & node.nNotes & ")"
            Else
                ' The edited name in tblCates is rolled back, so the row matches the unchanged
                ' node text.
                tblCates.RejectChanges()
            End If
        Else

        End If
    End Sub

    Private Sub tlbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMain.ButtonClick
        ' Buttons are matched by position, so reordering the toolbar changes which action runs;
        ' indexes 3, 7, 10 and 13 do nothing here.
        Select Case tlbMain.Buttons.IndexOf(e.Button)
            Case 0
                NewNote(DEFAULT_NOTE_TYPE)
            Case 1
                ' Menu handlers are called directly, and the toolbar's sender and event args are
                ' passed through.
                mnuSave_Click(sender, e)
            Case 2
                mnuSaveAll_Click(sender, e)
            Case 3
            Case 4
                mnuCopyTo_Click(sender, e)
            Case 5
                mnuMoveTo_Click(sender, e)
            Case 6
                mnuDelete_Click(sender, e)
            Case 7
            Case 8
                mnuImport_Click(sender, e)
            Case 9
                mnuExport_Click(sender, e)
            Case 10
            Case 11
                mnuBackup_Click(sender, e)
            Case 12
                mnuSetting_Click(sender, e)
            Case 13
            Case 14
                mnuExit_Click(sender, e)
        End Select
    End Sub

    '列表栏的维护函数
    Private Sub InitFavList()
        Dim row As DataRow
        ' Rebuilds the list from scratch in table row order, from every row whose isfav is true.
        lstFav.Clear()
        For Each row In tblNotes.Rows
            If row("isfav") = True Then
                lstFav.AddNew(row("name"), row("id"))
            End If
        Next
    End Sub

    Private Function AddToFavList(ByVal id As Long) As Boolean
        Dim row As DataRow
        For Each row In tblNotes.Rows
            ' Only a row that is not yet a favourite is marked, so adding the same note twice
            ' never duplicates its list entry; the loop stops at the first match.
            If row("id") = id And row("isfav") = False Then
                row("isFav") = True
                lstFav.AddNew(row("name"), row("id"))
                Exit For
            End If
        Next
        ' RejectChanges rolls back every pending change in the table, not just this row.
        If UpdateTable(Nothing, tblNotes) = NOTEOK Then
            Return True
        Else
            'Undo change in the datatable
            tblNotes.RejectChanges()
            Return False
        End If
    End Function

    Private Sub mnuAddToFav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddToFav.Click
        ' The selected tree node must be a NoteNode, or the cast fails.
        AddToFavList(CType(Tree.SelectedNode, NoteNode).nid)
    End Sub

    Private Sub mnuViewerAddToFav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewerAddToFav.Click
        ' The note id is parsed with CLng from the text of the viewer's pnlID, so that text must
        ' be numeric.
        AddToFavList(CLng(CType(Viewers.SelectedTab, NoteTabPage).viewer.pnlID.Text))
    End Sub

    Private Sub mnuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
        ' With no open tab there is nothing to filter.
        If Viewers.SelectedTab Is Nothing Then Return
        DirectCast(Viewers.SelectedTab, NoteTabPage).viewer.FilterText(GetFilterPatternList())
    End Sub

    ''' <summary>
    ''' Builds the ordered pattern list that the viewer filter and import filtering apply. The first
    ''' entry is always unableExistCode, a pattern with escaped dot and parentheses. After it come
    ''' the built-in filters whose registry flags are on, then the user patterns, read by name.
    ''' </summary>
    Private Function GetFilterPatternList() As ArrayList
        Dim Filters As New ArrayList
        Dim regKeyFilters As Microsoft.Win32.RegistryKey
        Dim regKeyOtherFilters As Microsoft.Win32.RegistryKey
        Dim i As Integer
        regKeyFilters = SReg.OpenSubKey(regSetting, "Filters")
        regKeyOtherFilters = SReg.OpenSubKey(regKeyFilters, "OtherFilters")
        Filters.Add(unableExistCode)
        ' A flag that is missing from the registry defaults to True, so that filter is on unless
        ' it is turned off.
        If regKeyFilters.GetValue("Script", True) = True Then
            Filters.Add(FILTER_SCRIPT)
        End If
        If regKeyFilters.GetValue("Image", True) = True Then
            Filters.Add(FILTER_IMAGE)
        End If
        If regKeyFilters.GetValue("Object", True) = True Then
            Filters.Add(FILTER_OBJECT)
        End If
        If regKeyFilters.GetValue("Form", True) = True Then
            Filters.Add(FILTER_FORM)
        End If
        If regKeyFilters.GetValue("IFrame", True) = True Then
            Filters.Add(FILTER_IFRAME)
        End If
        If regKeyFilters.GetValue("UseUserFilter", True) = True Then
            ' User patterns are read as Filter0 up to FilterN-1, where N is the number of values
            ' under OtherFilters. With 3 values it reads Filter0, Filter1 and Filter2, and a
            ' missing name adds "".
            For i = 0 To regKeyOtherFilters.ValueCount() - 1
                Filters.Add(regKeyOtherFilters.GetValue("Filter" + i.ToString, ""))
            Next
        End If
        Return Filters
    End Function

    Private Sub lstFav_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFav.DoubleClick
        If lstFav.SelectedItem Is Nothing Then
            Return
        End If
        ' GetCurrentItemValue returns the note id that was stored with AddNew.
        OpenNote(lstFav.GetCurrentItemValue(), False)
    End Sub

    Private Sub lstFav_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFav.MouseUp
        ' The menu only opens on a right click over a selected item, at the click point in list
        ' coordinates.
        If e.Button = MouseButtons.Right AndAlso Not lstFav.SelectedItem Is Nothing Then
            mnuList.Show(lstFav, New Point(e.X, e.Y))
        End If
    End Sub


    Private Sub lstFav_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstFav.KeyPress
    End Sub

    Private Sub lstFav_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFav.KeyUp
        ' Enter opens the current item, the same as a double click.
        If e.KeyValue = Keys.Enter Then
            OpenNote(lstFav.GetCurrentItemValue(), False)
        End If
    End Sub

    Private Sub lstFav_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFav.DragDrop
        Dim node As MyNode
        ' Accepts only data stored under the "MyNode" format that Tree_ItemDrag creates. If the
        ' dropped node's id matches no note row, nothing is marked, but AddToFavList still saves
        ' the table.
        If e.Data.GetDataPresent("MyNode", False) Then
            node = e.Data.GetData("MyNode")
            AddToFavList(node.nid)
        End If
    End Sub

    Private Sub lstFav_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFav.DragEnter
        ' Setting the Copy effect here is what allows the DragDrop event to fire for this data.
        If e.Data.GetDataPresent("MyNode", False) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Tree_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Tree.ItemDrag
        ' The dragged tree node is wrapped under the "MyNode" format name that lstFav's handlers
        ' check for.
        Tree.DoDragDrop(New DataObject("MyNode", e.Item), DragDropEffects.Copy)
    End Sub

    ' The page whose tab is under a drag comes forward, so a node can be dropped on lstFav.
    Private Sub tbcLeft_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tbcLeft.DragOver
        Dim i As Integer
        For i = 0 To tbcLeft.TabCount - 1
            ' e.X and e.Y are screen coordinates, so they are converted before they are tested
            ' against each tab rectangle.
            If tbcLeft.GetTabRect(i).Contains(tbcLeft.PointToClient(New Point(e.X, e.Y))) Then tbcLeft.SelectedIndex = i
        Next
    End Sub

    Private Sub mnuFavOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFavOpen.Click

        Dim nid As Long
        ' There is no selection check here; lstFav_MouseUp shows this menu only when an item is
        ' selected.
        nid = lstFav.GetCurrentItemValue()
        OpenNote(nid, False)
    End Sub

    Private Sub mnuFavRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFavRemove.Click
        Dim rowNote As DataRow
        Dim nid As Long
        nid = lstFav.GetCurrentItemValue()
        ' SelectedIndex must still point at the entry whose id was read just above.
        lstFav.Remove(lstFav.SelectedIndex)
        rowNote = FindNoteRow(tblNotes, nid)
        ' The list entry is removed before the save; a failed save rebuilds the list from the
        ' rolled-back table.
        rowNote("isfav") = False
        If UpdateTable(Nothing, tblNotes) <> NOTEOK Then
            tblNotes.RejectChanges()
            InitFavList()
        End If
    End Sub
    '查找面板事件定义
    Private Sub tbpFinded_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbpFinded.GotFocus
        ' The option captions are set again from their constants each time the page gets focus.
        ckbTitle.Text = PANEL_FIND_OPTION_TITLE
        ckbContent.Text = PANEL_FIND_OPTION_CONTENT
        ckbSubFolders.Text = PANEL_FIND_OPTION_SUB_FOLDERS
    End Sub

    ''' <summary>
    ''' Searches depth first: every category whose pid equals cateID is searched recursively before
    ''' cateID itself. For category 1 with child 2 and grandchild 3, FindByKey runs for 3, then 2,
    ''' then 1, so results from deeper folders come first.
    ''' </summary>
    Private Sub FindInSubFolder(ByVal cateID As Long, ByVal strKey As String, ByVal condition As Integer)
        Dim rowCate As DataRow
        For Each rowCate In tblCates.Rows

            If rowCate("pid") = cateID Then
                FindInSubFolder(CLng(rowCate("id")), strKey, condition)
            End If
        Next
        FindByKey(cateID, strKey, condition)
    End Sub

    Private Sub FindByKey(ByVal cateID As Long, ByVal strKey As String, ByVal condition As Integer)
        Dim rowNote As DataRow
        Dim nhasKeyInName As Boolean
        Dim nhasKeyInContent As Boolean
        ' condition is the bit sum built by FindNotes: 1 is title, 2 is content, 3 is both, and 0
        ' searches nothing.
        Select Case condition
            Case 0
                ' 不搜索     
            Case 1 ' 只在文件名中搜索

                For Each rowNote In tblNotes.Rows
                    If rowNote("pid") = cateID Then
                        ' String.IndexOf is case-sensitive, and an empty key returns 0, so a blank
                        ' search matches every note in the category.
                        If CStr(rowNote("name")).IndexOf(strKey) >= 0 Then ' 找到
                            lstFinded.AddNew(rowNote("name"), rowNote("id"))
                        End If
                    End If
                Next
            Case 2 ' 只在文件内容中搜索
                ' Each note body in the category is loaded through NoteData on connData before it
                ' is matched.
                Dim notesData As New NoteData(connData)
                Dim noteText As String
                For Each rowNote In tblNotes.Rows
                    If rowNote("pid") = cateID Then
                        noteText = notesData.GetNoteText(rowNote("id"))
                        If noteText.IndexOf(strKey) >= 0 Then
                            lstFinded.AddNew(rowNote("name"), rowNote("id"))
                        End If
                    End If
                Next
            Case 3
                Dim notesData As New NoteData(connData)
                Dim noteText As String
                For Each rowNote In tblNotes.Rows
                    If rowNote("pid") = cateID Then
                        ' The title is tested first, and the body is loaded only when the title
                        ' misses, so each note is listed at most once.
                        If CStr(rowNote("name")).IndexOf(strKey) >= 0 Then ' 找到
                            lstFinded.AddNew(rowNote("name"), rowNote("id"))
                        Else
                            noteText = notesData.GetNoteText(rowNote("id"))
                            If noteText.IndexOf(strKey) >= 0 Then
                                lstFinded.AddNew(rowNote("name"), rowNote("id"))
                            End If
                        End If

                    End If
                Next

        End Select

    End Sub

    Private Sub FindNotes(ByVal strkey As String)
        Dim cateID As Long
        Dim riCondition As Integer
        ' When a note is selected, the search starts from its parent category (nPid).
        If CType(Tree.SelectedNode, MyNode).isCate Then
            cateID = CType(Tree.SelectedNode, MyNode).nid
        Else
            cateID = CType(Tree.SelectedNode, MyNode).nPid
        End If
        If ckbTitle.Checked Then
            ' For example, Title and Content both checked give 1 + 2 = 3.
            riCondition += 1
        End If
        If ckbContent.Checked Then
            riCondition += 2
        End If
        If ckbSubFolders.Checked Then

            FindInSubFolder(cateID, strkey, riCondition)
        Else
            FindByKey(cateID, strkey, riCondition)
        End If
    End Sub

    Private Sub btnGoFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoFind.Click
        ' Results are cleared before each search so they do not pile up, and the key is trimmed of
        ' surrounding spaces.
        lstFinded.Clear()
        FindNotes(txtKeyWord.Text.Trim)
    End Sub

    Private Sub lstFinded_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFinded.SelectedIndexChanged

    End Sub

    Private Sub lstFinded_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFinded.MouseUp
        ' A left click on a selected result opens that note.
        If e.Button() = MouseButtons.Left And Not lstFinded.SelectedItem Is Nothing Then
            OpenNote(lstFinded.GetCurrentItemValue(), False)
        End If
    End Sub

    Private Sub lstFinded_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFinded.KeyUp
        If e.KeyValue = Keys.Enter Then
            OpenNote(lstFinded.GetCurrentItemValue(), False)
        End If
    End Sub

    Private Sub txtKeyWord_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeyWord.KeyUp
        ' Enter in the keyword box runs the same search as the Find button.
        If e.KeyCode = Keys.Enter Then
            btnGoFind_Click(sender, e)
        End If
    End Sub


    Private Sub Tree_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Tree.DragEnter

    End Sub

    Private Sub Tree_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree.DragLeave

    End Sub

    Private Sub Tree_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Tree.DragDrop

    End Sub

    Private Sub Tree_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Tree.DragOver

    End Sub

#Region "Import & export funtoins definitions"

    ''' <summary>
    ''' Splits a path into a two-element array: the name without its extension, and "*" followed by
    ''' the extension including its dot. For "C:\docs\plan.txt" the start is 8 and the end is 12,
    ''' giving "plan" and "*.txt". For "C:\docs\readme" the result is "readme" and "*". An empty
    ''' path returns Nothing.
    ''' </summary>
    Private Function GetFileName(ByVal filePath As String) As String()
        Dim fileName(1) As String
        If filePath <> "" Then
            Dim riStartPosition As Integer
            Dim riEndPosition As Integer
            Dim riWidth As Integer
            Dim riProbableWidth As Integer
            ' Both backslash and forward slash count as folder separators.
            riStartPosition = filePath.LastIndexOfAny("\/".ToCharArray) + 1
            riEndPosition = filePath.LastIndexOf(".")
            ' With no dot in the file's own name, the whole name is taken and the type is "*".
            If riEndPosition < riStartPosition Then riEndPosition = filePath.Length
            riWidth = filePath.Length - riStartPosition
            riProbableWidth = filePath.Length - riEndPosition
            fileName(0) = filePath.Substring(riStartPosition, riWidth - riProbableWidth)
            ' A name that is only an extension, such as ".txt", leaves the name empty, so a
            ' default name is used.
            If fileName(0) = "" Then
                fileName(0) = "Imported Note"
            End If
            fileName(1) = "*" + filePath.Substring(riEndPosition, riProbableWidth)
            Return fileName
        End If
    End Function

    '导入文件函数
    Private Function ImportNote(ByVal filePath As String, ByVal Category As CateNode)

        ' Returns Nothing on every early exit, and no value is returned after a completed import.
        If Category Is Nothing Then
            MsgBox(IMPORT_ERROR)
            Return Nothing
        End If
        Dim nodeNew As NoteNode
        Dim fileProperty() As String
        Dim importStream As StreamReader
        Dim noteText As String
        Dim nid As Long
        Dim rowNewNote As DataRow

        '获取文件名及其所属类型
        fileProperty = GetFileName(filePath)

        '读入数据
        importStream = New StreamReader(filePath, Encoding.GetEncoding("gb2312"))
        ' The whole file is read as gb2312, the same encoding ExportNote writes, so imported text
        ' can be exported in the same form.
        noteText = importStream.ReadToEnd
        ' The new id comes from GenerateID, which is given both the category and note tables.
        nid = GenerateID(tblCates, tblNotes)

        '建立note行数据
        rowNewNote = tblNotes.NewRow
        ' Names longer than MAX_NOTE_NAME_LENGTH are re-prompted until one fits; cancelling drops
        ' the import before any row is added.
        While fileProperty(0).Length > MAX_NOTE_NAME_LENGTH
            ' Each pass prompts with the current name, and the loop repeats until the answer fits
            ' the length limit.
            Dim tooLongName As New DlgInputBox(IMPORT_ERROR_TITLE_TOO_LONG, fileProperty(0))
            tooLongName.ShowDialog()
            If tooLongName.InputResult.isOk = False Then
                ' The reader is closed before the early return, so the file is not left open.
                importStream.Close()
                Return Nothing
            Else
                fileProperty(0) = tooLongName.InputResult.InputString
            End If
        End While
        ' The type is stored in lower case (for example "*.TXT" becomes "*.txt"), and length is
        ' the character count of the raw text before any filtering.
        With rowNewNote
            .Item("name") = fileProperty(0)
            .Item("id") = nid
            .Item("isfav") = False
            .Item("AddDate") = Today
            .Item("LastDate") = Today
            .Item("pid") = Category.nid
            .Item("type") = fileProperty(1).ToLower
            .Item("length") = noteText.Length
        End With

        '将新的Note行加入到表tblNotes中
        tblNotes.Rows.Add(rowNewNote)
        importStream.Close()
        importStream = Nothing

        '更新Category 相关属性
        If UpdateTable(Nothing, tblNotes) = NOTEOK Then
            ' The tree node and the category's note count change only after the row is saved, so
            ' the tree never shows an unsaved note.
            nodeNew = New NoteNode(fileProperty(0), nid, Category.nid, Today, Today, fileProperty(1), rowNewNote("length"), noteColor)
            Category.Nodes.Add(nodeNew)
            Category.nNotes += 1
            Dim noteFinal As String
            noteFinal = noteText
            Dim regKeyFilters As Microsoft.Win32.RegistryKey
            regKeyFilters = SReg.OpenSubKey(regSetting, "Filters")
            ' Filtering at import is off unless FilterWhenImport is set, and it uses the same
            ' pattern list as the viewer filter.
            If regKeyFilters.GetValue("FilterWhenImport", False) = True Then
                noteFinal = New HtmlFilter().Filter(noteText, GetFilterPatternList())
            End If
            Dim aNote As NoteData = New NoteData(connData)
            ' The body is stored apart from the row. If storing it fails, a message is shown but
            ' the saved row stays in place.
            If aNote.SetNoteText(nid, noteFinal) Then
            Else
                MsgBox(IMPORT_ERROR)
            End If
        Else
            ' Removes the new row that was not saved, so the table matches the tree again.
            tblNotes.RejectChanges()
        End If

    End Function

  

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim dResult As DialogResult
        Dim i As Integer
        OpenFileDialog.Title = IMPORT_TITLE
        OpenFileDialog.Filter = IMPORT_FILTER
        dResult = OpenFileDialog.ShowDialog()
        If dResult = DialogResult.OK Then
            Dim dlgProgress As New DlgProgress
            Dim cateImport As CateNode
            dlgProgress.Title = "Import files"
            ' Each selected file is one step, so the bar fills as the files are imported.
            dlgProgress.Maximun = OpenFileDialog.FileNames.Length
            dlgProgress.Minimun = 0
            dlgProgress.ProgressStep = 1
            dlgProgress.Show()
            cateImport = Nothing
            ' Files go into the selected category, or into the parent of a selected note; every
            ' file uses the same target.
            If CType(Tree.SelectedNode, MyNode).isCate Then
                cateImport = CType(Tree.SelectedNode, CateNode)
            Else
                cateImport = CType(Tree.SelectedNode.Parent, CateNode)
            End If
            For i = 0 To OpenFileDialog.FileNames.Length - 1
                dlgProgress.PerformStep("Importing " + OpenFileDialog.FileNames(i))
                ImportNote(OpenFileDialog.FileNames(i), cateImport)
            Next
            dlgProgress.Close()
            ' The category title is refreshed once after all files, since ImportNote only updates
            ' nNotes.
            cateImport.SetTitle()
        End If
    End Sub



    ''' <summary>
    ''' Writes the note body to the given path in gb2312, replacing any existing file.
    ''' </summary>
    Private Function ExportNote(ByVal curNode As NoteNode, ByVal fileName As String)
        Dim filData As NoteData
        Dim exportStream As StreamWriter
        If curNode Is Nothing Then
            MsgBox(EXPORT_ERROR)
            Return Nothing
        End If

        filData = New NoteData(connData)
        exportStream = New StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("gb2312"))
        exportStream.Write(filData.GetNoteText(curNode.nid))
        exportStream.Close()

    End Function

    ''' <summary>
    ''' With no path given, the file name is nName plus nType without its leading "*", relative to
    ''' the current directory. For example, "plan" with "*.txt" gives "plan.txt", and type "*" gives
    ''' just "plan".
    ''' </summary>
    Private Function ExportNote(ByVal curNode As NoteNode)
        Dim filData As NoteData
        Dim exportStream As StreamWriter
        If curNode Is Nothing Then
            MsgBox(EXPORT_ERROR)
            Return Nothing
        End If

        filData = New NoteData(connData)
        exportStream = New StreamWriter(curNode.nName + curNode.nType.Substring(1), False, System.Text.Encoding.GetEncoding("gb2312"))
        exportStream.Write(filData.GetNoteText(curNode.nid))
        exportStream.Close()

    End Function

#End Region

End Class
