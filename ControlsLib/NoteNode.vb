''' <summary>
''' A note in the tree. Its text is the note's name.
''' </summary>
Public Class NoteNode
    Inherits MyNode

    ''' <summary>Type of the note in the form "*.txt", "*.htm" ...</summary>
    Public nType As String
    ''' <summary>Length of the note's text.</summary>
    Public nLength As Long

    Public Sub New(ByVal name As String, ByVal id As Long, ByVal pid As Long, ByVal addDate As Date, _
                   ByVal lastDate As Date, ByVal type As String, ByVal length As Long, ByVal color As Color)
        MyBase.New()
        isCate = False
        nName = name
        nid = id
        nPid = pid
        nAddDate = addDate
        nLastDate = lastDate
        nType = type
        nLength = length
        ForeColor = color
        Text = name
    End Sub

End Class
