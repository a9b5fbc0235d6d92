''' <summary>
''' Asks for a line of text. After ShowDialog, InputResult tells whether OK was pressed and what
''' was typed.
''' </summary>
Public Class DlgInputBox
    Inherits Form

    ''' <summary>
    ''' What the user answered: isOk is True only when OK was pressed.
    ''' </summary>
    Public Class Result
        Public isOk As Boolean = False
        ''' <summary>
        ''' Only the OK handler sets this, so after Cancel it keeps its last value, which is ""
        ''' unless OK was pressed earlier on this same dialog.
        ''' </summary>
        Public InputString As String = ""
    End Class

    ''' <summary>
    ''' One Result per dialog, which InputResult hands out itself, so a later click on the same
    ''' dialog changes what callers already hold.
    ''' </summary>
    Private nResult As New Result
    Private lblPrompt As Label
    Private txtInput As TextBox
    Private WithEvents btnOk As Button
    Private WithEvents btnCancel As Button

    Public Sub New(ByVal prompt As String, ByVal defaultText As String)
        MyBase.New()
        InitializeComponent()
        Text = prompt
        lblPrompt.Text = prompt
        txtInput.Text = defaultText
    End Sub

    Private Sub InitializeComponent()
        lblPrompt = New Label
        txtInput = New TextBox
        btnOk = New Button
        btnCancel = New Button
        SuspendLayout()

        lblPrompt.Name = "lblPrompt"
        lblPrompt.Location = New Point(12, 12)
        lblPrompt.Size = New Size(376, 36)

        txtInput.Name = "txtInput"
        txtInput.Location = New Point(12, 52)
        txtInput.Size = New Size(376, 22)
        txtInput.TabIndex = 0

        btnOk.Name = "btnOk"
        btnOk.Text = "OK"
        btnOk.Location = New Point(216, 86)
        btnOk.Size = New Size(84, 26)
        btnOk.TabIndex = 1

        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(304, 86)
        btnCancel.Size = New Size(84, 26)
        btnCancel.TabIndex = 2

        ClientSize = New Size(400, 124)
        Controls.Add(lblPrompt)
        Controls.Add(txtInput)
        Controls.Add(btnOk)
        Controls.Add(btnCancel)
        AcceptButton = btnOk
        CancelButton = btnCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ResumeLayout(False)
    End Sub

    ''' <summary>The answer, read after ShowDialog.</summary>
    Public ReadOnly Property InputResult() As Result
        Get
            Return nResult
        End Get
    End Property

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        nResult.isOk = True
        nResult.InputString = txtInput.Text
        ' The answer is stored before DialogResult closes the dialog, so it is complete when
        ' ShowDialog returns.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        nResult.isOk = False
        DialogResult = DialogResult.Cancel
    End Sub

End Class
