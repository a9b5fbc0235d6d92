' A Windows Forms viewer that shows one note's text in txtSource, with status-bar panels for its
' name, id, dates, type, length, caret position and an unsaved marker. On load it reads the font
' and colours from the registry and labels the search dialog. DisplayNote fills the panels, and
' edits set the dirty flag and marker. Save and SaveNew both go through SaveNote. SaveNote looks
' up the notes row by the id shown in pnlID, updates it, then writes the text through NoteData on
' connData. So DisplayNote and connData must be set before any save.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports ControlsLib
Imports ToolKits


Public Class BaseViewer

    Private FindWord As String
    Private nShortName As String
    Private rootPath As String
    ''' <summary>
    ''' Writable Setting key under the program's root key, opened in Load; InitVeiwer reads the Font
    ''' and Color subkeys from it, so it cannot run before Load.
    ''' </summary>
    Private regSetting As RegistryKey

    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Const EM_LINEFROMCHAR As Integer = &HC9   '//取光标所在行
    Private Const EM_LINEINDEX As Integer = &HBB      '//取该行的首地址
    Private Const EM_LINELENGTH As Integer = &HC1     '//取该行的长度

    Public connData As OleDbConnection
    ''' <summary>
    ''' Set by any edit to txtSource and cleared by SaveNote, so it means "text differs from the
    ''' last save".
    ''' </summary>
    Public nIsChanged As Boolean = False
    ''' <summary>
    ''' Parent id of the note shown, kept from DisplayNote.
    ''' </summary>
    Public nPid As Long
    Public dlgSearchString As ControlsLib.DlgSearchString

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        nIsChanged = False

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Returns only the value cached by the last MakeShortName call that had to shorten the name;
    ''' it is never cleared.
    ''' </summary>
    ReadOnly Property shortName()
        Get
            Return nShortName
        End Get
    End Property

    Property SourceText() As String
        Get
            SourceText = txtSource.Text
        End Get
        Set(ByVal Value As String)
            txtSource.Text = Value
        End Set
    End Property
    Property isChanged() As Boolean
        Get
            isChanged = nIsChanged
        End Get
        Set(ByVal Value As Boolean)
            nIsChanged = Value
        End Set
    End Property

    Property WordWrap() As Boolean
        Get
            WordWrap = txtSource.WordWrap
        End Get
        Set(ByVal Value As Boolean)
            txtSource.WordWrap = Value
        End Set
    End Property

    Private Sub BaseViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        pnlID.ToolTipText = BASE_VIEWER_STATUS_NOTE_ID
        pnlAddDate.ToolTipText = BASE_VIEWER_STATUS_ADD_DATE
        pnlLastDate.ToolTipText = BASE_VIEWER_STATUS_MODIFY_DATE
        pnlType.ToolTipText = BASE_VIEWER_STATUS_NOTE_TYPE
        pnlLength.ToolTipText = BASE_VIEWER_STATUS_NOTE_LENGTH

        ' Registers or locates the program's root key and keeps its path, then opens the Setting
        ' key beneath it for writing.
        rootPath = SReg.RegisterSoftwareName(SOFTWARE_NAME)
        regSetting = SReg.OpenSubKey(rootPath & "\Setting", True)

        InitVeiwer()

    End Sub

    Public Sub InitVeiwer()
        Dim fontName, fontSize As String
        Dim boldStyle As Boolean
        Dim editorFont As System.Drawing.Font
        Dim regFont, regColor As RegistryKey

        regFont = regSetting.OpenSubKey("Font", True)
        regColor = regSetting.OpenSubKey("Color", True)

        ' Missing values fall back to the default font name and size and to non-bold.
        fontName = regFont.GetValue("FontName", DEFAULT_TEXT_FONT_NAME)
        fontSize = regFont.GetValue("FontSize", DEFAULT_TEXT_FONT_SIZE)
        boldStyle = regFont.GetValue("Bold", False)

        If boldStyle Then
            ' The size is read as a string and converted to the Single argument, and
            ' GraphicsUnit.Pixel makes it a pixel height rather than points.
            editorFont = New System.Drawing.Font(fontName, fontSize, _
                        System.Drawing.FontStyle.Bold, _
                        System.Drawing.GraphicsUnit.Pixel)
        Else
            editorFont = New System.Drawing.Font(fontName, fontSize, _
                        System.Drawing.FontStyle.Regular, _
                        System.Drawing.GraphicsUnit.Pixel)
        End If
        Try
            txtSource.Font = editorFont
            ' Colours are stored as ARGB integers, defaulting to black text on white.
            txtSource.ForeColor = Color.FromArgb(regColor.GetValue("EditorForeColor", Color.Black.ToArgb))
            txtSource.BackColor = Color.FromArgb(regColor.GetValue("EditorBackColor", Color.White.ToArgb))
            txtSource.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

        '
        '  Dialog's Strings Defind
        '
        txtSource.dlgSearchString.SEARCH_DIALOG_TITLE = SEARCH_DIALOG_TITLE
        txtSource.dlgSearchString.SEARCH_COMPLETE = SEARCH_COMPLETE
        txtSource.dlgSearchString.SEARCH_FAILED = SEARCH_FAILED
        txtSource.dlgSearchString.SEARCH_LABEL_SEARCH = SEARCH_LABEL_SEARCH
        txtSource.dlgSearchString.SEARCH_LABEL_CASE_SENSITIVE = SEARCH_LABEL_CASE_SENSITIVE
        txtSource.dlgSearchString.SEARCH_LABEL_WHOLE_WORLD = SEARCH_LABEL_WHOLE_WORLD
        txtSource.dlgSearchString.SEARCH_LABEL_REG_EXP = SEARCH_LABEL_REG_EXP
        txtSource.dlgSearchString.SEARCH_LABEL_CUR_DOC = SEARCH_LABEL_CUR_DOC
        txtSource.dlgSearchString.SEARCH_LABEL_ALL_DOC = SEARCH_LABEL_ALL_DOC
        txtSource.dlgSearchString.SEARCH_BTN_SEARCH = SEARCH_BTN_SEARCH
        txtSource.dlgSearchString.SEARCH_BTN_NEXT = SEARCH_BTN_NEXT
        txtSource.dlgSearchString.SEARCH_BTN_CLOASE = SEARCH_BTN_CLOASE
    End Sub

    Public Sub DisplayNote(ByVal name As String, ByVal id As Long, ByVal pid As Long, ByVal addDate As Date, ByVal lastDate As Date, ByVal type As String, ByVal length As Long)
        pnlName.Text = name
        pnlID.Text = id
        pnlAddDate.Text = addDate
        pnlLastDate.Text = lastDate
        pnlType.Text = type
        pnlLength.Text = length

        ' Each tooltip is its label followed by the value, replacing the bare labels set in Load.
        pnlID.ToolTipText = BASE_VIEWER_STATUS_NOTE_ID & pnlID.Text
        pnlAddDate.ToolTipText = BASE_VIEWER_STATUS_ADD_DATE & pnlAddDate.Text
        pnlLastDate.ToolTipText = BASE_VIEWER_STATUS_MODIFY_DATE & pnlLastDate.Text
        pnlType.ToolTipText = BASE_VIEWER_STATUS_NOTE_TYPE & pnlType.Text
        pnlLength.ToolTipText = BASE_VIEWER_STATUS_NOTE_LENGTH & pnlLength.Text

        nPid = pid

        ' The name tooltip is the bare name so a long name cut off in the panel can still be read.
        pnlName.ToolTipText = pnlName.Text
    End Sub

    ''' <summary>
    ''' Rebuilds the name, length and last-date tooltips from the current panel texts.
    ''' </summary>
    Private Sub stbNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles stbNote.TextChanged
        pnlName.ToolTipText = BASE_VIEWER_STATUS_NOTE_NAME & pnlName.Text
        pnlLength.ToolTipText = BASE_VIEWER_STATUS_NOTE_LENGTH & pnlLength.Text
        pnlLastDate.ToolTipText = BASE_VIEWER_STATUS_MODIFY_DATE & pnlLastDate.Text

    End Sub

    ''' <summary>
    ''' Finds the row whose id matches the id panel, then updates its name, parent, date and length.
    ''' It writes the text to the database and clears the dirty flag.
    ''' </summary>
    Private Sub SaveNote(ByVal tblnotes As DataTable, Optional ByVal name As String = "", Optional ByVal pid As Long = BADNODE_DEFAULTPID)
        Dim rowNote As DataRow
        For Each rowNote In tblnotes.Rows
            If rowNote.Item("id") = CLng(pnlID.Text) Then
                Exit For
            End If
        Next

        ' Without a name, the first non-blank line becomes the name, e.g. text "", "Shopping",
        ' "milk" gives "Shopping"; if every line is blank the row keeps its old name.
        If name = "" Then
            Dim str As String
            For Each str In txtSource.Lines
                If str <> "" And str <> vbCrLf Then
                    rowNote.Item("name") = str
                    Exit For
                End If
            Next
        Else
            rowNote.Item("name") = name
        End If

        pnlName.Text = rowNote.Item("name")

        ' The default BADNODE_DEFAULTPID leaves the parent alone, which is how Save keeps a note in
        ' its category.
        If pid >= 0 Then
            rowNote("pid") = pid
        End If
        ' Both the row and the panels get today's date and the text's character count so the
        ' status bar matches what is stored.
        rowNote.Item("lastdate") = Today
        pnlLastDate.Text = Today
        rowNote.Item("length") = SourceText.Length
        pnlLength.Text = SourceText.Length

        Dim textdata As New NoteData(connData)
        ' DBNull.Value.ToString is an empty string, so an empty note is stored as empty text.
        If SourceText = "" Then
            textdata.SetNoteText(CLng(pnlID.Text), DBNull.Value.ToString)
        Else
            textdata.SetNoteText(CLng(pnlID.Text), SourceText)
        End If

        isChanged = False

        pnlName.ToolTipText = pnlName.Text

    End Sub

    ''' <summary>
    ''' Fails only when both text and name are empty. With text but no name, SaveNote takes the name
    ''' from the first non-blank line; either way the note moves under pid.
    ''' </summary>
    Public Function SaveNew(ByVal pid As Long, ByVal name As String, ByVal tblCates As DataTable, ByVal tblNotes As DataTable) As Boolean

        If SourceText = "" Then
            If name = "" Then
                Return False
            Else
                SaveNote(tblNotes, name, pid)
            End If
        Else
            If name = "" Then
                SaveNote(tblNotes, , pid)
            Else
                SaveNote(tblNotes, name, pid)
            End If
        End If

        ' Clears the unsaved marker that txtSource_TextChanged sets.
        pnlChange.Text = ""

        Return True

    End Function

    ''' <summary>
    ''' Refuses to save a note with an empty name. It passes the current name so SaveNote does not
    ''' take one from the text, and omits pid so the parent stays.
    ''' </summary>
    Public Function Save(ByVal tblNotes As DataTable) As Boolean
        If pnlName.Text = "" Then
            MsgBox(TITLE_LENGTH_EMPTY)
            Return False
        End If

        SaveNote(tblNotes, pnlName.Text)

        pnlChange.Text = ""

        Return True


    End Function

    ''' <summary>
    ''' Marks the note dirty, shows the change flag and keeps the length panel in step with the
    ''' text.
    ''' </summary>
    Private Sub txtSource_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSource.TextChanged
        nIsChanged = True
        pnlChange.Text = BASE_VIEWER_STATUS_CHANGED_FLAG
        pnlLength.Text = txtSource.Text.Length
    End Sub

    ''' <summary>
    ''' Names longer than MAX_TAB_NAME_LENGTH become their first 8 characters plus "...", e.g.
    ''' "Meeting notes for Q3" becomes "Meeting ..." when its 20 characters exceed the limit;
    ''' shorter names are returned whole and not cached.
    ''' </summary>
    Public Function MakeShortName() As String
        Dim strSrc As String = pnlName.Text
        If strSrc.Length > MAX_TAB_NAME_LENGTH Then
            nShortName = strSrc.Substring(0, 8) & "..."
            Return nShortName
        End If
        Return strSrc
    End Function

    Public Sub FilterText(ByVal patterns As ArrayList)
        Dim strSource As String

        strSource = txtSource.Text
        ' The patterns are passed with IgnoreCase and Singleline, so matching ignores case and a
        ' dot also matches line breaks.
        strSource = New HtmlFilter().Filter(strSource, patterns, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)


        txtSource.Text = strSource

    End Sub

    ''' <summary>
    ''' Shows the row and column reported by the text box's own caret event.
    ''' </summary>
    Private Sub txtSource_CursorPosChanged(ByVal sender As System.Object, ByVal e As ControlsLib.ExTextBox.CursorPosChangedEventArgs) Handles txtSource.CursorPosChanged
        pnlPosition.Text = BASE_VIEWER_STATUS_ROW & e.row & "   " & BASE_VIEWER_STATUS_COLUMN & e.column
    End Sub

End Class
