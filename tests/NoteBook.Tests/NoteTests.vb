''' <summary>Jobs 3, 4 and 12: notes in their editors.</summary>
Public Class NoteTests
    <Fact>
    Public Sub NewNoteIsEditedAndSavedIntoTheCategoryPickedInTheSaveDialog()
        Using b As New Bench()
            b.Main.mnuNewPlain.PerformClick()
            ' The new note's tab page is kept so its state can be checked after the save.
            Dim page As NoteBook.NoteTabPage = b.Main.Viewers.SelectedTab
            Assert.True(page.isNew)
            ' The new note already has an id, shown in the id panel, before it is saved.
            Dim id As Long = CLng(b.Viewer().pnlID.Text)
            b.Viewer().txtSource.Text = "hello" & vbCrLf & "world"
            Assert.Equal(NoteBook.Resource.BASE_VIEWER_STATUS_CHANGED_FLAG, b.Viewer().pnlChange.Text)
            ' The length counts the CRLF as two characters: 5 + 2 + 5 = 12.
            Assert.Equal("12", b.Viewer().pnlLength.Text)
            ' The save dialog is answered before the Save click opens it: the dialog tree's first
            ' node is the root, its child Home is picked, and the name goes into the dialog's text
            ' box.
            b.Answer(Sub(f)
                         Dim tree As TreeView = Bench.Find(Of TreeView)(f)
                         tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Home")
                         Bench.Find(Of TextBox)(f).Text = "Shopping"
                         Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
                     End Sub)
            b.Main.mnuSave.PerformClick()
            ' Saving clears isNew and gives the tab the chosen name.
            Assert.False(page.isNew)
            Assert.Equal("Shopping", page.Text)
            ' Home goes from one note to two.
            Assert.Equal("Home(0,2)", b.Node("Home").Text)
            Assert.NotNull(b.Node("Home", "Shopping"))
            ' The row keeps the id it had while new; only its parent changes, to Home's id 3.
            Assert.Equal(3L, Bench.Execute("SELECT pid FROM Notes WHERE id = " & id))
            Assert.Equal("hello" & vbCrLf & "world", Bench.Execute("SELECT NoteText FROM Notes WHERE id = " & id))
        End Using
    End Sub

    <Fact>
    Public Sub ANewNoteClosedWithoutSavingLeavesNoRow()
        Using b As New Bench()
            b.Main.mnuNewPlain.PerformClick()
            Dim id As Long = CLng(b.Viewer().pnlID.Text)
            ' A row is written as soon as the note is created, before any save.
            Assert.Equal(1L, Bench.Execute("SELECT COUNT(*) FROM Notes WHERE id = " & id))
            b.Viewer().txtSource.Text = "draft"
            Dim said As New List(Of String)
            ' Close asks whether to save the change, so the No is set up first; said collects the
            ' message text.
            b.AnswerBox(DialogResult.No, said)
            b.Main.mnuClose.PerformClick()
            Assert.Contains(NoteBook.Resource.ASK_FOR_SAVE_MODIFY, said(0))
            Assert.Equal(0, b.Main.Viewers.TabCount)
            ' Declining to save a new note deletes its row, so nothing is left behind.
            Assert.Equal(0L, Bench.Execute("SELECT COUNT(*) FROM Notes WHERE id = " & id))
        End Using
    End Sub

    <Fact>
    Public Sub AnOpenedNoteIsRenamedAndSaved()
        ' Two single quotes in a note are read back as they were stored.
        Using b As New Bench(Bench.SEED & "UPDATE Notes SET NoteText = 'first plan, said ''''hi''''' WHERE id = 10;")
            b.SelectNode("Work", "Plan")
            b.Main.mnuOpenNote.PerformClick()
            ' Reading the text back does not halve the quotes again: two stay two.
            Assert.Equal("first plan, said ''hi''", b.Viewer().txtSource.Text)
            ' Loading the text into the box does not count as a change.
            Assert.False(b.Viewer().isChanged)
            b.AnswerInput("Plan B")
            ' The rename takes its new name from the input answered just before it.
            b.Main.mnuRenameNote.PerformClick()
            b.Viewer().txtSource.AppendText(" and more")
            b.Main.mnuSaveAll.PerformClick()
            Assert.False(b.Viewer().isChanged)
            Assert.Equal("Plan B", b.Node("Work", "Plan B").Text)
            ' Save All writes both the appended text and the new name to row 10.
            Assert.Equal("first plan, said ''hi'' and more", Bench.Execute("SELECT NoteText FROM Notes WHERE id = 10"))
            Assert.Equal("Plan B", Bench.Execute("SELECT name FROM Notes WHERE id = 10"))
            ' Asked for an id with no row, the text is Nothing and the connection is closed.
            Assert.Null(New NoteBook.NoteData(b.Main.connData).GetNoteText(99))
            Assert.Equal(ConnectionState.Closed, b.Main.connData.State)
        End Using
    End Sub

    <Fact>
    Public Sub TheSearchDialogTakesItsTextsFromTheLanguageFileAndSelectsWhatItFinds()
        Using b As New Bench()
            b.SelectNode("Work", "Plan")
            b.Main.mnuOpenNote.PerformClick()
            Bench.Pump()
            Dim box As ControlsLib.ExTextBox = b.Viewer().txtSource
            ' Each text box owns its own search dialog.
            Dim dialog As ControlsLib.DlgSearchString = box.dlgSearchString
            ' The dialog's button texts come from the language resource.
            Assert.Equal(NoteBook.Resource.SEARCH_BTN_NEXT, dialog.SEARCH_BTN_NEXT)
            dialog.Show()
            Bench.Pump()
            Assert.NotNull(Bench.Find(Of Button)(dialog, NoteBook.Resource.SEARCH_BTN_NEXT))
            Bench.Find(Of TextBox)(dialog).Text = "plan"
            Bench.Find(Of Button)(dialog, NoteBook.Resource.SEARCH_BTN_SEARCH).PerformClick()
            ' "plan" starts after "first ", which is six characters, and spans four.
            Assert.Equal(6, box.SelectionStart)
            Assert.Equal(4, box.SelectionLength)
        End Using
    End Sub

    <Fact>
    Public Sub AnHtmlNoteShowsInTheBrowserFromItsTempFile()
        Using b As New Bench()
            b.SelectNode("Work", "Page")
            b.Main.mnuOpenNote.PerformClick()
            Bench.Pump()
            Assert.IsType(Of NoteBook.HtmlViewer)(b.Viewer())
            ' The HTML note is written to the Temp folder under its id, 11, with an .htm
            ' extension, and the browser shows that file.
            Dim temp As String = IO.Path.Combine(Bench.Home, "Temp", "11.htm")
            Assert.True(IO.File.Exists(temp))
            Dim browser As AxSHDocVw.AxWebBrowser = Bench.Find(Of AxSHDocVw.AxWebBrowser)(b.Viewer())
            ' The browser's shown content is read through a text box inside the browser control.
            Assert.Contains("<b>hi</b>", Bench.Find(Of TextBox)(browser).Text)
        End Using
    End Sub
End Class

''' <summary>The rules notes rest on: ids, the save dialog's refusal, closing, filters.</summary>
Public Class NoteRuleTests
    <Fact>
    Public Sub NewNotesTakeIdsAboveTheLargestAndNeverTheSameTwice()
        Using b As New Bench()
            ' The toolbar's New button, then the HTML item of its drop-down.
            b.Main.GetType().GetMethod("tlbMain_ButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.Main, New Object() {b.Main.tlbMain, New ToolBarButtonClickEventArgs(b.Main.tbbNew)})
            ' Item 1 of the New menu is the HTML note, so the last viewer is an HtmlViewer.
            b.Main.mnuNew.MenuItems(1).PerformClick()
            Dim ids = b.Main.Viewers.TabPages.Cast(Of NoteBook.NoteTabPage).Select(Function(p) CLng(p.viewer.pnlID.Text)).ToArray()
            ' The largest id in the seed is 12, so the two new notes take 13 and 14, one each.
            Assert.Equal(13L, ids(0))
            Assert.Equal(14L, ids(1))
            Assert.IsType(Of NoteBook.HtmlViewer)(b.Viewer())
        End Using
        ' On the shipped database, with only the root category: categories and notes share the ids.
        Using b As New Bench("")
            b.Main.mnuNewPlain.PerformClick()
            b.SelectNode()
            b.AnswerInput("Ideas")
            ' Categories and notes share one id range, so the new category must not take the id
            ' that the open new note already holds; an error here would show up in Unexpected.
            b.Main.mnuNewCate.PerformClick()
            Assert.NotNull(b.Node("Ideas"))
            Assert.Empty(b.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub ANoteOpensByDoubleClickOrEnterAndOnlyOnceAndAfterACloseTheSelectedTabIsShown()
        Using b As New Bench()
            Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            b.SelectNode("Home", "List")
            b.Main.GetType().GetMethod("Tree_DoubleClick", flags).Invoke(b.Main, New Object() {b.Main.Tree, EventArgs.Empty})
            b.SelectNode("Work", "Plan")
            b.Main.GetType().GetMethod("Tree_KeyUp", flags).Invoke(b.Main, New Object() {b.Main.Tree, New KeyEventArgs(Keys.Enter)})
            b.SelectNode("Home", "List")
            b.Main.GetType().GetMethod("Tree_DoubleClick", flags).Invoke(b.Main, New Object() {b.Main.Tree, EventArgs.Empty})
            ' Opening List a second time adds no tab: there are still two, and List's tab, id 12,
            ' is the one shown.
            Assert.Equal(2, b.Main.Viewers.TabCount)
            Assert.Equal("12", b.Viewer().pnlID.Text)
            b.SelectNode("Work", "Page")
            b.Main.mnuOpenNote.PerformClick()
            ' With three tabs open, the middle one is closed, and the tab selected afterwards has
            ' to be visible.
            b.Main.Viewers.SelectedIndex = 1
            b.Main.mnuClose.PerformClick()
            Assert.True(b.Main.Viewers.SelectedTab.Visible)
            ' With no node selected, Enter does nothing.
            b.Main.Tree.SelectedNode = Nothing
            b.Main.GetType().GetMethod("Tree_KeyUp", flags).Invoke(b.Main, New Object() {b.Main.Tree, New KeyEventArgs(Keys.Enter)})
            ' Enter with no node selected opens nothing, so the count stays at two.
            Assert.Equal(2, b.Main.Viewers.TabCount)
        End Using
    End Sub

    <Fact>
    Public Sub ANewNoteIsNotSavedWhenNoCategoryIsPicked()
        Using b As New Bench()
            b.Main.mnuNewPlain.PerformClick()
            Dim id As Long = CLng(b.Viewer().pnlID.Text)
            b.Viewer().txtSource.Text = "text"
            Dim said As New List(Of String)
            b.Answer(Sub(f)
                         ' No category is picked, so OK is refused with a message box, answered by
                         ' the AnswerBox below, and Cancel then closes the dialog.
                         Bench.Find(Of TreeView)(f).SelectedNode = Nothing
                         Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
                         Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_CANCEL).PerformClick()
                     End Sub)
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuSave.PerformClick()
            Assert.Contains(NoteBook.Resource.DIALOG_DID_NOT_SELECT_CATE, said(0))
            Assert.True(CType(b.Main.Viewers.SelectedTab, NoteBook.NoteTabPage).isNew)
            ' The unsaved new note's row keeps the parent -2 and the note stays new.
            Assert.Equal(-2L, Bench.Execute("SELECT pid FROM Notes WHERE id = " & id))
        End Using
    End Sub

    <Fact>
    Public Sub ANewNoteWhoseSaveDialogIsCancelledStaysOpenAndNew()
        Using b As New Bench()
            ' A new note saved first, so that an earlier dialog's result is at hand.
            b.Main.mnuNewPlain.PerformClick()
            ' PickCategory gives an answer for the save dialog that picks Home.
            b.Answer(DeleteMoveTests.PickCategory("Home"))
            b.Main.mnuSave.PerformClick()
            b.Main.mnuNewPlain.PerformClick()
            Dim page As NoteBook.NoteTabPage = b.Main.Viewers.SelectedTab
            Dim id As Long = CLng(b.Viewer().pnlID.Text)
            b.Viewer().txtSource.Text = "Third note body"
            Dim said As New List(Of String)
            ' The answers come in this order: Exit asks to save the changed new note (Yes), the
            ' save dialog is cancelled, and the failure is reported (OK).
            b.AnswerBox(DialogResult.Yes)
            b.Answer(Sub(f) Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_CANCEL).PerformClick())
            b.AnswerBox(DialogResult.OK, said)
            ' Exit stops at the failed save, and the program stays open.
            b.Main.mnuExit.PerformClick()
            Bench.Pump()
            Assert.Contains(NoteBook.Resource.SAVE_FAILED, said(0))
            ' The failed save stops the exit, so the window is not disposed and the note stays
            ' open and new, with its text.
            Assert.False(b.Main.IsDisposed)
            Assert.Same(page, b.Main.Viewers.SelectedTab)
            Assert.Equal("Third note body", b.Viewer().txtSource.Text)
            Assert.True(page.isNew)
            b.Answer(DeleteMoveTests.PickCategory("Work"))
            b.Main.mnuSave.PerformClick()
            ' Saved afterwards into Work, the note's row takes Work's id, 2.
            Assert.Equal(2L, Bench.Execute("SELECT pid FROM Notes WHERE id = " & id))
        End Using
    End Sub

    <Fact>
    Public Sub CancelKeepsAChangedNoteOpenAndLongNamesAreShortenedOnTabs()
        Using b As New Bench()
            b.SelectNode("Work", "Plan")
            b.Main.mnuOpenNote.PerformClick()
            b.AnswerInput("Plan for the next year")
            b.Main.mnuRenameNote.PerformClick()
            ' The 22-character name shows on the tab as its first eight characters followed by
            ' "...".
            Assert.Equal("Plan for...", b.Main.Viewers.SelectedTab.Text)
            b.AnswerBox(DialogResult.Cancel)
            ' Cancel at the save question on close keeps the changed note's tab open.
            b.Main.mnuClose.PerformClick()
            Assert.Equal(1, b.Main.Viewers.TabCount)
            ' The rename is not written until a save, so the row still reads Plan.
            Assert.Equal("Plan", Bench.Execute("SELECT name FROM Notes WHERE id = 10"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchHonoursCaseAndGoesOnThroughTheOtherOpenNotes()
        Using b As New Bench()
            b.SelectNode("Work", "Plan")
            b.Main.mnuOpenNote.PerformClick()
            Dim plan As ControlsLib.ExTextBox = b.Viewer().txtSource
            b.SelectNode("Home", "List")
            b.Main.mnuOpenNote.PerformClick()
            Dim list As ControlsLib.ExTextBox = b.Viewer().txtSource
            Bench.Pump()
            Dim dialog As ControlsLib.DlgSearchString = plan.dlgSearchString
            dialog.Show()
            Bench.Pump()
            Dim said As New List(Of String)
            Bench.Find(Of TextBox)(dialog).Text = "Plan"
            ' With case sensitivity on, "Plan" does not match "first plan", so the search reports
            ' failure.
            Bench.Find(Of CheckBox)(dialog, NoteBook.Resource.SEARCH_LABEL_CASE_SENSITIVE).Checked = True
            b.AnswerBox(DialogResult.OK, said)
            Bench.Find(Of Button)(dialog, NoteBook.Resource.SEARCH_BTN_SEARCH).PerformClick()
            Assert.Contains(NoteBook.Resource.SEARCH_FAILED, said(0))

            Bench.Find(Of TextBox)(dialog).Text = "tea"
            ' Searching all documents goes on past Plan, which has no "tea", into List, id 12,
            ' where "tea" follows "milk, " at index 6.
            Bench.Find(Of RadioButton)(dialog, NoteBook.Resource.SEARCH_LABEL_ALL_DOC).Checked = True
            Bench.Find(Of Button)(dialog, NoteBook.Resource.SEARCH_BTN_SEARCH).PerformClick()
            Assert.Equal("12", b.Viewer().pnlID.Text)
            Assert.Equal(6, list.SelectionStart)
            b.AnswerBox(DialogResult.OK, said)
            Bench.Find(Of Button)(dialog, NoteBook.Resource.SEARCH_BTN_NEXT).PerformClick()
            ' No later match exists, so Next reports the search complete as said(1).
            Assert.Contains(NoteBook.Resource.SEARCH_COMPLETE, said(1))

            ' From the last tab, the search goes round to the tabs before it.
            dialog = list.dlgSearchString
            dialog.Show()
            Bench.Pump()
            Bench.Find(Of TextBox)(dialog).Text = "first"
            Bench.Find(Of RadioButton)(dialog, NoteBook.Resource.SEARCH_LABEL_ALL_DOC).Checked = True
            Bench.Find(Of Button)(dialog, NoteBook.Resource.SEARCH_BTN_SEARCH).PerformClick()
            Assert.Equal("10", b.Viewer().pnlID.Text)
            ' Going round to the tab before, the search finds "first" at the start of Plan.
            Assert.Equal(0, plan.SelectionStart)
        End Using
    End Sub

    <Fact>
    Public Sub CloseAllAsksForEveryChangedNote()
        Using b As New Bench()
            ' Two saved notes are opened and each is changed by one character.
            For Each path As String() In {New String() {"Work", "Plan"}, New String() {"Home", "List"}}
                b.SelectNode(path)
                b.Main.mnuOpenNote.PerformClick()
                b.Viewer().txtSource.AppendText("!")
            Next
            ' Two new notes, the second one shown: each is saved from its own tab.
            For Each text As String In {"Alpha text", "Beta text"}
                b.Main.mnuNewPlain.PerformClick()
                b.Viewer().txtSource.Text = text
            Next
            Dim said As New List(Of String)
            ' Answers are used in tab order: Yes saves Plan, No drops List's change, then Alpha
            ' and Beta each get Yes and a save dialog that names them and picks Home.
            b.AnswerBox(DialogResult.Yes, said)
            b.AnswerBox(DialogResult.No, said)
            For Each name As String In {"Alpha", "Beta"}
                b.AnswerBox(DialogResult.Yes, said)
                b.Answer(Sub(f)
                             Bench.Find(Of TextBox)(f).Text = name
                             DeleteMoveTests.PickCategory("Home")(f)
                         End Sub)
            Next
            b.Main.mnuCloseAll.PerformClick()
            ' There is one question for each of the four changed notes.
            Assert.Equal(4, said.Count)
            Assert.Equal(0, b.Main.Viewers.TabCount)
            Assert.Equal("first plan!", Bench.Execute("SELECT NoteText FROM Notes WHERE id = 10"))
            ' List keeps its stored text, without the "!", because its save was declined.
            Assert.Equal("milk, tea", Bench.Execute("SELECT NoteText FROM Notes WHERE id = 12"))
            Assert.Equal("Alpha text", Bench.Execute("SELECT NoteText FROM Notes WHERE name = 'Alpha'"))
            Assert.Equal("Beta text", Bench.Execute("SELECT NoteText FROM Notes WHERE name = 'Beta'"))
            ' No unsaved new-note row, with parent -2, is left behind.
            Assert.Equal(0L, Bench.Execute("SELECT COUNT(*) FROM Notes WHERE pid = -2"))
        End Using
    End Sub

    <Fact>
    Public Sub TheHtmlFilterRemovesTagsInAnyCaseAcrossLines()
        ' An empty pattern sits among the others; the result shows it removes nothing extra.
        Dim patterns As New ArrayList From {NoteBook.FunctionModule.FILTER_SCRIPT, NoteBook.FunctionModule.FILTER_IMAGE, NoteBook.FunctionModule.FILTER_IFRAME, ""}
        Dim text As String = "<img src=a.png>ok<SCRIPT type=x>" & vbCrLf & "run()</script><Iframe src=b></IFRAME>!"
        ' The img tag, the SCRIPT element with its mixed-case tags across the CRLF, and the Iframe
        ' element all go, leaving "ok" and "!".
        Assert.Equal("ok!", New NoteBook.HtmlFilter().Filter(text, patterns))
    End Sub
End Class
