Imports System.IO
Imports Microsoft.Win32

''' <summary>Jobs 13 to 17: backup, settings, about, the tree view, exit and the test bench form.</summary>
Public Class ToolsTests
    <Fact>
    Public Sub BackupCopiesTheDatabaseAndAsksBeforeOverwriting()
        Using b As New Bench()
            ' The backup goes to Home\backup\NoteBookBackup.mdb when the dialog's OK is clicked
            ' with its defaults.
            Dim target As String = Path.Combine(Bench.Home, "backup", "NoteBookBackup.mdb")
            Dim said As New List(Of String)
            ' The backup dialog is answered by clicking OK, and the message box that follows
            ' reports the result.
            b.Answer(Sub(f) Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick())
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuBackup.PerformClick()
            Assert.Contains(NoteBook.Resource.BACKUP_OK, said(0))
            ' The backup equals the database byte for byte.
            Assert.Equal(File.ReadAllBytes(Path.Combine(Bench.Home, "data", "NotesData.mdb")), File.ReadAllBytes(target))

            ' An existing target makes the backup ask before it overwrites.
            File.WriteAllText(target, "old")
            b.Answer(Sub(f)
                         Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
                         f.Close()
                     End Sub)
            ' No refuses the overwrite, so the target keeps "old".
            b.AnswerBox(DialogResult.No, said)
            b.Main.mnuBackup.PerformClick()
            ' said(0) is the earlier success and said(1) is this question.
            Assert.Contains(NoteBook.Resource.BACKUP_FILE_EXIST, said(1))
            Assert.Equal("old", File.ReadAllText(target))
            Dim database As String = Path.Combine(Bench.Home, "data", "NotesData.mdb")
            ' The target is made 100000 bytes long, so the whole-file comparison below would fail
            ' on any old bytes left past the database's length.
            File.WriteAllText(target, New String("x"c, 100000))
            b.Answer(Sub(f) Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick())
            ' Yes answers the overwrite question and OK answers the result.
            b.AnswerBox(DialogResult.Yes)
            b.AnswerBox(DialogResult.OK)
            b.Main.mnuBackup.PerformClick()
            Assert.Equal(File.ReadAllBytes(database), File.ReadAllBytes(target))

            ' Onto the database itself: the copy fails and the database is unchanged.
            Dim before As Byte() = File.ReadAllBytes(database)
            b.Answer(Sub(f)
                         ' The path box is pointed at the database file itself.
                         CType(f, NoteBook.frmBackup).txtPath.Text = database
                         Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
                     End Sub)
            b.AnswerBox(DialogResult.Yes)
            b.AnswerBox(DialogResult.OK, said)
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuBackup.PerformClick()
            ' Of the two OK boxes, said(2) and said(3), the second reports the error; the Yes to
            ' overwrite is not recorded.
            Assert.Contains(NoteBook.Resource.BACKUP_ERROR, said(3))
            ' The failed copy leaves the database untouched.
            Assert.Equal(before, File.ReadAllBytes(database))

            ' The database, open for reading elsewhere, is only read by the backup.
            Using held As New FileStream(database, FileMode.Open, FileAccess.Read, FileShare.Read)
                b.Answer(Sub(f)
                             Try
                                 Bench.Find(Of Button)(f, NoteBook.Resource.COMMON_BUTTON_OK).PerformClick()
                             Finally
                                 ' The dialog is closed in Finally so it cannot stay open if the
                                 ' click throws.
                                 f.Close()
                             End Try
                         End Sub)
                b.AnswerBox(DialogResult.Yes)
                b.AnswerBox(DialogResult.OK, said)
                b.Main.mnuBackup.PerformClick()
            End Using
            ' said(4) shows that the backup succeeded alongside the reader.
            Assert.Contains(NoteBook.Resource.BACKUP_OK, said(4))
            ' The target now equals the database as it was before the failed attempt.
            Assert.Equal(before, File.ReadAllBytes(target))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndAppliedAtOnce()
        Using b As New Bench()
            b.SelectNode("Work", "Page")
            b.Main.mnuOpenNote.PerformClick()
            b.Answer(Sub(f)
                         ' The form handed to the handler is the settings form.
                         Dim settings As NoteBook.frmSetting = f
                         settings.cmbLang.Text = "English,[en]"
                         settings.cstTreeBack.Color = Color.Linen
                         settings.cstBackColor.Color = Color.Honeydew
                         settings.cstListBack.Color = Color.Azure
                         ' Image filtering is turned off, so img tags survive the filter below.
                         settings.ckbImage.Checked = False
                         settings.tbcSetting.SelectedTab = settings.tbpFilter
                         ' Add asks for a pattern, and AnswerInput supplies "<b>".
                         settings.btnAdd.PerformClick()
                         settings.btnOk.PerformClick()
                     End Sub)
            b.AnswerInput("<b>")
            b.Main.mnuSetting.PerformClick()
            ' The new language, colours and filter take effect on OK, without a restart.
            Assert.Equal("Favourate", b.Main.tbpFav.Text)
            Assert.Equal(Color.Linen.ToArgb, b.Main.Tree.BackColor.ToArgb)
            Assert.Equal(Color.Honeydew.ToArgb, b.Viewer().txtSource.BackColor.ToArgb)
            Assert.Equal(Color.Azure.ToArgb, b.Main.lstFav.BackColor.ToArgb)
            Dim filters As RegistryKey = Registry.CurrentUser.OpenSubKey(Bench.KEY & "\Setting\Filters\OtherFilters")
            ' The added pattern is stored as Filter0, the first user filter.
            Assert.Equal("<b>", filters.GetValue("Filter0"))
            b.Viewer().txtSource.Text = "<img src=a.png><b>hi</b>"
            ' Filter Note is the last item of the tab menu.
            b.Main.mnuViewer.MenuItems(b.Main.mnuViewer.MenuItems.Count - 1).PerformClick()
            ' Only the "<b>" pattern applies: the opening b tag goes, while "</b>" and the img tag
            ' stay.
            Assert.Equal("<img src=a.png>hi</b>", b.Viewer().txtSource.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClearingTemporaryFilesEmptiesTheTempFolder()
        Using b As New Bench()
            b.SelectNode("Work", "Page")
            b.Main.mnuOpenNote.PerformClick()
            ' Opening the HTML note wrote its .htm file into Temp.
            Assert.NotEmpty(Directory.GetFiles(Path.Combine(Bench.Home, "Temp"), "*.htm"))
            Dim said As New List(Of String)
            b.Answer(Sub(f)
                         CType(f, NoteBook.frmSetting).btnClearTempFile.PerformClick()
                         f.Close()
                     End Sub)
            b.AnswerBox(DialogResult.OK, said)
            b.Main.mnuSetting.PerformClick()
            ' The clear reports success through a message box.
            Assert.Contains(NoteBook.Resource.SETTING_GENERAL_CLEAR_TEMP_FILE_SUCCESS, said(0))
            Assert.Empty(Directory.GetFiles(Path.Combine(Bench.Home, "Temp"), "*.htm"))
        End Using
    End Sub

    <Fact>
    Public Sub TheAboutBoxAndTheTreeViewToggle()
        ' Hands a mouse event, with the left button, x px into the splitter.
        Dim mouse = Sub(splitter As Splitter, name As String, x As Integer) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(splitter, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0)})
        Using b As New Bench()
            Dim said As New List(Of String)
            b.AnswerBox(DialogResult.Cancel, said)
            b.Main.mnuAboutMe.PerformClick()
            ' The about text opens with the title and names the software.
            Assert.StartsWith(NoteBook.Resource.ABOUT_TITLE, said(0))
            Assert.Contains(NoteBook.Resource.SOFTWARE_NAME, said(0))

            b.Main.mnuViewTree.PerformClick()
            Assert.False(b.Main.pnlLeft.Visible)
            ' The menu tick follows the panel's visibility.
            Assert.False(b.Main.mnuViewTree.Checked)
            b.SelectNode("Work", "Plan")
            b.Main.mnuOpenNote.PerformClick()
            b.Main.mnuClose.PerformClick()
            ' Opening and closing a note while the tree is hidden leaves no tab.
            Assert.Equal(0, b.Main.Viewers.TabCount)
            b.Main.mnuViewTree.PerformClick()
            Assert.True(b.Main.pnlLeft.Visible)
            ' A click 2 px inside the splitter changes nothing; a drag sets the tree's width.
            Dim width As Integer = b.Main.pnlLeft.Width
            mouse(b.Main.SplitterMain, "OnMouseDown", 2)
            ' A press and release at the same x move nothing.
            mouse(b.Main.SplitterMain, "OnMouseUp", 2)
            Assert.Equal(width, b.Main.pnlLeft.Width)
            mouse(b.Main.SplitterMain, "OnMouseDown", 2)
            mouse(b.Main.SplitterMain, "OnMouseMove", 52)
            mouse(b.Main.SplitterMain, "OnMouseUp", 52)
            ' A drag from x 2 to x 52 widens the panel by 52 - 2 = 50.
            Assert.Equal(width + 50, b.Main.pnlLeft.Width)
        End Using
        ' A tree hidden at the last exit starts hidden and unticked; one click shows it, ticked.
        ' So does a double-click on the splitter, at its width: Mono raises DoubleClick between the
        ' second press, which holds the capture, and its release. The splitter is tried in English,
        ' whose texts lay the form out again after the tree is hidden.
        For Each viaSplitter As Boolean In {False, True}
            Using b As New Bench(prepare:=Sub(key)
                                              ' TreeView False records that the tree was hidden at
                                              ' the last exit.
                                              key.CreateSubKey("Setting\General").SetValue("TreeView", False)
                                              If viaSplitter Then key.CreateSubKey("Setting\General").SetValue("Language", "English,[en]")
                                          End Sub)
                Assert.False(b.Main.mnuViewTree.Checked)
                Dim width As Integer = b.Main.pnlLeft.Width
                If viaSplitter Then
                    For Each name As String In {"OnMouseDown", "OnMouseUp", "OnMouseDown", "OnDoubleClick", "OnMouseUp"}
                        ' Capture is set by hand before DoubleClick, matching the order described
                        ' above, in which the second press holds the capture.
                        If name = "OnDoubleClick" Then b.Main.SplitterMain.Capture = True
                        mouse(b.Main.SplitterMain, name, 2)
                    Next
                    ' Read before the pump: here X reports the panel's earlier size late, which in
                    ' use it does not.
                    Assert.Equal(width, b.Main.pnlLeft.Width)
                    Bench.Pump()
                Else
                    ' Without the splitter, one click of the menu item shows the tree.
                    b.Main.mnuViewTree.PerformClick()
                End If
                Assert.True(b.Main.pnlLeft.Visible)
                Assert.True(b.Main.mnuViewTree.Checked)
                ' Shown again, the panel has the width it had while hidden.
                Assert.Equal(width, b.Main.pnlLeft.Width)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ExitSavesTheTreeCountsTheLayoutAndACleanExit()
        ' The abnormal-exit flag is set first, so the test can see the exit set it back.
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("common").SetValue("ExitNormally", False))
            b.SelectNode("Work")
            b.AnswerInput("Drafts")
            b.Main.mnuNewCate.PerformClick()
            b.Main.mnuExit.PerformClick()
            Bench.Pump()
            ' Work's subcategory count, now two with Drafts, is written to the table at exit.
            Assert.Equal(2L, Bench.Execute("SELECT SubCates FROM Category WHERE ID = 2"))
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(Bench.KEY)
            ' The registry stores the flag as the string "True".
            Assert.Equal("True", key.OpenSubKey("common").GetValue("ExitNormally"))
            ' The stored start path joins the node texts, counts included, with backslashes, from
            ' the root to the selected node.
            Assert.Equal("Root(2,0)\Work(2,2)", key.OpenSubKey("Setting\General").GetValue("TreeStartPath"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelAtCloseByXKeepsTheWindowTheNoteAndTheTrayIcon()
        Using b As New Bench()
            b.SelectNode("Work", "Plan")
            b.Main.mnuOpenNote.PerformClick()
            b.Viewer().txtSource.AppendText("!")
            ' The save question at close is answered with Cancel.
            b.AnswerBox(DialogResult.Cancel)
            b.Main.Close()
            Bench.Pump()
            ' A close by X with a cancelled question leaves the window, the changed text and the
            ' tray icon as they were.
            Assert.False(b.Main.IsDisposed)
            Assert.Equal("first plan!", b.Viewer().txtSource.Text)
            Assert.True(b.Main.NotifyIcon.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub WithHideWhenXTheWindowGoesToTheTrayAndComesBack()
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("Setting\General").SetValue("HideWhenX", True))
            b.Main.Close()
            Bench.Pump()
            Assert.False(b.Main.IsDisposed)
            ' With HideWhenX set, Close takes the window off the taskbar instead of closing it.
            Assert.False(b.Main.ShowInTaskbar)
            ' NotifyIcon_DoubleClick is private and is called through reflection; it brings the
            ' window back to the taskbar.
            b.Main.GetType().GetMethod("NotifyIcon_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.Main, New Object() {b.Main.NotifyIcon, EventArgs.Empty})
            Assert.True(b.Main.ShowInTaskbar)
            Bench.Pump()
            ' After the window comes back, the tree holds one root node with unchanged counts.
            Assert.Equal("Root(2,0)", Assert.Single(b.Main.Tree.Nodes).Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheTestBenchFormShowsATestPageInTheBrowser()
        ' start:=False leaves the main window unstarted, so the test bench form is shown on its
        ' own.
        Using b As New Bench(start:=False)
            Dim form As New NoteBook.Test_main
            form.Show()
            form.Button1.PerformClick()
            Bench.Pump()
            Assert.True(File.Exists(Path.Combine(Bench.Home, "Temp", "BrowserTest.htm")))
            ' The browser is taken from whichever open form holds one.
            Dim browser As AxSHDocVw.AxWebBrowser = Application.OpenForms.Cast(Of Form).Select(Function(f) Bench.Find(Of AxSHDocVw.AxWebBrowser)(f)).First(Function(c) c IsNot Nothing)
            Assert.Contains("Browser test", Bench.Find(Of TextBox)(browser).Text)
            ' The text box inside the browser fills its client area.
            Assert.Equal(browser.ClientSize, Bench.Find(Of TextBox)(browser).Size)
        End Using
    End Sub
End Class
