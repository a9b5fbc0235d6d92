Partial Class DlgSaveNote
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "control handles"
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Tree As System.Windows.Forms.TreeView
    Friend WithEvents txtNewNoteName As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblSelectCate As System.Windows.Forms.Label
    Friend WithEvents lblNoteName As System.Windows.Forms.Label
#End Region

#Region "components"
    Private components As System.ComponentModel.IContainer
#End Region

#Region " Windows Form Designer generated code "

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DlgSaveNote))
        Me.txtNewNoteName = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Tree = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSelectCate = New System.Windows.Forms.Label()
        Me.lblNoteName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtNewNoteName
        '
        Me.txtNewNoteName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewNoteName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewNoteName.Location = New System.Drawing.Point(8, 28)
        Me.txtNewNoteName.Name = "txtNewNoteName"
        Me.txtNewNoteName.Size = New System.Drawing.Size(260, 21)
        Me.txtNewNoteName.TabIndex = 1
        Me.txtNewNoteName.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(152, 352)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Location = New System.Drawing.Point(36, 352)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 24)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        '
        'Tree
        '
        Me.Tree.AllowDrop = True
        Me.Tree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Tree.FullRowSelect = True
        Me.Tree.HideSelection = False
        Me.Tree.ImageList = Me.ImageList1
        Me.Tree.Indent = 19
        Me.Tree.ItemHeight = 18
        Me.Tree.Location = New System.Drawing.Point(8, 84)
        Me.Tree.Name = "Tree"
        Me.Tree.SelectedImageIndex = 1
        Me.Tree.Size = New System.Drawing.Size(260, 252)
        Me.Tree.TabIndex = 2
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblSelectCate
        '
        Me.lblSelectCate.Location = New System.Drawing.Point(8, 60)
        Me.lblSelectCate.Name = "lblSelectCate"
        Me.lblSelectCate.Size = New System.Drawing.Size(240, 16)
        Me.lblSelectCate.TabIndex = 7
        Me.lblSelectCate.Text = "Select category you want move to"
        '
        'lblNoteName
        '
        Me.lblNoteName.Location = New System.Drawing.Point(8, 8)
        Me.lblNoteName.Name = "lblNoteName"
        Me.lblNoteName.Size = New System.Drawing.Size(244, 16)
        Me.lblNoteName.TabIndex = 8
        Me.lblNoteName.Text = "Input New Note Name For"
        '
        'DlgSaveNote
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(282, 391)
        Me.Controls.Add(Me.lblNoteName)
        Me.Controls.Add(Me.lblSelectCate)
        Me.Controls.Add(Me.Tree)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtNewNoteName)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgSaveNote"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SaveNewNote"
        Me.ResumeLayout(False)

    End Sub

#End Region 'windows form Dialogs generated code

End Class
