''' <summary>
''' Fills an about box with the author and email passed to the constructor, plus the software name
''' from resources and the application's product version on load. The setters change the email label
''' or the window title after the form is built.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal SoftwareName As String, ByVal Author As String, ByVal ReleaseDate As String, _
                   ByVal email As String)
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

        lblAuthor.Text = Author
        lblEMail.Text = email

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSoftwareName.Text = Resource.SOFTWARE_NAME
        lblVersion.Text = Application.ProductVersion
    End Sub

    Public Function SetEMail(ByVal email As String) As Boolean
        lblEMail.Text = email
    End Function

    Public Function SetAboutTitle(ByVal title As String) As Boolean
        Me.Text = title
    End Function
End Class
