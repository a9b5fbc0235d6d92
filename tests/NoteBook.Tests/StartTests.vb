''' <summary>Job 1: the main window starts.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheRootCategoryExpandedWithTextsFromTheChineseFile()
        Using b As New Bench()
            Dim root As ControlsLib.CateNode = b.Main.Tree.Nodes(0)
            Assert.Equal("Root(2,0)", root.Text)
            Assert.True(root.IsExpanded)
            Assert.Equal(New String() {"Home(0,1)", "Work(1,2)"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
            Assert.Equal("收藏夹", b.Main.tbpFav.Text)
            Assert.Empty(b.Unexpected)
        End Using
    End Sub
End Class
