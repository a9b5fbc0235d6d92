''' <summary>
''' A list box whose items show a text and carry a value, such as the id of a note.
''' AddNew and Clear may be called from another thread: they are then passed on to the list's own
''' thread.
''' </summary>
Public Class LinkList
    Inherits ListBox

    ''' <summary>
    ''' An item of the list: shows Text, carries Value.
    ''' </summary>
    Private Class LinkItem
        Public Text As String
        Public Value As Object

        Public Sub New(ByVal text As String, ByVal value As Object)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Overrides Function ToString() As String
            If Text Is Nothing Then
                Return ""
            End If
            Return Text
        End Function
    End Class

    Private Delegate Sub AddNewCallback(ByVal text As String, ByVal value As Object)
    Private Delegate Sub ClearCallback()

    ''' <summary>
    ''' Adds an item showing text and carrying value.
    ''' </summary>
    Public Sub AddNew(ByVal text As String, ByVal value As Object)
        If InvokeRequired Then
            BeginInvoke(New AddNewCallback(AddressOf AddNew), New Object() {text, value})
        Else
            Items.Add(New LinkItem(text, value))
        End If
    End Sub

    ''' <summary>
    ''' Removes every item.
    ''' </summary>
    Public Sub Clear()
        If InvokeRequired Then
            BeginInvoke(New ClearCallback(AddressOf Clear))
        Else
            Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Removes the item at index; an index out of range (-1 when nothing is selected) does nothing.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        If index >= 0 AndAlso index < Items.Count Then
            Items.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' The value of the selected item, or Nothing when no item is selected.
    ''' </summary>
    Public Function GetCurrentItemValue() As Object
        Dim item As Object = SelectedItem
        If item Is Nothing Then
            Return Nothing
        End If
        If TypeOf item Is LinkItem Then
            Return CType(item, LinkItem).Value
        End If
        Return item
    End Function

End Class
