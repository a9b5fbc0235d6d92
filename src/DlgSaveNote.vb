' Lets the user pick a category from a tree built out of a DataTable of rows with id, name and
' pid, then raises SaveNote with the note name, the chosen category id and the requested action.
' The constructor builds the root once from the row whose pid is -1, and each time the form
' becomes visible the root's children are rebuilt recursively and treePath is looked up in the
' tree. Callers set action and treePath before showing the form, and Load labels the controls for
' that action. OK goes through OnSaveNote, which closes the form only when a category is selected.
Imports ControlsLib
Imports ToolKits
Public Class DlgSaveNote
    Inherits System.Windows.Forms.Form

#Region "delegate and events"
    Public Event SaveNote(ByVal sender As Object, ByVal e As SaveNoteEventArgs)
#End Region 'delegate and events

#Region "public enum and class"

    Public Enum ActionType
        NewNote
        CopyNote
        MoveNote
    End Enum

    Public Class SaveNoteEventArgs
        Inherits EventArgs
        Public Sub New(ByVal noteName As String, ByVal pid As Long, ByVal action As ActionType)
            Me.noteName = noteName
            Me.pid = pid
            Me.action = action
        End Sub
        Public ReadOnly noteName As String
        Public ReadOnly pid As Long ' BADNODE_DEFAULTPID means no category was picked; -1 means not move.
        Public ReadOnly action As ActionType
    End Class
#End Region 'public enum and class

#Region "properties"
    ''' <summary>
    ''' Reads and writes the text box's MaxLength, so the limit applies to what the user can type.
    ''' </summary>
    Public Property MaxNoteNameLength() As Integer
        Get
            Return txtNewNoteName.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txtNewNoteName.MaxLength = Value
        End Set
    End Property
#End Region

#Region "member variables"
    ''' <summary>
    ''' Kept so the tree can be rebuilt from the same table on every show.
    ''' </summary>
    Private nTblCates As DataTable
    ''' <summary>
    ''' Built once and reused, and only its child nodes are cleared on each rebuild.
    ''' </summary>
    Private nRootNode As CateNode
    Public id As Long
    Public dlgResult As DialogResult
    Public treePath As String
    Public action As ActionType
    ''' <summary>
    ''' Field initializers run before the constructor body, so the root node always gets this
    ''' initial colour. Nodes built later by InitTree use whatever value the field holds at show
    ''' time.
    ''' </summary>
    Public cateColor As System.Drawing.Color = Color.Black
    Public noteColor As System.Drawing.Color = Color.Blue
#End Region

#Region "construction and destruction"
    Public Sub New(ByVal tblCates As DataTable)
        MyBase.New()

        InitializeComponent()

        nTblCates = tblCates
        ' The table must hold a row whose pid is -1, because that row becomes the root.
        nRootNode = MakeRootNode(tblCates)
        Tree.Nodes.Add(nRootNode)
    End Sub
#End Region

#Region "dialog events"
    Private Sub DlgSaveNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnOk.Text = Resource.COMMON_BUTTON_OK
        btnCancel.Text = Resource.COMMON_BUTTON_CANCEL
        InitDialog()
    End Sub

    Private Sub DlgSaveNote_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Rebuilt from the table on each show, picking up rows changed while hidden. Set treePath
        ' before showing. Not on hiding, which keeps the category picked for SaveNote, nor on a
        ' return from another window, which keeps the category the user picked.
        If Not Visible Then Exit Sub
        nRootNode.Nodes.Clear()
        InitTree(nRootNode, nTblCates)
        nRootNode.GetSubNodeViaPath(treePath)
    End Sub
#End Region

#Region "private functions"
    Private Sub InitDialog()
        lblSelectCate.Text = Resource.DIALOG_SAVE_TREE_TITLE
        ' CopyNote matches neither branch, so the label and text box keep their designer values
        ' for it.
        If action = ActionType.NewNote Then
            lblNoteName.Text = Resource.DIALOG_SAVE_NEW_NOTE_NAME & Me.Text
            txtNewNoteName.Text = "New Note"
            txtNewNoteName.Enabled = True
        ElseIf action = ActionType.MoveNote Then
            lblNoteName.Text = Resource.DIALOG_SAVE_MOVE_NOTE_NAME
            ' Shows the file-name part of treePath and disables the box, so a move keeps the
            ' note's existing name.
            txtNewNoteName.Text = FileTools.GetFileName(treePath, FileTools.FILE_NAME_TYPE_FULL)
            txtNewNoteName.Enabled = False
        End If
    End Sub
#End Region

#Region "Tree function"
    Private Function MakeRootNode(ByVal tblcates As DataTable) As CateNode
        For Each row As DataRow In tblcates.Rows
            ' The first row with pid -1 is used, and any later ones are ignored.
            If row("pid") = -1 Then
                Return New CateNode(CType(row("name"), String), CType(row("id"), Long), cateColor)
            End If
        Next
    End Function
    ''' <summary>
    ''' Adds every row whose pid equals this node's id, then recurses into each new child. Example:
    ''' rows (1,root,-1), (2,A,1), (3,B,2) give root→A→B, and B gets no children. The whole table is
    ''' scanned once for each node.
    ''' </summary>
    Public Sub InitTree(ByVal rootNode As CateNode, ByVal tblCates As DataTable)
        For Each row As DataRow In tblCates.Rows
            If row("pid") = rootNode.nid Then
                rootNode.Nodes.Add(New CateNode(CType(row("name"), String), CType(row("id"), Long), cateColor))
            End If
        Next
        Dim node As CateNode
        For Each node In rootNode.Nodes
            InitTree(node, tblCates)
        Next
    End Sub

    Public Function GetNewNoteName() As String

    End Function

    Public Function GetNewNotePId() As String

    End Function
#End Region

#Region "public functions"
    Protected Sub OnSaveNote()
        Dim pid As Long = -1
        ' Surrounding spaces are dropped, and an empty name is still passed on.
        Dim noteName As String = txtNewNoteName.Text.Trim
        Dim cate As CateNode = Tree.SelectedNode

        Dim e As SaveNoteEventArgs
        If cate IsNot Nothing Then
            pid = cate.nid
            e = New SaveNoteEventArgs(noteName, pid, action)
            ' The event is still raised after Close, so handlers receive the arguments after the
            ' form has begun closing.
            Close()
        Else
            ' This tells handlers no category was picked; Close is not called here, so the dialog
            ' stays open.
            pid = BADNODE_DEFAULTPID
            e = New SaveNoteEventArgs(noteName, pid, action)
            MsgBox(Resource.DIALOG_DID_NOT_SELECT_CATE)
        End If

        ' Raised in both branches, so handlers must check pid to tell a real category from no
        ' selection.
        RaiseEvent SaveNote(Me, e)

    End Sub
#End Region

#Region "control events"
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' All three actions take the same path, and any other value does nothing.
        Select Case action
            Case ActionType.NewNote
                OnSaveNote()

            Case ActionType.CopyNote
                OnSaveNote()

            Case ActionType.MoveNote
                OnSaveNote()
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Tree_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree.MouseEnter
        ' Focusing on hover lets the wheel scroll the tree without a click first.
        Tree.Focus()
    End Sub

#End Region
End Class
