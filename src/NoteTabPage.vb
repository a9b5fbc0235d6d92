''' <summary>
''' Tab page holding a BaseViewer reference and an isNew flag that other code can read and set.
''' </summary>
Public Class NoteTabPage
    Inherits TabPage

    Public viewer As BaseViewer
    Private nIsNew As Boolean

    Public Property isNew() As Boolean
        Get
            Return nIsNew
        End Get
        Set(ByVal Value As Boolean)
            nIsNew = Value
        End Set
    End Property

End Class
