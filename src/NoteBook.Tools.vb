Imports ControlsLib
Imports ToolKits

Partial Public Class NoteBook
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "
#End Region

#Region "Export"
    Private Function ExportNotes(ByVal Category As CateNode)
        Dim nodTemp As MyNode
        ' Expanding loads the children of its subcategories, which their own exports need.
        Category.Expand()
        For Each nodTemp In Category.Nodes
            If nodTemp.isCate Then
                ExportNotes(CType(nodTemp, CateNode))
            Else
                ExportNote(CType(nodTemp, NoteNode))
            End If
        Next
    End Function
    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        Dim nodMe As MyNode = Tree.SelectedNode
        SaveFileDialog.Title = Resource.EXPORT_TITLE
        If nodMe.isCate() Then
            SaveFileDialog.Filter = "*.*|*.*"
            ' Only OK exports; any other result leaves everything unchanged.
            Select Case SaveFileDialog.ShowDialog
                Case DialogResult.OK
                    Environment.CurrentDirectory = IO.Path.GetDirectoryName(SaveFileDialog.FileName)
                    ExportNotes(CType(nodMe, CateNode))
                Case DialogResult.None
            End Select
        Else
            Dim strFiletype As String = CType(nodMe, NoteNode).nType
            ' Drops the first character of nType, which also serves as the filter pattern; for a
            ' type like "*.txt" the suggested name gets ".txt".
            SaveFileDialog.FileName = CType(nodMe, NoteNode).nName & CType(nodMe, NoteNode).nType.Substring(1)
            ' The filter's description and pattern are the same string.
            SaveFileDialog.Filter = strFiletype & "|" & strFiletype
            Select Case SaveFileDialog.ShowDialog
                Case DialogResult.OK
                    ExportNote(CType(nodMe, NoteNode), SaveFileDialog.FileName)
                Case DialogResult.None
            End Select
        End If
    End Sub
#End Region


#Region "Repair"

    Private Sub mnuRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepair.Click
        RepairCateSubCounter()
        Tree.Nodes.Clear()
        rootNode.isVisited = False

        ' Start find the RootCategory.
        Dim rowTemp As DataRow
        For Each rowTemp In tblCates.Rows
            ' Every row with pid -1 is added as a root, and rootNode ends up as the last one. If
            ' no row matches, the tree stays empty and the earlier node reset above is opened.
            If rowTemp("pid") = -1 Then
                ' This one is the root
                rootNode = New CateNode(rowTemp("name"), rowTemp("ID"), rowTemp("PID"), rowTemp("AddDate"), rowTemp("LastDate"), rowTemp("SubCates"), rowTemp("Notes"), cateColor)
                Tree.Nodes.Add(rootNode)
            End If
        Next

        OpenCate(rootNode)
        ' Clearing the tree dropped its selection; the root is selected again, as at start.
        Tree.SelectedNode = rootNode
        rootNode.Expand()
    End Sub

#End Region
#Region "BackUp"

    Private Sub mnuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackup.Click
        Dim backForm As New frmBackup
        backForm.ShowDialog()
        backForm.Dispose()

        ' ShowDialog blocks, so the title is refreshed only after the backup form closes.
        SetTitle()

    End Sub

#End Region
#Region "Setting"

    Private Sub mnuSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetting.Click
        ' A new form is created on each click, and WithEvents moves the settingSaved handler to
        ' it.
        frmSetting = New frmSetting()
        Tree.Focus()
        ' The settings form opens only when a tree node is selected.
        If Not Tree.SelectedNode Is Nothing Then frmSetting.ShowDialog(Me)
    End Sub

    Private Sub settingSaved(ByVal sender As Object) Handles frmSetting.settingSaved

        RefreshDisplay()

    End Sub

#End Region
#Region "About Me"

    Private Sub mnuAboutMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutMe.Click

        Dim frm As New frmAbout(Resource.SOFTWARE_NAME, "RalraLio", "2004", "ralralio@163.net")
        frm.SetAboutTitle(Resource.ABOUT_TITLE)
        frm.ShowDialog()


    End Sub


#End Region
#Region "Tree Veiw"

    Private Sub mnuViewTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTree.Click

        SplitterMain_DoubleClick(sender, e)

    End Sub

    Private Sub SplitterMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitterMain.DoubleClick
        ' Mono raises DoubleClick before the splitter's last mouse-up, which would size a panel just
        ' shown to a drag never begun: the toggle waits until that mouse-up is handled.
        If sender Is SplitterMain Then
            BeginInvoke(New EventHandler(AddressOf SplitterMain_DoubleClick), Me, e)
            Exit Sub
        End If

        pnlLeft.Visible = Not pnlLeft.Visible
        ' Mono's splitter keeps the panel it found at its last layout; laid out again, it finds none
        ' beside it while the panel is hidden, and so moves none and raises no SplitterMoved.
        SplitterMain.PerformLayout()
        ' Visibility and the check mark each toggle, so they stay matched only if they start
        ' matched.
        mnuViewTree.Checked = Not mnuViewTree.Checked

    End Sub

    Private Sub SplitterMain_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterMain.SplitterMoved

        ' Sets the panel width to the splitter position measured from the panel's left edge. Not
        ' e.X: Mono gives the pointer's position there, not the splitter's as Windows does.
        pnlLeft.Width = SplitterMain.Left - pnlLeft.Left

    End Sub

    Private Sub Tree_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tree.KeyUp
        ' Both keys act on the selected node, so with none selected they do nothing.
        If Tree.SelectedNode Is Nothing Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Enter
                ' Enter opens only notes and does nothing on a category.
                If Not CType(Tree.SelectedNode, MyNode).isCate Then
                    mnuOpenNote_Click(sender, e)
                End If
            Case Keys.Delete
                mnuDelete_Click(sender, e)

        End Select

    End Sub

#End Region

#Region "冷笑话"

    Private Sub NotifyIcon_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon.MouseDown

    End Sub


    Private Sub NotifyIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon.DoubleClick

        ShowInTaskbar = True
        WindowState = FormWindowState.Maximized
        Me.Show()

    End Sub

    Private Sub NotifyIcon_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon.MouseMove

        NotifyIcon.Text = Resource.SOFTWARE_NAME


    End Sub

#End Region

#Region "Cate Sort"

    Private Sub mnuCateSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCateSort.Click
        Dim nCate As MyNode = Tree.SelectedNode
        ' Does nothing when no node is selected or the node is a note.
        If Not nCate Is Nothing AndAlso nCate.isCate Then
            CType(Tree.SelectedNode, CateNode).SortByAlpha()
        End If

    End Sub

#End Region

End Class
