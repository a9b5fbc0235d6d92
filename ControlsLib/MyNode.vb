''' <summary>
''' A node of the note tree: the base of CateNode and NoteNode. The fields mirror the columns of
''' the category and note tables.
''' </summary>
Public Class MyNode
    Inherits TreeNode

    ''' <summary>Id of the row this node stands for.</summary>
    Public nid As Long
    ''' <summary>Id of the parent category.</summary>
    Public nPid As Long
    ''' <summary>Name of the category or note, without the counts shown in a category's text.</summary>
    Public nName As String
    Public nAddDate As Date
    Public nLastDate As Date
    Private nIsCate As Boolean

    ''' <summary>
    ''' True for a category, False for a note. A property rather than a field, since callers also
    ''' write it as isCate().
    ''' </summary>
    Public Property isCate() As Boolean
        Get
            Return nIsCate
        End Get
        Set(ByVal Value As Boolean)
            nIsCate = Value
        End Set
    End Property

End Class
