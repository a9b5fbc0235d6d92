Partial Class Test_main
    Inherits System.Windows.Forms.Form

    '窗体重写 Dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '必需的设计器变量
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents NumberTextBox1 As ControlsLib.NumberTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.NumberTextBox1 = New ControlsLib.NumberTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'NumberTextBox1
        '
        Me.NumberTextBox1.Location = New System.Drawing.Point(12, 16)
        Me.NumberTextBox1.Name = "NumberTextBox1"
        Me.NumberTextBox1.ShowLineNumber = False
        Me.NumberTextBox1.Size = New System.Drawing.Size(480, 112)
        Me.NumberTextBox1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(260, 184)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Button1"
        '
        'Test_main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(524, 273)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.NumberTextBox1)
        Me.Name = "Test_main"
        Me.Text = "Test_main"
        Me.ResumeLayout(False)

    End Sub

End Class
