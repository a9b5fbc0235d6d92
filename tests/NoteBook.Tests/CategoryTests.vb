''' <summary>Job 2: categories.</summary>
Public Class CategoryTests
    <Fact>
    Public Sub NewCategoryGoesUnderTheSelectedOneAndANameUsedThereIsRefused()
        Using b As New Bench()
            Dim said As New List(Of String)
            b.SelectNode("Work")
            ' Plan's tab is in the middle, and Plan is also selected in the tree. After the
            ' delete, the note must be gone from the tree, from the Notes table and from the tabs,
            ' and the selection must fall on its category.
            b.AnswerInput("Ideas")
            b.AnswerBox(DialogResult.OK, said)
            b.AnswerInput("Drafts")
            b.Main.mnuNewCate.PerformClick()
            Assert.Contains(NoteBook.Resource.NEW_CATE_REPEAT, said(0))
            Assert.Equal("Work(2,2)", b.Node("Work").Text)
            Assert.Equal("Drafts(0,0)", b.Node("Work", "Drafts").Text)
            Assert.Equal(1L, Bench.Execute("SELECT COUNT(*) FROM Category WHERE name = 'Drafts' AND PID = 2"))
        End Using
    End Sub

    <Fact>
    Public Sub RenameKeepsTheCountsAndSortOrdersByName()
        Using b As New Bench()
            b.SelectNode("Home")
            b.AnswerInput("Zoo")
            b.Main.mnuRename.PerformClick()
            Dim root As TreeNode = b.Main.Tree.Nodes(0)
            Assert.Equal("Zoo(0,1)", root.Nodes(0).Text)
            Assert.Equal("Zoo", Bench.Execute("SELECT name FROM Category WHERE ID = 3"))
            b.Main.Tree.SelectedNode = root
            b.Main.mnuCateSort.PerformClick()
            Assert.Equal(New String() {"Work(1,2)", "Zoo(0,1)"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TheRootIsNotRenamed()
        Using b As New Bench()
            b.Main.Tree.SelectedNode = b.Main.Tree.Nodes(0)
            b.Main.mnuRename.PerformClick()
            Bench.Pump()
            Assert.Empty(b.Unexpected)
            Assert.Equal("Root(2,0)", b.Main.Tree.Nodes(0).Text)
        End Using
    End Sub
End Class
