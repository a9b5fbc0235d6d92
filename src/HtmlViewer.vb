' Shows text in an editable text box on one tab and as a rendered page in a browser on another.
' Choosing the browser tab, or calling ViewIt, writes the current text to a temp file through
' MakeTempFile and navigates the browser to it, so the page shows the latest edits. Resizing keeps
' the tabs filling the form above the status bar.
Option Strict Off
Option Explicit On 

Imports System.IO
Imports ToolKits

Partial Public Class HtmlViewer

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        tbpTextSource.Controls.Add(txtSource)
        txtSource.Dock = DockStyle.Fill
        tbpHtmlView.Controls.Add(htmlBrowser)
        htmlBrowser.Dock = DockStyle.Fill
        Me.Controls.Remove(txtSource)

    End Sub

    Private Sub HtmlViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.TabControl.Location = New Point(0, 0)
        ' The tabs take the form's full width and all of its height except the status bar's, so
        ' the status bar stays visible.
        Me.TabControl.Size = New Size(Me.Size.Width, Me.Size.Height - Me.stbNote.Size.Height)
    End Sub

    Private Function MakeTempFile() As String
        Dim nFileName As String
        ' The name is the ID text followed by the type text minus its first character; for
        ' example, ID "7" and type "Xhtm" give Temp/7htm.
        nFileName = Application.StartupPath & "/Temp/" & Me.pnlID.Text & _
                     (Me.pnlType.Text.Substring(1, Me.pnlType.Text.Length - 1))
        ' If FileTools.CheckFolder returns False, the method returns Nothing and writes no file.
        If Not FileTools.CheckFolder(nFileName) Then
            MakeTempFile = Nothing
            Exit Function
        End If
        ' False means the file is overwritten each time rather than appended to, and it is written
        ' as GB2312.
        Dim rstFile As StreamWriter = New StreamWriter(nFileName, False, System.Text.Encoding.GetEncoding("gb2312"))
        rstFile.Write(Me.txtSource.Text)
        rstFile.Close()
        MakeTempFile = nFileName
    End Function
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        If TabControl.SelectedTab Is tbpTextSource Then
            txtSource.Focus()
            txtSource.SelectionStart = 0
            txtSource.SelectionLength = 0
        ElseIf TabControl.SelectedTab Is tbpHtmlView Then
            htmlBrowser.Refresh()
            ' The file is rewritten on every switch to this tab, so edits made in the source tab
            ' show up.
            htmlBrowser.Navigate2(MakeTempFile)
        End If
    End Sub

    Public Sub ViewIt()
        htmlBrowser.Navigate2(MakeTempFile)
    End Sub
End Class
