''' <summary>
''' A category in the tree. Its children are its sub-categories and notes.
''' </summary>
Public Class CateNode
    Inherits MyNode

    ''' <summary>Number of sub-categories.</summary>
    Public nSubCates As Integer
    ''' <summary>Number of notes.</summary>
    Public nNotes As Integer
    ''' <summary>Set by the tree once the children of this category's children are loaded.</summary>
    Public isVisited As Boolean

    ''' <summary>
    ''' A category of the main tree; its text is the title "name(subCates,notes)".
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal id As Long, ByVal pid As Long, ByVal addDate As Date, _
                   ByVal lastDate As Date, ByVal subCates As Integer, ByVal notes As Integer, ByVal color As Color)
        MyBase.New()
        isCate = True
        nName = name
        nid = id
        nPid = pid
        nAddDate = addDate
        nLastDate = lastDate
        nSubCates = subCates
        nNotes = notes
        ForeColor = color
        SetTitle()
    End Sub

    ''' <summary>
    ''' A category that shows only its name.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal id As Long, ByVal color As Color)
        MyBase.New()
        isCate = True
        nName = name
        nid = id
        ForeColor = color
        Text = name
    End Sub

    ''' <summary>
    ''' Shows the name with the counts of sub-categories and notes, e.g. "Work(2,5)".
    ''' </summary>
    Public Sub SetTitle()
        Text = nName + "(" & nSubCates & "," & nNotes & ")"
    End Sub

    ''' <summary>
    ''' Orders the children by name. The selected node stays selected and expanded children stay
    ''' expanded.
    ''' </summary>
    Public Sub SortByAlpha()
        Dim count As Integer = Nodes.Count
        If count < 2 Then
            Exit Sub
        End If

        Dim children(count - 1) As TreeNode
        Nodes.CopyTo(children, 0)

        ' Insertion sort, so that nodes with the same name keep their order.
        Dim moved As Boolean = False
        Dim i, j As Integer
        Dim node As TreeNode
        For i = 1 To count - 1
            node = children(i)
            j = i - 1
            While j >= 0 AndAlso CompareNames(children(j), node) > 0
                children(j + 1) = children(j)
                j -= 1
                moved = True
            End While
            children(j + 1) = node
        Next
        If Not moved Then
            Exit Sub
        End If

        Dim tree As TreeView = TreeView
        Dim selected As TreeNode = Nothing
        If Not tree Is Nothing Then
            selected = tree.SelectedNode
            tree.BeginUpdate()
        End If
        Dim expanded As New ArrayList
        For Each node In children
            CollectExpanded(node, expanded)
        Next

        Nodes.Clear()
        Nodes.AddRange(children)

        For Each node In expanded
            If Not node.IsExpanded Then
                node.Expand()
            End If
        Next
        If Not tree Is Nothing Then
            If Not selected Is Nothing AndAlso selected.TreeView Is tree Then
                tree.SelectedNode = selected
            End If
            tree.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Expands down the tree along path and selects the node it names. The parts of path are
    ''' separated by the tree's PathSeparator and the first part is this node. A part matches a
    ''' node by its text, or by its name once a "(n,n)" count is stripped, so both a tree's FullPath
    ''' and the same path without counts work. When a part is not found, the deepest node matched
    ''' is selected. An empty path does nothing. Returns the node selected, or Nothing.
    ''' </summary>
    Public Function GetSubNodeViaPath(ByVal path As String) As MyNode
        If path Is Nothing OrElse path = "" Then
            Return Nothing
        End If
        Dim separator As String = "\"
        If Not TreeView Is Nothing AndAlso TreeView.PathSeparator <> "" Then
            separator = TreeView.PathSeparator
        End If
        Dim parts() As String = path.Split(New String() {separator}, StringSplitOptions.None)
        If Not NameMatches(Me, parts(0), True) AndAlso Not NameMatches(Me, parts(0), False) Then
            Return Nothing
        End If

        ' Children may be loaded only when their parent expands, so each category is expanded
        ' before its children are looked at. Notes are not expanded.
        Dim current As MyNode = Me
        Dim nextNode As MyNode
        Dim i As Integer
        current.Expand()
        For i = 1 To parts.Length - 1
            nextNode = FindChild(current, parts(i))
            If nextNode Is Nothing Then
                Exit For
            End If
            current = nextNode
            If current.isCate Then
                current.Expand()
            End If
        Next

        If Not current.TreeView Is Nothing Then
            current.TreeView.SelectedNode = current
        End If
        Return current
    End Function

    ''' <summary>
    ''' The child of parent named by part: first by exact text, then by name.
    ''' </summary>
    Private Shared Function FindChild(ByVal parent As TreeNode, ByVal part As String) As MyNode
        Dim child As TreeNode
        For Each child In parent.Nodes
            If TypeOf child Is MyNode AndAlso NameMatches(child, part, True) Then
                Return child
            End If
        Next
        For Each child In parent.Nodes
            If TypeOf child Is MyNode AndAlso NameMatches(child, part, False) Then
                Return child
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Compares part with the node's text (byText) or with its name, with or without a trailing
    ''' "(n,n)" count.
    ''' </summary>
    Private Shared Function NameMatches(ByVal node As TreeNode, ByVal part As String, ByVal byText As Boolean) As Boolean
        If byText Then
            Return node.Text = part
        End If
        If Not TypeOf node Is MyNode Then
            Return False
        End If
        Dim name As String = CType(node, MyNode).nName
        Return name = part OrElse name = StripCounts(part)
    End Function

    ''' <summary>
    ''' "Work(2,5)" gives "Work".
    ''' </summary>
    Private Shared Function StripCounts(ByVal title As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(title, "\([0-9]*,[0-9]*\)$", "")
    End Function

    Private Shared Function CompareNames(ByVal x As TreeNode, ByVal y As TreeNode) As Integer
        Return String.Compare(SortName(x), SortName(y), True)
    End Function

    Private Shared Function SortName(ByVal node As TreeNode) As String
        If TypeOf node Is MyNode AndAlso Not CType(node, MyNode).nName Is Nothing Then
            Return CType(node, MyNode).nName
        End If
        Return node.Text
    End Function

    ''' <summary>
    ''' Adds node and its expanded descendants, parents before children, when node is expanded and
    ''' has children.
    ''' </summary>
    Private Shared Sub CollectExpanded(ByVal node As TreeNode, ByVal expanded As ArrayList)
        If Not node.IsExpanded OrElse node.Nodes.Count = 0 Then
            Exit Sub
        End If
        expanded.Add(node)
        Dim child As TreeNode
        For Each child In node.Nodes
            CollectExpanded(child, expanded)
        Next
    End Sub

End Class
