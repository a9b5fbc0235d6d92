''' <summary>Jobs 7 and 8: favourites and finding notes.</summary>
Public Class FavouriteFindTests
    ''' <summary>
    ''' Turns the list box's items into their display strings, so an assertion compares whole arrays
    ''' in order rather than object references.
    ''' </summary>
    Private Shared Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub FavouritesAreAddedOpenedAndRemovedAndKeptInTheDatabase()
        Using b As New Bench()
            ' The starting data already holds List as a favourite, so the list starts with one
            ' item.
            Assert.Equal(New String() {"List"}, Items(b.Main.lstFav))
            b.SelectNode("Work", "Plan")
            b.Main.mnuAddToFav.PerformClick()
            Assert.Equal(New String() {"List", "Plan"}, Items(b.Main.lstFav))
            ' Adding Plan sets the isFav flag on its row, id 10, so the favourite is kept in the
            ' database and not only in the list.
            Assert.Equal(True, Bench.Execute("SELECT isFav FROM Notes WHERE id = 10"))
            b.SelectNode("Home", "List")
            b.Main.mnuAddToFav.PerformClick()
            ' Adding List a second time leaves the list unchanged: a note already in it is not
            ' added again.
            Assert.Equal(New String() {"List", "Plan"}, Items(b.Main.lstFav))

            b.Main.lstFav.SelectedIndex = 1
            b.Main.mnuFavOpen.PerformClick()
            ' Index 1 is Plan, which was added second, so opening it shows id 10 in the viewer's
            ' id panel.
            Assert.Equal("10", b.Viewer().pnlID.Text)

            b.Main.lstFav.SelectedIndex = 0
            b.Main.mnuFavRemove.PerformClick()
            Assert.Equal(New String() {"Plan"}, Items(b.Main.lstFav))
            ' Removing index 0, which is List, clears the flag on its row, id 12.
            Assert.Equal(False, Bench.Execute("SELECT isFav FROM Notes WHERE id = 12"))

            ' A deleted note, and a new note closed unsaved, leave the list.
            b.SelectNode("Work", "Plan")
            ' The Delete click raises the confirmation, so its Yes answer is set up before the
            ' click.
            b.AnswerBox(DialogResult.Yes)
            b.Main.mnuDelete.PerformClick()
            Assert.Empty(Items(b.Main.lstFav))
            b.Main.mnuNewPlain.PerformClick()
            ' The viewer menu item is found by its resource text rather than by its position.
            b.Main.mnuViewer.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = NoteBook.Resource.MENU_NOTE_ADD_TO_FAVOURATE).PerformClick()
            Assert.Single(Items(b.Main.lstFav))
            b.Main.mnuClose.PerformClick()
            ' The new note was never saved, so closing it also drops its entry from the
            ' favourites.
            Assert.Empty(Items(b.Main.lstFav))
        End Using
    End Sub

    <Fact>
    Public Sub ATreeNodeDraggedToTheFavouritesTabAndDroppedOnTheListBecomesAFavourite()
        Using b As New Bench()
            ' These are the screen coordinates of tab 1, the favourites tab; the drag point below
            ' sits 5 px inside its corner.
            Dim tab As Rectangle = b.Main.tbcLeft.RectangleToScreen(b.Main.tbcLeft.GetTabRect(1))
            ' The node is wrapped in a data object under the format named MyNode, and Copy is the
            ' only effect allowed.
            Dim drop As New DragEventArgs(New DataObject("MyNode", b.Node("Work", "Plan")), 0, tab.X + 5, tab.Y + 5, DragDropEffects.Copy, DragDropEffects.None)
            ' OnDragOver is protected on Control, so the tab control's DragOver is raised through
            ' reflection; hovering over the favourites tab is what selects it.
            GetType(Control).GetMethod("OnDragOver", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.Main.tbcLeft, New Object() {drop})
            Assert.Same(b.Main.tbpFav, b.Main.tbcLeft.SelectedTab)
            Assert.True(b.Main.tbcLeft.AllowDrop)
            ' The list's handlers are private, so each one is called through reflection with the
            ' same event args; DragEnter answers with Copy.
            b.Main.GetType().GetMethod("lstFav_DragEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.Main, New Object() {b.Main.lstFav, drop})
            Assert.Equal(DragDropEffects.Copy, drop.Effect)
            Assert.True(b.Main.lstFav.AllowDrop)
            b.Main.GetType().GetMethod("lstFav_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.Main, New Object() {b.Main.lstFav, drop})
            ' The drop adds Plan after List.
            Assert.Equal(New String() {"List", "Plan"}, Items(b.Main.lstFav))
        End Using
    End Sub

    <Fact>
    Public Sub NotesAreFoundByTitleOrContentInAFolderOrWithItsSubFolders()
        Using b As New Bench()
            b.Main.Tree.SelectedNode = b.Main.Tree.Nodes(0)
            b.Main.tbcLeft.SelectedTab = b.Main.tbpFinded
            b.Main.txtKeyWord.Text = "milk"
            b.Main.ckbContent.Checked = True
            b.Main.btnGoFind.PerformClick()
            ' Root holds no notes of its own, and List, which holds "milk", lies in Home, so a
            ' search without sub folders finds nothing.
            Assert.Empty(Items(b.Main.lstFinded))
            b.Main.ckbSubFolders.Checked = True
            b.Main.btnGoFind.PerformClick()
            Assert.Equal(New String() {"List"}, Items(b.Main.lstFinded))

            ' The sub folder box stays ticked; now only titles are matched, and "Pa" occurs in
            ' Page but not in Plan or List.
            b.Main.ckbContent.Checked = False
            b.Main.txtKeyWord.Text = "Pa"
            b.Main.btnGoFind.PerformClick()
            Assert.Equal(New String() {"Page"}, Items(b.Main.lstFinded))
            b.Main.lstFinded.SelectedIndex = 0
            ' Enter on the selected result opens it: here Page, id 11.
            b.Main.GetType().GetMethod("lstFinded_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.Main, New Object() {b.Main.lstFinded, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("11", b.Viewer().pnlID.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OnAFreshStartTheFindTabIsDrawnAndGoSearchesFromTheRoot()
        ' Deleting ExitNormally makes the start one with no recorded exit.
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("common").DeleteValue("ExitNormally"))
            b.Main.tbcLeft.SelectedTab = b.Main.tbpFinded
            ' Pumping lets the tab draw before its Go button's image is checked.
            Bench.Pump()
            Assert.NotNull(b.Main.btnGoFind.Image)
            b.Main.txtKeyWord.Text = "Pa"
            b.Main.ckbSubFolders.Checked = True
            ' No node is selected here, yet Go finds Page, so the search runs from the root.
            b.Main.btnGoFind.PerformClick()
            Assert.Equal(New String() {"Page"}, Items(b.Main.lstFinded))
        End Using
    End Sub
End Class
