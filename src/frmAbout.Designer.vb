Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    '窗体重写 dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '其不必修改也可使用。
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblEMail As System.Windows.Forms.LinkLabel
    Friend WithEvents lblImage As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblSoftwareName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.lblEMail = New System.Windows.Forms.LinkLabel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblAuthor = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSoftwareName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Location = New System.Drawing.Point(384, 128)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "Exit"
        '
        'lblImage
        '
        Me.lblImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImage.Image = CType(resources.GetObject("lblImage.Image"), System.Drawing.Image)
        Me.lblImage.Location = New System.Drawing.Point(24, 16)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(432, 64)
        Me.lblImage.TabIndex = 1
        '
        'lblEMail
        '
        Me.lblEMail.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.lblEMail.Location = New System.Drawing.Point(192, 120)
        Me.lblEMail.Name = "lblEMail"
        Me.lblEMail.Size = New System.Drawing.Size(160, 20)
        Me.lblEMail.TabIndex = 2
        Me.lblEMail.TabStop = True
        Me.lblEMail.Text = "author@mail.example"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.lblVersion.Location = New System.Drawing.Point(208, 96)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(120, 20)
        Me.lblVersion.TabIndex = 4
        Me.lblVersion.Text = "1.01.0816.01"
        '
        'lblAuthor
        '
        Me.lblAuthor.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.lblAuthor.Location = New System.Drawing.Point(104, 120)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(64, 20)
        Me.lblAuthor.TabIndex = 5
        Me.lblAuthor.Text = "Jan Doe"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Author:"
        '
        'lblSoftwareName
        '
        Me.lblSoftwareName.Font = New System.Drawing.Font("Courier New", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwareName.Location = New System.Drawing.Point(24, 96)
        Me.lblSoftwareName.Name = "lblSoftwareName"
        Me.lblSoftwareName.Size = New System.Drawing.Size(184, 16)
        Me.lblSoftwareName.TabIndex = 8
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnExit
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 14)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(482, 167)
        Me.Controls.Add(Me.lblSoftwareName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblAuthor)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblEMail)
        Me.Controls.Add(Me.lblImage)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

End Class
