''' <summary>
''' A text box that reports the row and column of its caret, and opens its search dialog on
''' Ctrl+F.
''' </summary>
Public Class ExTextBox
    Inherits TextBox

    ''' <summary>
    ''' Row and column of the caret, both counted from 1.
    ''' </summary>
    Public Class CursorPosChangedEventArgs
        Inherits EventArgs

        Public row As Integer
        Public column As Integer

        Public Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.row = row
            Me.column = column
        End Sub
    End Class

    ''' <summary>
    ''' Raised when the caret may have moved: after a key or mouse button is released and when the
    ''' text changes.
    ''' </summary>
    Public Event CursorPosChanged(ByVal sender As Object, ByVal e As CursorPosChangedEventArgs)

    ''' <summary>
    ''' The search dialog of this box; its strings may be set before it is shown.
    ''' </summary>
    Public dlgSearchString As DlgSearchString

    Public Sub New()
        MyBase.New()
        dlgSearchString = New DlgSearchString(Me)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not dlgSearchString Is Nothing Then
            dlgSearchString.Dispose()
            dlgSearchString = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Shows the search dialog, owned by this box's form, without blocking.
    ''' </summary>
    Private Sub ShowSearchDialog()
        If dlgSearchString Is Nothing OrElse dlgSearchString.IsDisposed Then
            dlgSearchString = New DlgSearchString(Me)
        End If
        If dlgSearchString.Visible Then
            dlgSearchString.Activate()
            Exit Sub
        End If
        Dim owner As Form = FindForm()
        If Not owner Is Nothing AndAlso Not dlgSearchString.Owner Is owner Then
            dlgSearchString.Owner = owner
        End If
        dlgSearchString.Show()
    End Sub

    ''' <summary>
    ''' Raises CursorPosChanged with the caret's row and column.
    ''' </summary>
    Friend Sub NotifyCursorPos()
        Dim text As String = Me.Text
        Dim pos As Integer = SelectionStart
        If pos > text.Length Then
            pos = text.Length
        End If
        Dim row As Integer = 1
        Dim lineStart As Integer = 0
        Dim i As Integer
        For i = 0 To pos - 1
            If text.Chars(i) = vbLf Then
                row += 1
                lineStart = i + 1
            End If
        Next
        RaiseEvent CursorPosChanged(Me, New CursorPosChangedEventArgs(row, pos - lineStart + 1))
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If e.Control AndAlso e.KeyCode = Keys.F Then
            e.Handled = True
            e.SuppressKeyPress = True
            ShowSearchDialog()
            Exit Sub
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        NotifyCursorPos()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        NotifyCursorPos()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        NotifyCursorPos()
    End Sub

End Class
