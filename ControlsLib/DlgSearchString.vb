Imports System.Text.RegularExpressions

''' <summary>
''' The search dialog of an ExTextBox. It looks for a word in its own box or, across all the
''' ExTextBox controls of the same window, from its box on and round once to the ones before it.
''' Search starts from the beginning, Next from the end of the current selection. Set the strings
''' before showing it.
''' </summary>
Public Class DlgSearchString
    Inherits Form

    Public SEARCH_DIALOG_TITLE As String = "Search"
    Public SEARCH_COMPLETE As String = "Search complete"
    Public SEARCH_FAILED As String = "No string matched!"
    Public SEARCH_LABEL_SEARCH As String = "Search"
    Public SEARCH_LABEL_CASE_SENSITIVE As String = "Case sensitive"
    Public SEARCH_LABEL_WHOLE_WORLD As String = "Whole word only"
    Public SEARCH_LABEL_REG_EXP As String = "Regular expression"
    Public SEARCH_LABEL_CUR_DOC As String = "Current document"
    Public SEARCH_LABEL_ALL_DOC As String = "All open documents"
    Public SEARCH_BTN_SEARCH As String = "Search"
    Public SEARCH_BTN_NEXT As String = "Next"
    Public SEARCH_BTN_CLOASE As String = "Close"

    ''' <summary>The box this dialog belongs to.</summary>
    Private nEditor As ExTextBox
    ''' <summary>The box of the last match; Next goes on from there.</summary>
    Private nCurrent As ExTextBox
    ''' <summary>Matches found since the last Search, or since the word or an option changed.</summary>
    Private nMatches As Integer

    Private lblSearch As Label
    Private txtWord As TextBox
    Private ckbCaseSensitive As CheckBox
    Private ckbWholeWord As CheckBox
    Private ckbRegExp As CheckBox
    Private grpScope As GroupBox
    Private rdbCurDoc As RadioButton
    Private rdbAllDoc As RadioButton
    Private WithEvents btnSearch As Button
    Private WithEvents btnNext As Button
    Private WithEvents btnClose As Button

    Public Sub New(ByVal editor As ExTextBox)
        MyBase.New()
        nEditor = editor
        nCurrent = editor
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        lblSearch = New Label
        txtWord = New TextBox
        ckbCaseSensitive = New CheckBox
        ckbWholeWord = New CheckBox
        ckbRegExp = New CheckBox
        grpScope = New GroupBox
        rdbCurDoc = New RadioButton
        rdbAllDoc = New RadioButton
        btnSearch = New Button
        btnNext = New Button
        btnClose = New Button
        SuspendLayout()

        lblSearch.Name = "lblSearch"
        lblSearch.Location = New Point(8, 12)
        lblSearch.Size = New Size(64, 20)

        txtWord.Name = "txtWord"
        txtWord.Location = New Point(76, 9)
        txtWord.Size = New Size(196, 22)
        txtWord.TabIndex = 0

        ckbCaseSensitive.Name = "ckbCaseSensitive"
        ckbCaseSensitive.Location = New Point(8, 40)
        ckbCaseSensitive.Size = New Size(264, 22)
        ckbCaseSensitive.TabIndex = 1

        ckbWholeWord.Name = "ckbWholeWord"
        ckbWholeWord.Location = New Point(8, 64)
        ckbWholeWord.Size = New Size(264, 22)
        ckbWholeWord.TabIndex = 2

        ckbRegExp.Name = "ckbRegExp"
        ckbRegExp.Location = New Point(8, 88)
        ckbRegExp.Size = New Size(264, 22)
        ckbRegExp.TabIndex = 3

        rdbCurDoc.Name = "rdbCurDoc"
        rdbCurDoc.Location = New Point(10, 18)
        rdbCurDoc.Size = New Size(168, 22)
        rdbCurDoc.Checked = True
        rdbCurDoc.TabIndex = 0

        rdbAllDoc.Name = "rdbAllDoc"
        rdbAllDoc.Location = New Point(182, 18)
        rdbAllDoc.Size = New Size(168, 22)
        rdbAllDoc.TabIndex = 1

        grpScope.Name = "grpScope"
        grpScope.Location = New Point(8, 114)
        grpScope.Size = New Size(356, 48)
        grpScope.TabIndex = 4
        grpScope.Controls.Add(rdbCurDoc)
        grpScope.Controls.Add(rdbAllDoc)

        btnSearch.Name = "btnSearch"
        btnSearch.Location = New Point(280, 8)
        btnSearch.Size = New Size(84, 26)
        btnSearch.TabIndex = 5

        btnNext.Name = "btnNext"
        btnNext.Location = New Point(280, 38)
        btnNext.Size = New Size(84, 26)
        btnNext.TabIndex = 6

        btnClose.Name = "btnClose"
        btnClose.Location = New Point(280, 68)
        btnClose.Size = New Size(84, 26)
        btnClose.TabIndex = 7

        ClientSize = New Size(372, 170)
        Controls.Add(lblSearch)
        Controls.Add(txtWord)
        Controls.Add(ckbCaseSensitive)
        Controls.Add(ckbWholeWord)
        Controls.Add(ckbRegExp)
        Controls.Add(grpScope)
        Controls.Add(btnSearch)
        Controls.Add(btnNext)
        Controls.Add(btnClose)
        AcceptButton = btnNext
        CancelButton = btnClose
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ApplyStrings()

        AddHandler txtWord.TextChanged, AddressOf OptionChanged
        AddHandler ckbCaseSensitive.CheckedChanged, AddressOf OptionChanged
        AddHandler ckbWholeWord.CheckedChanged, AddressOf OptionChanged
        AddHandler ckbRegExp.CheckedChanged, AddressOf OptionChanged
        AddHandler rdbAllDoc.CheckedChanged, AddressOf OptionChanged
        ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Puts the strings on the controls.
    ''' </summary>
    Private Sub ApplyStrings()
        Text = SEARCH_DIALOG_TITLE
        lblSearch.Text = SEARCH_LABEL_SEARCH
        ckbCaseSensitive.Text = SEARCH_LABEL_CASE_SENSITIVE
        ckbWholeWord.Text = SEARCH_LABEL_WHOLE_WORLD
        ckbRegExp.Text = SEARCH_LABEL_REG_EXP
        rdbCurDoc.Text = SEARCH_LABEL_CUR_DOC
        rdbAllDoc.Text = SEARCH_LABEL_ALL_DOC
        btnSearch.Text = SEARCH_BTN_SEARCH
        btnNext.Text = SEARCH_BTN_NEXT
        btnClose.Text = SEARCH_BTN_CLOASE
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        If Visible Then
            ApplyStrings()
            txtWord.Focus()
            txtWord.SelectAll()
        End If
        MyBase.OnVisibleChanged(e)
    End Sub

    ''' <summary>
    ''' Closing by the user only hides the dialog, so that it can be shown again.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    Private Sub OptionChanged(ByVal sender As Object, ByVal e As EventArgs)
        nMatches = 0
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        nMatches = 0
        nCurrent = nEditor
        FindFrom(nEditor, 0)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        Dim box As ExTextBox = nCurrent
        If rdbCurDoc.Checked OrElse box Is Nothing OrElse box.IsDisposed Then
            box = nEditor
        End If
        FindFrom(box, box.SelectionStart + box.SelectionLength)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub

    ''' <summary>
    ''' Looks for the word in box from start, then in the boxes that follow it when all documents
    ''' are searched. Selects the match, or tells that nothing more (or nothing at all) was found.
    ''' </summary>
    Private Sub FindFrom(ByVal box As ExTextBox, ByVal start As Integer)
        If box Is Nothing OrElse txtWord.Text = "" Then
            Exit Sub
        End If
        Dim boxes As ArrayList = GetSearchBoxes(box)
        Dim index, length, i As Integer
        Try
            For i = 0 To boxes.Count - 1
                box = CType(boxes(i), ExTextBox)
                If i > 0 Then
                    start = 0
                End If
                index = FindString(box.Text, txtWord.Text, start, ckbCaseSensitive.Checked, _
                                   ckbWholeWord.Checked, ckbRegExp.Checked, length)
                If index >= 0 Then
                    nMatches += 1
                    nCurrent = box
                    SelectMatch(box, index, length)
                    Exit Sub
                End If
            Next
        Catch ex As ArgumentException
            ' A regular expression that does not parse.
            MessageBox.Show(Me, ex.Message, SEARCH_DIALOG_TITLE)
            Exit Sub
        End Try
        If nMatches > 0 Then
            MessageBox.Show(Me, SEARCH_COMPLETE, SEARCH_DIALOG_TITLE)
        Else
            MessageBox.Show(Me, SEARCH_FAILED, SEARCH_DIALOG_TITLE)
        End If
    End Sub

    ''' <summary>
    ''' The boxes to search, in order: box alone, or box and the ExTextBox controls that follow it
    ''' in its window, where those before this dialog's own box follow the last one.
    ''' </summary>
    Private Function GetSearchBoxes(ByVal box As ExTextBox) As ArrayList
        Dim boxes As New ArrayList
        If rdbAllDoc.Checked AndAlso Not box.TopLevelControl Is Nothing Then
            CollectBoxes(box.TopLevelControl, boxes)
            Dim first As Integer = boxes.IndexOf(nEditor)
            If first > 0 Then
                boxes.AddRange(boxes.GetRange(0, first))
                boxes.RemoveRange(0, first)
            End If
            Dim index As Integer = boxes.IndexOf(box)
            If index >= 0 Then
                boxes.RemoveRange(0, index)
                Return boxes
            End If
            boxes.Clear()
        End If
        boxes.Add(box)
        Return boxes
    End Function

    ''' <summary>
    ''' Adds the ExTextBox controls inside parent, in control order.
    ''' </summary>
    Private Shared Sub CollectBoxes(ByVal parent As Control, ByVal boxes As ArrayList)
        Dim child As Control
        For Each child In parent.Controls
            If TypeOf child Is ExTextBox Then
                boxes.Add(child)
            End If
            CollectBoxes(child, boxes)
        Next
    End Sub

    ''' <summary>
    ''' Brings box to front, selecting each tab page that holds it, and selects the match in it.
    ''' </summary>
    Private Shared Sub SelectMatch(ByVal box As ExTextBox, ByVal index As Integer, ByVal length As Integer)
        Dim ctl As Control = box
        While Not ctl.Parent Is Nothing
            If TypeOf ctl Is TabPage AndAlso TypeOf ctl.Parent Is TabControl Then
                CType(ctl.Parent, TabControl).SelectedTab = CType(ctl, TabPage)
            End If
            ctl = ctl.Parent
        End While
        box.Focus()
        box.SelectionStart = index
        box.SelectionLength = length
        box.ScrollToCaret()
        box.NotifyCursorPos()
    End Sub

    ''' <summary>
    ''' Finds word in text from position start. Returns the index of the first match, with its
    ''' length in length, or -1 when there is none. Without regExp the word is taken literally;
    ''' with wholeWord a match may not have a letter, digit or "_" right before or after it.
    ''' Matches of no length are passed over. A bad regular expression throws ArgumentException.
    ''' </summary>
    Private Shared Function FindString(ByVal text As String, ByVal word As String, ByVal start As Integer, _
                                      ByVal caseSensitive As Boolean, ByVal wholeWord As Boolean, _
                                      ByVal regExp As Boolean, ByRef length As Integer) As Integer
        length = 0
        If text Is Nothing OrElse word Is Nothing OrElse word = "" Then
            Return -1
        End If
        If start < 0 Then
            start = 0
        End If
        If start > text.Length Then
            Return -1
        End If

        Dim pattern As String = word
        If Not regExp Then
            pattern = Regex.Escape(word)
        End If
        If wholeWord Then
            pattern = "(?<!\w)(?:" & pattern & ")(?!\w)"
        End If
        Dim options As RegexOptions = RegexOptions.Multiline
        If Not caseSensitive Then
            options = options Or RegexOptions.IgnoreCase
        End If

        Dim m As Match = New Regex(pattern, options).Match(text, start)
        While m.Success AndAlso m.Length = 0
            m = m.NextMatch()
        End While
        If Not m.Success Then
            Return -1
        End If
        length = m.Length
        Return m.Index
    End Function

End Class
