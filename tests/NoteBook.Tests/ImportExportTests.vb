Imports System.IO

''' <summary>Jobs 9, 10 and 11: importing, exporting and filtering notes.</summary>
Public Class ImportExportTests
    ''' <summary>
    ''' Wipes and recreates one fixed folder under the temp path, so each test starts from an empty
    ''' folder; tests that call it share that path and cannot run at the same time.
    ''' </summary>
    Private Shared Function Folder() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "notebook-tests")
        If Directory.Exists(path) Then Directory.Delete(path, True)
        Directory.CreateDirectory(path)
        Return path
    End Function

    <Fact>
    Public Sub FilesAreImportedIntoTheSelectedCategoryFilteredWhenSet()
        Dim files As String = Folder()
        File.WriteAllText(Path.Combine(files, "todo.txt"), "buy milk")
        ' With FilterWhenImport set below, the script element is removed on import and only
        ' "<p>hi</p>" is stored.
        File.WriteAllText(Path.Combine(files, "page.htm"), "<p>hi</p><script>alert(1)</script>")
        ' A name with no extension, in a folder with a dot.
        Directory.CreateDirectory(Path.Combine(files, "old.notes"))
        ' The extension has to come from the file name alone; the dot in the folder name
        ' "old.notes" must not give readme a type.
        File.WriteAllText(Path.Combine(files, "old.notes", "readme"), "read me")
        ' Through prepare, the registry value is written before the window starts.
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("Setting\Filters").SetValue("FilterWhenImport", True))
            b.SelectNode("Home")
            b.Main.OpenFileDialog.InitialDirectory = files
            b.AnswerFiles(Path.Combine(files, "todo.txt"), Path.Combine(files, "page.htm"))
            b.Main.mnuImport.PerformClick()
            ' Home held one note, List, and the two imported files make three, so the node reads
            ' "Home(0,3)".
            Assert.Equal("Home(0,3)", b.Node("Home").Text)
            ' The stored type is "*." followed by the file's extension, and the note's name drops
            ' the extension.
            Assert.Equal("*.txt", CType(b.Node("Home", "todo"), ControlsLib.NoteNode).nType)
            Assert.Equal("buy milk", Bench.Execute("SELECT NoteText FROM Notes WHERE name = 'todo' AND pid = 3"))
            Assert.Equal("<p>hi</p>", Bench.Execute("SELECT NoteText FROM Notes WHERE name = 'page' AND type = '*.htm'"))
            b.AnswerFiles(Path.Combine(files, "old.notes", "readme"))
            b.Main.mnuImport.PerformClick()
            ' A file with no extension is stored with the type "*".
            Assert.Equal("*", Bench.Execute("SELECT type FROM Notes WHERE name = 'readme' AND NoteText = 'read me'"))
        End Using
    End Sub

    <Fact>
    Public Sub AnOverLongNameIsAskedAgain()
        Dim files As String = Folder()
        ' A name of 130 characters plus ".txt" is too long for a note, so the import asks for
        ' another name, answered "short" below.
        Dim longName As String = Path.Combine(files, New String("n"c, 130) & ".txt")
        File.WriteAllText(longName, "text")
        Using b As New Bench()
            b.SelectNode("Home", "List")
            b.AnswerFiles(longName)
            b.AnswerInput("short")
            b.Main.mnuImport.PerformClick()
            ' With a note selected, List, the import goes into that note's category, Home, which
            ' has id 3.
            Assert.Equal("text", Bench.Execute("SELECT NoteText FROM Notes WHERE name = 'short' AND pid = 3"))
        End Using
    End Sub

    <Fact>
    Public Sub ANoteIsExportedToTheFileChosenAndACategorysNotesToTheFolderChosen()
        Dim files As String = Folder()
        ' The seed gains Later, id 5, below category 4, that category is marked as having one
        ' subcategory, and the note Memo, id 13, is added.
        Using b As New Bench(Bench.SEED & "INSERT INTO Category VALUES (5, 4, 'Later', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 1);" &
                             "UPDATE Category SET SubCates = 1 WHERE ID = 4;" &
                             "INSERT INTO Notes VALUES (13, 'Memo', 5, '*.txt', 0, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 4, 'memo');")
            b.SelectNode("Work", "Plan")
            b.AnswerFiles(Path.Combine(files, "out.txt"))
            b.Main.mnuExport.PerformClick()
            ' A single note exports its text unchanged to the exact file chosen.
            Assert.Equal("first plan", File.ReadAllText(Path.Combine(files, "out.txt")))

            ' The working directory is put back in Finally whatever the export does with it, so no
            ' later test runs from another folder.
            Dim current As String = Environment.CurrentDirectory
            Directory.CreateDirectory(Path.Combine(files, "cat"))
            Try
                b.SelectNode("Work")
                ' For a category the chosen path names a file, "work_notes", and the notes are
                ' written into that file's folder, "cat".
                b.AnswerFiles(Path.Combine(files, "cat", "work_notes"))
                b.Main.mnuExport.PerformClick()
            Finally
                Environment.CurrentDirectory = current
            End Try
            ' Each note becomes a file named after the note with its type's extension, so Plan
            ' gives Plan.txt and Page gives Page.htm.
            Assert.Equal("first plan", File.ReadAllText(Path.Combine(files, "cat", "Plan.txt")))
            Assert.True(File.Exists(Path.Combine(files, "cat", "Page.htm")))
            ' Work holds notes beside its subcategory Ideas, and Later, below Ideas, is not loaded.
            Assert.Equal("memo", File.ReadAllText(Path.Combine(files, "cat", "Memo.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub FilterNoteRemovesScriptsFromTheOpenNote()
        ' The user's own pattern, as Settings stores it, is applied too.
        Using b As New Bench(prepare:=Sub(key) key.CreateSubKey("Setting\Filters\OtherFilters").SetValue("Filter0", "</?b>"))
            b.SelectNode("Work", "Page")
            b.Main.mnuOpenNote.PerformClick()
            b.Main.mnuViewer.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = NoteBook.Resource.MENU_NOTE_FILTER).PerformClick()
            ' Once scripts and the b tags are stripped, Page's text comes out as "hi".
            Assert.Equal("hi", b.Viewer().txtSource.Text)
            ' Filtering marks the note as changed, so it still has to be saved.
            Assert.True(b.Viewer().isChanged)
        End Using
    End Sub
End Class
