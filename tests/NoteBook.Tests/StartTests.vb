''' <summary>Job 1: the main window starts.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheRootCategoryExpandedWithTextsFromTheChineseFile()
        Using b As New Bench()
            Dim root As ControlsLib.CateNode = b.Main.Tree.Nodes(0)
            ' The node text is the name with the counts of subcategories and notes, so Root has
            ' two subcategories and no notes.
            Assert.Equal("Root(2,0)", root.Text)
            Assert.True(root.IsExpanded)
            ' Home has no subcategory and one note; Work has one subcategory, Ideas, and two
            ' notes.
            Assert.Equal(New String() {"Home(0,1)", "Work(1,2)"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            ' With no colours stored, categories and notes are drawn in black and blue.
            Assert.Equal(Color.Black.ToArgb, root.Nodes(0).ForeColor.ToArgb)
            Assert.Equal(Color.Blue.ToArgb, b.Node("Home", "List").ForeColor.ToArgb)
            ' With no language stored, the favourites tab takes its text from the Chinese file.
            Assert.Equal("收藏夹", b.Main.tbpFav.Text)
            ' No unexpected message came up during the start.
            Assert.Empty(b.Unexpected)
        End Using
    End Sub
End Class

''' <summary>The rules of starting: settings read back, repair after an abnormal exit.</summary>
Public Class StartRuleTests
    <Fact>
    Public Sub TheWindowLayoutAndTheLastVisitedPathComeBackAfterExit()
        ' MaxOrNot False keeps the window out of the maximised state, so the size set below is the
        ' one that gets stored.
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("common").SetValue("MaxOrNot", False))
            b.Main.Size = New Size(640, 400)
            b.SelectNode("Work", "Ideas")
            b.Main.mnuExit.PerformClick()
            Bench.Pump()
            ' A second main window, started after the exit, reads back what the first one stored.
            Dim again As New NoteBook.NoteBook
            again.Show()
            Bench.Pump()
            Assert.Equal(New Size(640, 400), again.Size)
            Assert.Equal("Ideas(0,0)", again.Tree.SelectedNode.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AfterAnAbnormalExitTheCountsAreRepairedFromTheTables()
        ' The seed breaks Work's counts and the registry records an abnormal exit, so the start
        ' has to recount.
        Using b As New Bench(Bench.SEED & "UPDATE Category SET SubCates = 7, Notes = 9 WHERE ID = 2;",
                             Sub(key) key.CreateSubKey("common").SetValue("ExitNormally", False))
            Assert.Equal("Work(1,2)", b.Node("Work").Text)
            ' The repaired count is also written back to the table.
            Assert.Equal(1L, Bench.Execute("SELECT SubCates FROM Category WHERE ID = 2"))
            ' After a repair the root is selected instead of a stored path.
            Assert.Same(b.Main.Tree.Nodes(0), b.Main.Tree.SelectedNode)
        End Using
    End Sub

    <Fact>
    Public Sub TheChosenLanguageIsUsedAndAMissingFileIsReported()
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("Setting\General").SetValue("Language", "English,[en]"))
            ' "English,[en]" picks the English file, whose text for the tab is "Favourate".
            Assert.Equal("Favourate", b.Main.tbpFav.Text)
        End Using
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("Setting\General").SetValue("Language", "Missing"))
            ' An unknown language name gives exactly one message.
            Assert.Contains("No language file found", Assert.Single(b.Unexpected))
        End Using
    End Sub
End Class
