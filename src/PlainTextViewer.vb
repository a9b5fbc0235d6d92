' Text view whose text box, on each resize, moves to the top-left corner and fills the form above
' the status bar.
Partial Public Class PlainTextViewer

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    Private Sub PlainTextViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.txtSource.Location = New Point(0, 0)
        Me.txtSource.Size = New Size(Me.Size.Width, Me.Size.Height - Me.stbNote.Size.Height)
    End Sub

End Class
