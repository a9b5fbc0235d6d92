''' <summary>
''' A multiline text box that can show line numbers in a gutter on its left.
''' </summary>
Public Class NumberTextBox
    Inherits UserControl

    Private WithEvents txtText As TextBox
    Private WithEvents pnlGutter As Panel
    Private nShowLineNumber As Boolean = False

    Public Sub New()
        MyBase.New()
        txtText = New TextBox
        pnlGutter = New Panel
        SuspendLayout()

        txtText.Name = "txtText"
        txtText.Multiline = True
        txtText.WordWrap = False
        txtText.AcceptsTab = True
        txtText.ScrollBars = ScrollBars.Both
        txtText.Dock = DockStyle.Fill

        pnlGutter.Name = "pnlGutter"
        pnlGutter.Dock = DockStyle.Left
        pnlGutter.BackColor = SystemColors.Control
        pnlGutter.Visible = False

        ' Docked in reverse order: the gutter takes the left side, the text box the rest.
        Controls.Add(txtText)
        Controls.Add(pnlGutter)
        Size = New Size(200, 100)
        ResumeLayout(False)
        UpdateGutter()
    End Sub

    ''' <summary>Whether line numbers are shown beside the text.</summary>
    Public Property ShowLineNumber() As Boolean
        Get
            Return nShowLineNumber
        End Get
        Set(ByVal Value As Boolean)
            nShowLineNumber = Value
            pnlGutter.Visible = Value
            UpdateGutter()
        End Set
    End Property

    ''' <summary>The text of the box.</summary>
    Public Overrides Property Text() As String
        Get
            Return txtText.Text
        End Get
        Set(ByVal Value As String)
            txtText.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Sizes the gutter to the widest line number and repaints it.
    ''' </summary>
    Private Sub UpdateGutter()
        If Not nShowLineNumber Then
            Exit Sub
        End If
        Dim lineCount As Integer = Math.Max(1, txtText.Lines.Length)
        Dim width As Integer = TextRenderer.MeasureText(lineCount.ToString, txtText.Font).Width + 8
        If pnlGutter.Width <> width Then
            pnlGutter.Width = width
        End If
        pnlGutter.Invalidate()
    End Sub

    Private Sub pnlGutter_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlGutter.Paint
        Dim lineCount As Integer = Math.Max(1, txtText.Lines.Length)
        Dim lineHeight As Integer = txtText.Font.Height
        ' The first line shown is the line of the character at the top left of the text box.
        Dim firstLine As Integer = 0
        If txtText.TextLength > 0 Then
            firstLine = txtText.GetLineFromCharIndex(txtText.GetCharIndexFromPosition(New Point(1, 1)))
        End If
        Dim top As Integer = 1
        If txtText.TextLength > 0 Then
            Dim firstChar As Integer = txtText.GetFirstCharIndexFromLine(firstLine)
            If firstChar >= 0 Then
                top = txtText.GetPositionFromCharIndex(firstChar).Y
            End If
        End If
        Dim line As Integer = firstLine
        Dim y As Integer = top
        Dim brush As New SolidBrush(SystemColors.GrayText)
        Dim format As New StringFormat
        format.Alignment = StringAlignment.Far
        While line < lineCount AndAlso y < pnlGutter.Height
            e.Graphics.DrawString((line + 1).ToString, txtText.Font, brush, _
                                  New RectangleF(0, y, pnlGutter.Width - 4, lineHeight), format)
            line += 1
            y += lineHeight
        End While
        format.Dispose()
        brush.Dispose()
    End Sub

    Private Sub txtText_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles txtText.TextChanged, txtText.FontChanged, txtText.Resize
        UpdateGutter()
    End Sub

    Private Sub txtText_Moved(ByVal sender As Object, ByVal e As EventArgs) Handles txtText.KeyUp, txtText.MouseUp, txtText.MouseWheel
        UpdateGutter()
    End Sub

End Class
