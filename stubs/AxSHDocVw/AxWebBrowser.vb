' Stand-in for AxSHDocVw.AxWebBrowser, the Internet Explorer ActiveX control, which can't run
' without COM. It renders no HTML: Navigate2 shows the text of the file it is given, so the HTML
' viewer's View tab shows what was written for it.
Imports System.IO
Imports System.Windows.Forms

Namespace AxSHDocVw
    Public Class AxWebBrowser
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private txtPage As New TextBox

        Public Property OcxState As AxHost.State

        Public Sub New()
            txtPage.Multiline = True
            txtPage.ReadOnly = True
            txtPage.ScrollBars = ScrollBars.Both
            txtPage.Dock = DockStyle.Fill
            Controls.Add(txtPage)
        End Sub

        ''' <summary>
        ''' Mono's multiline text box takes back its first height when its handle is made, after
        ''' the docking has sized it; the page is laid out again once the handles are made.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            PerformLayout()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Shows the text of the file; a file without a byte order mark is read in the legacy
        ''' Chinese code page that the program writes.
        ''' </summary>
        Public Sub Navigate2(ByVal URL As Object)
            If URL Is Nothing OrElse Not File.Exists(CStr(URL)) Then
                txtPage.Text = ""
            Else
                txtPage.Text = File.ReadAllText(CStr(URL), System.Text.Encoding.GetEncoding("gb2312"))
            End If
        End Sub
    End Class
End Namespace
