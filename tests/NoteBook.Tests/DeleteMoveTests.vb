''' <summary>Jobs 5 and 6: deleting and moving notes and categories.</summary>
Public Class DeleteMoveTests
    <Fact>
    Public Sub ADeletedNoteLeavesTheTreeTheTableAndItsOpenTab()
        Using b As New Bench()
            ' The note's tab is the middle one of three, and selected.
            For Each path As String() In {New String() {"Home", "List"}, New String() {"Work", "Plan"}, New String() {"Work", "Page"}}
                b.SelectNode(path)
                ' Each open adds a tab in this order: List, Plan, Page. Index 1 below is therefore
                ' Plan's tab.
                b.Main.mnuOpenNote.PerformClick()
            Next
            b.Main.Viewers.SelectedIndex = 1
            b.SelectNode("Work", "Plan")
            ' Yes answers the prompt that confirms the delete.
            b.AnswerBox(DialogResult.Yes)
            b.Main.mnuDelete.PerformClick()
            Assert.Null(b.Node("Work", "Plan"))
            ' Work's note count drops from 2 to 1, and its one subcategory, Ideas, stays.
            Assert.Equal("Work(1,1)", b.Node("Work").Text)
            Assert.Equal(2, b.Main.Viewers.TabCount)
            ' With the middle tab gone, the tab selected in its place must also be shown.
            Assert.True(b.Main.Viewers.SelectedTab.Visible)
            Assert.Equal(0L, Bench.Execute("SELECT COUNT(*) FROM Notes WHERE id = 10"))
            Assert.Same(b.Node("Work"), b.Main.Tree.SelectedNode)
            ' A new category lands under Work, so the selection left behind by the delete is one
            ' the program can act on.
            b.AnswerInput("Drafts")
            b.Main.mnuNewCate.PerformClick()
            Assert.NotNull(b.Node("Work", "Drafts"))
        End Using
    End Sub

    <Fact>
    Public Sub ADeletedCategoryTakesItsNotesAndTheRootIsRefused()
        ' The seed adds a third level: Later, under Ideas, holds the note Memo, and Ideas'
        ' SubCates is set to 1 to match.
        Using b As New Bench(Bench.SEED & "INSERT INTO Category VALUES (5, 4, 'Later', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 1);" &
                             "UPDATE Category SET SubCates = 1 WHERE ID = 4;" &
                             "INSERT INTO Notes VALUES (13, 'Memo', 5, '*.txt', 0, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 4, 'memo');")
            b.SelectNode("Home")
            b.AnswerBox(DialogResult.Yes)
            b.Main.mnuDelete.PerformClick()
            Assert.Null(b.Node("Home"))
            ' The root's subcategory count drops from 2 to 1 once Home is gone.
            Assert.Equal("Root(1,0)", b.Main.Tree.Nodes(0).Text)
            Assert.Equal(0L, Bench.Execute("SELECT COUNT(*) FROM Category WHERE ID = 3"))
            ' Home's one note, List, goes with it.
            Assert.Equal(0L, Bench.Execute("SELECT COUNT(*) FROM Notes WHERE pid = 3"))
            Assert.Same(b.Main.Tree.Nodes(0), b.Main.Tree.SelectedNode)
            ' Work holds a subcategory and notes beside it; Later, below, is not loaded yet.
            b.SelectNode("Work")
            b.AnswerBox(DialogResult.Yes)
            b.Main.mnuDelete.PerformClick()
            ' Plan, Page and Memo are all gone, and only the root's row, ID 1, is left in
            ' Category.
            Assert.Equal(0L, Bench.Execute("SELECT COUNT(*) FROM Notes"))
            Assert.Equal(1L, Bench.Execute("SELECT COUNT(*) FROM Category"))
            Assert.Equal("Root(0,0)", b.Main.Tree.Nodes(0).Text)

            Dim said As New List(Of String)
            b.Main.Tree.SelectedNode = b.Main.Tree.Nodes(0)
            ' The answers are used in order: Yes to the confirmation, then OK to the message that
            ' refuses to remove the root, whose text is kept in said.
            b.AnswerBox(DialogResult.Yes)
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuDelete.PerformClick()
            Assert.Contains(NoteBook.Resource.REMOVE_ROOT, said(0))
            Assert.Equal(1L, Bench.Execute("SELECT COUNT(*) FROM Category WHERE ID = 1"))
        End Using
    End Sub

    ''' <summary>Picks a category of the save dialog's tree by its path of names and says OK.</summary>
    Public Shared Function PickCategory(ByVal ParamArray names() As String) As Action(Of Form)
        ' The dialog's tree shows bare names without the counts the main tree adds, so each step
        ' matches Text exactly. First throws on a missing name; the bench collects that exception
        ' from the message loop and fails the test.
        Return Sub(f)
                   Dim tree As TreeView = Bench.Find(Of TreeView)(f)
                   Dim node As TreeNode = tree.Nodes(0)
                   For Each name As String In names
                       node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
                   Next
                   tree.SelectedNode = node
                   ' The OK button is found by its resource text, so the lookup follows the loaded
                   ' language.
                   Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Notes and categories are moved through the save dialog's tree. Moves onto the category
    ''' itself, or into one of its own subcategories, are refused with a message.
    ''' </summary>
    <Fact>
    Public Sub ANoteMovesToTheCategoryPickedAndACategoryNotOntoItself()
        ' Zeta holds a category and a note both named Deep; a second Zeta stands beside it.
        Using b As New Bench(Bench.SEED & "INSERT INTO Category VALUES (5, 4, 'Later', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);" &
                             "UPDATE Category SET SubCates = 1 WHERE ID = 4;" &
                             "INSERT INTO Category VALUES (6, 1, 'Zeta', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 1, 1);" &
                             "INSERT INTO Category VALUES (7, 6, 'Deep', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);" &
                             "INSERT INTO Notes VALUES (13, 'Deep', 6, '*.txt', 0, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 4, 'deep');" &
                             "INSERT INTO Category VALUES (8, 1, 'Zeta', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);" &
                             "INSERT INTO Category VALUES (12, 1, 'Shelf', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);" &
                             "UPDATE Category SET SubCates = 5 WHERE ID = 1;")
            ' Later is not loaded in the tree until Work is expanded.
            b.SelectNode("Home", "List")
            b.Answer(PickCategory("Work", "Ideas", "Later"))
            b.Main.mnuMoveTo.PerformClick()
            ' List, note 12, now belongs to Later, category 5.
            Assert.Equal(5L, Bench.Execute("SELECT pid FROM Notes WHERE id = 12"))
            ' Later(0,1) counts no subcategories and one note, the moved List.
            Assert.Equal("Later(0,1)", b.Node("Work", "Ideas", "Later").Text)
            Assert.NotNull(b.Node("Work", "Ideas", "Later", "List"))
            b.SelectNode("Work", "Plan")
            b.Answer(PickCategory("Home"))
            b.Main.mnuMoveTo.PerformClick()
            Assert.Null(b.Node("Work", "Plan"))
            Assert.NotNull(b.Node("Home", "Plan"))
            ' Work drops from 2 notes to 1. Home lost List earlier and gains Plan, so it shows one
            ' note again.
            Assert.Equal("Work(1,1)", b.Node("Work").Text)
            Assert.Equal("Home(0,1)", b.Node("Home").Text)
            ' Plan, note 10, now belongs to Home, category 3.
            Assert.Equal(3L, Bench.Execute("SELECT pid FROM Notes WHERE id = 10"))

            Dim said As New List(Of String)
            b.SelectNode("Work")
            ' Picking Work as its own target is refused. The message is kept in said, and Work's
            ' PID stays 1.
            b.Answer(PickCategory("Work"))
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuMoveTo.PerformClick()
            Assert.Contains(NoteBook.Resource.DIALOG_SAVE_MOVE_TO_WRONG_NODE, said(0))
            Assert.Equal(1L, Bench.Execute("SELECT PID FROM Category WHERE ID = 2"))

            b.SelectNode("Work", "Page")
            b.Answer(PickCategory("Zeta", "Deep"))
            b.Main.mnuMoveTo.PerformClick()
            ' Page, note 11, lands in the category Deep, ID 7, not beside the note of the same
            ' name.
            Assert.Equal(7L, Bench.Execute("SELECT pid FROM Notes WHERE id = 11"))
            ' Deep was loaded but not visited: the note is there once after Zeta expands.
            Assert.Equal(1, b.Node("Zeta", "Deep").Nodes.Count)
            b.SelectNode("Home", "Plan")
            ' PickCategory takes the first match by name, so the second Zeta is reached by taking
            ' the last root child with that text.
            b.Answer(Sub(f)
                         Dim tree As TreeView = Bench.Find(Of TreeView)(f)
                         tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).Last(Function(n) n.Text = "Zeta")
                         Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
                     End Sub)
            b.Main.mnuMoveTo.PerformClick()
            ' Plan now belongs to category 8, the second Zeta, not to 6.
            Assert.Equal(8L, Bench.Execute("SELECT pid FROM Notes WHERE id = 10"))
            ' A category is not moved into its own subcategory.
            b.SelectNode("Zeta")
            b.Answer(PickCategory("Zeta", "Deep"))
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuMoveTo.PerformClick()
            ' said already holds the refusal to move Work onto itself, so this message is the
            ' second entry.
            Assert.Contains(NoteBook.Resource.DIALOG_SAVE_MOVE_TO_WRONG_NODE, said(1))
            Assert.Equal(1L, Bench.Execute("SELECT PID FROM Category WHERE ID = 6"))
            ' A note moves into a category of the same id.
            b.SelectNode("Work", "Ideas", "Later", "List")
            b.Answer(PickCategory("Shelf"))
            b.Main.mnuMoveTo.PerformClick()
            ' The pid 12 here is Shelf's ID, the same number as List's own note id.
            Assert.Equal(12L, Bench.Execute("SELECT pid FROM Notes WHERE id = 12"))
        End Using
    End Sub

    ''' <summary>
    ''' The target lies four levels down, none of them loaded below Zeta in the main tree. After
    ''' each move, the moved node is the tree's selection.
    ''' </summary>
    <Fact>
    Public Sub AMoveReachesAnUnloadedCategoryPastASameNamedNoteAndSelectsTheMovedNode()
        ' Zeta holds a category and a note both named Deep; Deep/Inner/Core is not loaded yet.
        Using b As New Bench(Bench.SEED & "INSERT INTO Category VALUES (6, 1, 'Zeta', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 1, 1);" &
                             "INSERT INTO Category VALUES (7, 6, 'Deep', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 1, 0);" &
                             "INSERT INTO Notes VALUES (13, 'Deep', 6, '*.txt', 0, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 4, 'deep');" &
                             "INSERT INTO Category VALUES (9, 7, 'Inner', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 1, 0);" &
                             "INSERT INTO Category VALUES (14, 9, 'Core', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);" &
                             "UPDATE Category SET SubCates = 3 WHERE ID = 1;")
            b.SelectNode("Home", "List")
            b.Answer(PickCategory("Zeta", "Deep", "Inner", "Core"))
            b.Main.mnuMoveTo.PerformClick()
            ' List, note 12, now belongs to Core, category 14.
            Assert.Equal(14L, Bench.Execute("SELECT pid FROM Notes WHERE id = 12"))
            ' Node expands the main tree along the path, so the moved note is found under Core,
            ' and that same node is the one selected.
            Assert.Same(b.Node("Zeta", "Deep", "Inner", "Core", "List"), b.Main.Tree.SelectedNode)
            ' Zeta, the last child of the root, is selected in its new place, where a category is
            ' then added at once.
            b.SelectNode("Zeta")
            b.Answer(PickCategory("Home"))
            b.Main.mnuMoveTo.PerformClick()
            ' Zeta, with its subtree, now hangs under Home and stays selected there.
            Assert.Same(b.Node("Home", "Zeta"), b.Main.Tree.SelectedNode)
            b.AnswerInput("Drafts")
            ' The new category goes under the selected Zeta in its new place.
            b.Main.mnuNewCate.PerformClick()
            Assert.NotNull(b.Node("Home", "Zeta", "Drafts"))
        End Using
    End Sub
End Class
