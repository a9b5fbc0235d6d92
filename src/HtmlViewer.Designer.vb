Partial Public Class HtmlViewer
    Inherits BaseViewer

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

    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents tbpTextSource As System.Windows.Forms.TabPage
    Friend WithEvents tbpHtmlView As System.Windows.Forms.TabPage
    Friend WithEvents htmlBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    'NOTE: The following procedure is required by the Windows Form Designer
    '可以使用 Windows 窗体设计器修改此过程。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(HtmlViewer))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.tbpHtmlView = New System.Windows.Forms.TabPage
        Me.tbpTextSource = New System.Windows.Forms.TabPage
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.htmlBrowser = New AxSHDocVw.AxWebBrowser
        CType(Me.pnlName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlChange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlAddDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLastDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        CType(Me.htmlBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlName
        '
        Me.pnlName.Width = 102
        '
        'pnlID
        '
        Me.pnlID.ToolTipText = "编号"
        '
        'pnlLength
        '
        Me.pnlLength.ToolTipText = "文本长度"
        '
        'pnlAddDate
        '
        Me.pnlAddDate.ToolTipText = "建立日期"
        '
        'pnlLastDate
        '
        Me.pnlLastDate.ToolTipText = "最后修改日期"
        '
        'pnlType
        '
        Me.pnlType.ToolTipText = "文件类型"
        '
        'TabControl
        '
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl.Controls.Add(Me.tbpHtmlView)
        Me.TabControl.Controls.Add(Me.tbpTextSource)
        Me.TabControl.ImageList = Me.ImageList
        Me.TabControl.Location = New System.Drawing.Point(16, 20)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(444, 192)
        Me.TabControl.TabIndex = 6
        '
        'tbpHtmlView
        '
        Me.tbpHtmlView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbpHtmlView.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.tbpHtmlView.ImageIndex = 1
        Me.tbpHtmlView.Location = New System.Drawing.Point(4, 27)
        Me.tbpHtmlView.Name = "tbpHtmlView"
        Me.tbpHtmlView.Size = New System.Drawing.Size(436, 161)
        Me.tbpHtmlView.TabIndex = 1
        Me.tbpHtmlView.Text = "View"
        '
        'tbpTextSource
        '
        Me.tbpTextSource.ImageIndex = 0
        Me.tbpTextSource.Location = New System.Drawing.Point(4, 27)
        Me.tbpTextSource.Name = "tbpTextSource"
        Me.tbpTextSource.Size = New System.Drawing.Size(436, 161)
        Me.tbpTextSource.TabIndex = 0
        Me.tbpTextSource.Text = "Text"
        '
        'ImageList
        '
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'htmlBrowser
        '
        Me.htmlBrowser.Enabled = True
        Me.htmlBrowser.Location = New System.Drawing.Point(312, 184)
        Me.htmlBrowser.OcxState = CType(resources.GetObject("htmlBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.htmlBrowser.Size = New System.Drawing.Size(168, 100)
        Me.htmlBrowser.TabIndex = 7
        '
        'HtmlViewer
        '
        Me.Controls.Add(Me.htmlBrowser)
        Me.Controls.Add(Me.TabControl)
        Me.Name = "HtmlViewer"
        Me.Size = New System.Drawing.Size(492, 324)
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.Controls.SetChildIndex(Me.htmlBrowser, 0)
        CType(Me.pnlName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlChange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlAddDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLastDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        CType(Me.htmlBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
