Partial Class BaseViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents stbNote As System.Windows.Forms.StatusBar
    Public WithEvents pnlChange As System.Windows.Forms.StatusBarPanel
    Friend WithEvents txtSource As ControlsLib.ExTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents pnlLength As System.Windows.Forms.StatusBarPanel
    Public WithEvents pnlName As System.Windows.Forms.StatusBarPanel
    Public WithEvents pnlID As System.Windows.Forms.StatusBarPanel
    Public WithEvents pnlAddDate As System.Windows.Forms.StatusBarPanel
    Public WithEvents pnlLastDate As System.Windows.Forms.StatusBarPanel
    Public WithEvents pnlType As System.Windows.Forms.StatusBarPanel
    Friend WithEvents tipStatusBar As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPosition As System.Windows.Forms.StatusBarPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BaseViewer))
        Me.stbNote = New System.Windows.Forms.StatusBar()
        Me.pnlName = New System.Windows.Forms.StatusBarPanel()
        Me.pnlID = New System.Windows.Forms.StatusBarPanel()
        Me.pnlAddDate = New System.Windows.Forms.StatusBarPanel()
        Me.pnlLastDate = New System.Windows.Forms.StatusBarPanel()
        Me.pnlType = New System.Windows.Forms.StatusBarPanel()
        Me.pnlLength = New System.Windows.Forms.StatusBarPanel()
        Me.pnlChange = New System.Windows.Forms.StatusBarPanel()
        Me.pnlPosition = New System.Windows.Forms.StatusBarPanel()
        Me.txtSource = New ControlsLib.ExTextBox()
        Me.tipStatusBar = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pnlName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlAddDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLastDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlChange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stbNote
        '
        Me.stbNote.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.stbNote.Location = New System.Drawing.Point(0, 276)
        Me.stbNote.Name = "stbNote"
        Me.stbNote.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlName, Me.pnlID, Me.pnlAddDate, Me.pnlLastDate, Me.pnlType, Me.pnlLength, Me.pnlChange, Me.pnlPosition})
        Me.stbNote.ShowPanels = True
        Me.stbNote.Size = New System.Drawing.Size(540, 20)
        Me.stbNote.SizingGrip = False
        Me.stbNote.TabIndex = 5
        '
        'pnlName
        '
        Me.pnlName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlName.MinWidth = 80
        Me.pnlName.Text = "Name"
        Me.pnlName.Width = 150
        '
        'pnlID
        '
        Me.pnlID.MinWidth = 20
        Me.pnlID.Text = "ID"
        Me.pnlID.Width = 50
        '
        'pnlAddDate
        '
        Me.pnlAddDate.MinWidth = 20
        Me.pnlAddDate.Text = "Add Date"
        Me.pnlAddDate.Width = 75
        '
        'pnlLastDate
        '
        Me.pnlLastDate.MinWidth = 20
        Me.pnlLastDate.Text = "Last Date"
        Me.pnlLastDate.Width = 75
        '
        'pnlType
        '
        Me.pnlType.MinWidth = 20
        Me.pnlType.Text = "Type"
        Me.pnlType.Width = 50
        '
        'pnlLength
        '
        Me.pnlLength.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.pnlLength.MinWidth = 20
        Me.pnlLength.Text = "Length"
        Me.pnlLength.Width = 50
        '
        'pnlChange
        '
        Me.pnlChange.Width = 80
        '
        'pnlPosition
        '
        Me.pnlPosition.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlPosition.Width = 10
        '
        'txtSource
        '
        Me.txtSource.AcceptsTab = True
        Me.txtSource.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSource.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSource.Location = New System.Drawing.Point(8, 204)
        Me.txtSource.MaxLength = 0
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSource.Size = New System.Drawing.Size(120, 60)
        Me.txtSource.TabIndex = 2
        Me.txtSource.Text = ""
        '
        'BaseViewer
        '
        Me.Controls.Add(Me.stbNote)
        Me.Controls.Add(Me.txtSource)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "BaseViewer"
        Me.Size = New System.Drawing.Size(540, 296)
        CType(Me.pnlName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlAddDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLastDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlChange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
