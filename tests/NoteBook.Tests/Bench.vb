Imports System.IO
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main form as the program does, on fresh copies of its data and language
''' files and with its registry key cleared, and answers the dialogs it opens. The program reads
''' its files from Application.StartupPath, which under dotnet test is the test host's folder, so
''' the files are laid there.
''' </summary>
Public Class Bench
    Implements IDisposable

    Public Const KEY As String = "Software\Notebook.NET beta"
    Public Shared ReadOnly Home As String = Application.StartupPath
    Public Main As NoteBook.NoteBook
    ''' <summary>
    ''' A small tree: Root(2,0) holds Work(1,2) and Home(0,1); Work holds Ideas(0,0) and the notes
    ''' Plan (text) and Page (HTML); Home holds the note List, a favourite.
    ''' </summary>
    Public Const SEED As String =
        "INSERT INTO Category VALUES (2, 1, 'Work', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 1, 2);" &
        "INSERT INTO Category VALUES (3, 1, 'Home', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 1);" &
        "INSERT INTO Category VALUES (4, 2, 'Ideas', '2004-01-01 00:00:00', '2004-01-01 00:00:00', 0, 0);" &
        "UPDATE Category SET SubCates = 2 WHERE ID = 1;" &
        "INSERT INTO Notes VALUES (10, 'Plan', 2, '*.txt', 0, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 10, 'first plan');" &
        "INSERT INTO Notes VALUES (11, 'Page', 2, '*.htm', 0, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 34, '<b>hi</b><script>alert(1)</script>');" &
        "INSERT INTO Notes VALUES (12, 'List', 3, '*.txt', 1, '2004-01-01 00:00:00', '2004-01-01 00:00:00', 9, 'milk, tea');"
    ''' <summary>Texts of dialogs that opened with no answer waiting; they were cancelled.</summary>
    Public Unexpected As New List(Of String)
    ''' <summary>Exceptions that reached the message loop; the test fails on them.</summary>
    Private ReadOnly errors As New List(Of Exception)

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New List(Of Form)
    Private ReadOnly seen As New Dictionary(Of Form, Date)
    Private WithEvents answerTimer As New Timer With {.Interval = 30}

    ''' <summary>
    ''' Lays the files and clears the key; values set by prepare go into the key before the main
    ''' form starts. A clean last exit is recorded unless prepare says otherwise.
    ''' </summary>
    Public Sub New(Optional ByVal sql As String = SEED, Optional ByVal prepare As Action(Of RegistryKey) = Nothing, Optional ByVal start As Boolean = True)
        For Each folder As String In New String() {"data", "lang"}
            Directory.CreateDirectory(Path.Combine(Home, folder))
            If Path.GetFullPath(Home).TrimEnd("/"c) <> Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory).TrimEnd("/"c) Then
                For Each source As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder))
                    File.Copy(source, Path.Combine(Home, folder, Path.GetFileName(source)), True)
                Next
            End If
        Next
        If sql <> "" Then Execute(sql)
        For Each folder As String In New String() {"Temp", "backup"}
            If Directory.Exists(Path.Combine(Home, folder)) Then Directory.Delete(Path.Combine(Home, folder), True)
        Next
        ClearKey(Registry.CurrentUser.CreateSubKey(KEY))
        Registry.CurrentUser.CreateSubKey(KEY & "\common").SetValue("ExitNormally", True)
        If prepare IsNot Nothing Then prepare(Registry.CurrentUser.CreateSubKey(KEY))
        AddHandler Application.ThreadException, AddressOf OnThreadException
        answerTimer.Start()
        If start Then
            Main = New NoteBook.NoteBook
            Main.Show()
            Pump()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the values of a key and its subkeys. The keys stay: Mono marks a deleted key's
    ''' handle and fails when the same path is opened again in this process.
    ''' </summary>
    Private Shared Sub ClearKey(ByVal key As RegistryKey)
        For Each name As String In key.GetValueNames()
            key.DeleteValue(name)
        Next
        For Each name As String In key.GetSubKeyNames()
            ClearKey(key.OpenSubKey(name, True))
        Next
    End Sub

    ''' <summary>Runs SQL on the program's data file while the program has it closed.</summary>
    Public Shared Function Execute(ByVal sql As String) As Object
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Home, "data", "NotesData.mdb"))
            connection.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, connection)
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Lets the forms handle what is waiting for them.</summary>
    Public Shared Sub Pump(Optional ByVal milliseconds As Integer = 200)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While Date.Now < until
    End Sub

    ''' <summary>The next modal dialog that opens is handed to action.</summary>
    Public Sub Answer(ByVal action As Action(Of Form))
        answers.Enqueue(action)
    End Sub

    ''' <summary>Answers a message box with the given button.</summary>
    Public Sub AnswerBox(ByVal result As DialogResult, Optional ByVal texts As List(Of String) = Nothing)
        Answer(Sub(f)
                   If texts IsNot Nothing Then texts.Add(AllText(f))
                   f.DialogResult = result
               End Sub)
    End Sub

    ''' <summary>Answers an input box with the given text (Nothing: cancel).</summary>
    Public Sub AnswerInput(ByVal text As String)
        Answer(Sub(f)
                   If text Is Nothing Then
                       f.DialogResult = DialogResult.Cancel
                   Else
                       Find(Of TextBox)(f).Text = text
                       CType(f.AcceptButton, Button).PerformClick()
                   End If
               End Sub)
    End Sub

    ''' <summary>
    ''' Answers a file dialog with files of one folder (several: names in quotes, as typed in it).
    ''' </summary>
    Public Sub AnswerFiles(ByVal ParamArray paths() As String)
        Answer(Sub(f)
                   Dim nameBox As ComboBox = f.Controls.OfType(Of ComboBox).Last(Function(c) c.GetType() Is GetType(ComboBox))
                   If paths.Length = 1 Then
                       nameBox.Text = paths(0)
                   Else
                       nameBox.Text = String.Join(" ", paths.Select(Function(p) """" & IO.Path.GetFileName(p) & """"))
                   End If
                   Dim button As Button = If(Find(Of Button)(f, "Open"), Find(Of Button)(f, "Save"))
                   button.PerformClick()
               End Sub)
    End Sub

    Private Sub answerTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerTimer.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then
                ' A dialog settles (is activated) before it is answered.
                If Not seen.ContainsKey(f) Then seen(f) = Date.Now
                If Date.Now < seen(f).AddMilliseconds(150) Then Exit For
                seen.Remove(f)
                answered.Add(f)
                AddHandler f.VisibleChanged, AddressOf Forget
                ' Posted, not run here, so that a dialog the answer opens is answered in turn.
                If answers.Count > 0 Then
                    f.BeginInvoke(answers.Dequeue(), f)
                Else
                    Unexpected.Add(AllText(f))
                    f.DialogResult = DialogResult.Cancel
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The node of the main tree at the path of names below the root, expanded to.</summary>
    Public Function Node(ByVal ParamArray names() As String) As ControlsLib.MyNode
        Dim current As ControlsLib.MyNode = Main.Tree.Nodes(0)
        For Each name As String In names
            current.Expand()
            current = current.Nodes.Cast(Of ControlsLib.MyNode).FirstOrDefault(Function(n) n.nName = name)
            If current Is Nothing Then Return Nothing
        Next
        Return current
    End Function

    ''' <summary>Selects the node of the main tree at the path of names below the root.</summary>
    Public Function SelectNode(ByVal ParamArray names() As String) As ControlsLib.MyNode
        Main.Tree.SelectedNode = Node(names)
        Return Main.Tree.SelectedNode
    End Function

    ''' <summary>The editor of the selected tab.</summary>
    Public Function Viewer() As NoteBook.BaseViewer
        Return CType(Main.Viewers.SelectedTab, NoteBook.NoteTabPage).viewer
    End Function

    ''' <summary>A dialog that is hidden may be shown again, and is answered again then.</summary>
    Private Sub Forget(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler CType(sender, Form).VisibleChanged, AddressOf Forget
        answered.Remove(CType(sender, Form))
    End Sub

    ''' <summary>The first control of a type on a form, searched in depth.</summary>
    Public Shared Function Find(Of T As Control)(ByVal parent As Control, Optional ByVal text As String = Nothing) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (text Is Nothing OrElse c.Text = text) Then Return CType(c, T)
            Dim inner As T = Find(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>The form's title and the texts of its controls.</summary>
    Public Shared Function AllText(ByVal parent As Control) As String
        Dim text As String = parent.Text
        ' A message box draws its message itself rather than in a control.
        Dim message = parent.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If message IsNot Nothing Then text &= "|" & CStr(message.GetValue(parent))
        For Each c As Control In parent.Controls
            text &= "|" & AllText(c)
        Next
        Return text
    End Function

    Private Sub OnThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        errors.Add(e.Exception)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, AddressOf OnThreadException
        answerTimer.Stop()
        For Each f As Form In New ArrayList(Application.OpenForms)
            f.Dispose()
        Next
        Pump(50)
        If errors.Count > 0 Then Throw New AggregateException(errors)
    End Sub
End Class
