''' <summary>
''' Checks of the browser control the HTML viewer is built on.
''' </summary>
Public Class BrowserTools

    ''' <summary>
    ''' Writes a small HTML test page into the Temp folder beside the program and shows it in a
    ''' window holding the browser control.
    ''' </summary>
    Public Sub Text_function()
        Dim testFile As String = Application.StartupPath & "/Temp/BrowserTest.htm"
        If Not FileTools.CheckFolder(testFile) Then Exit Sub
        File.WriteAllText(testFile, "<html><body><h1>Browser test</h1><p>" & Date.Now.ToString & "</p></body></html>")

        Dim frmBrowser As New Form
        Dim browser As New AxSHDocVw.AxWebBrowser
        frmBrowser.Text = "Browser test"
        browser.Dock = DockStyle.Fill
        frmBrowser.Controls.Add(browser)
        frmBrowser.Show()
        browser.Navigate2(testFile)
    End Sub
End Class
