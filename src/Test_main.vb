''' <summary>
''' A form whose button click creates a ToolKits.BrowserTools object and runs its Text_function
''' method.
''' </summary>
Public Class Test_main

    Public Sub New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim z As New ToolKits.BrowserTools

        z.Text_function()

    End Sub
End Class
