Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    '窗体重写 Dispose 以清理组件列表。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ckbDelFileAfterImport As System.Windows.Forms.CheckBox
    Friend WithEvents ckbHideWhenMin As System.Windows.Forms.CheckBox
    Friend WithEvents ckbExpandWhenStart As System.Windows.Forms.CheckBox
    Friend WithEvents ckbTreeView As System.Windows.Forms.CheckBox
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents ckbCloseWhenExpand As System.Windows.Forms.CheckBox
    Friend WithEvents btnIFontSelect As System.Windows.Forms.Button
    Friend WithEvents btnFontSelect As System.Windows.Forms.Button
    Friend WithEvents txtIFontName As System.Windows.Forms.TextBox
    Friend WithEvents txtIFontSize As System.Windows.Forms.TextBox
    Friend WithEvents txtFontName As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents gpbGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLang As System.Windows.Forms.ComboBox

    '需要该过程以支持 Windows 窗体设计器
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSetting))
        Me.tbcSetting = New System.Windows.Forms.TabControl
        Me.tbpGeneral = New System.Windows.Forms.TabPage
        Me.gpbLang = New System.Windows.Forms.GroupBox
        Me.cmbLang = New System.Windows.Forms.ComboBox
        Me.gpbGeneral = New System.Windows.Forms.GroupBox
        Me.ckbDelFileAfterImport = New System.Windows.Forms.CheckBox
        Me.ckbCloseWhenExpand = New System.Windows.Forms.CheckBox
        Me.ckbHideWhenMin = New System.Windows.Forms.CheckBox
        Me.ckbTreeView = New System.Windows.Forms.CheckBox
        Me.ckbExpandWhenStart = New System.Windows.Forms.CheckBox
        Me.btnClearTempFile = New System.Windows.Forms.Button
        Me.tbpFont = New System.Windows.Forms.TabPage
        Me.gpbFontUI = New System.Windows.Forms.GroupBox
        Me.txtIFontSize = New System.Windows.Forms.TextBox
        Me.txtIFontName = New System.Windows.Forms.TextBox
        Me.btnIFontSelect = New System.Windows.Forms.Button
        Me.lblUIFontSize = New System.Windows.Forms.Label
        Me.lblUIFontName = New System.Windows.Forms.Label
        Me.gpbEditor = New System.Windows.Forms.GroupBox
        Me.ckbBold = New System.Windows.Forms.CheckBox
        Me.txtFontSize = New System.Windows.Forms.TextBox
        Me.txtFontName = New System.Windows.Forms.TextBox
        Me.lblEditorFontSize = New System.Windows.Forms.Label
        Me.lblEditorFontName = New System.Windows.Forms.Label
        Me.btnFontSelect = New System.Windows.Forms.Button
        Me.tbpColor = New System.Windows.Forms.TabPage
        Me.gpbColorList = New System.Windows.Forms.GroupBox
        Me.lblColorListBack = New System.Windows.Forms.Label
        Me.lblColorListFore = New System.Windows.Forms.Label
        Me.cstListBack = New ControlsLib.ColorSetter
        Me.cstListFore = New ControlsLib.ColorSetter
        Me.gpbColorTree = New System.Windows.Forms.GroupBox
        Me.lblColorTreeBack = New System.Windows.Forms.Label
        Me.cstTreeBack = New ControlsLib.ColorSetter
        Me.lblColorTreeNote = New System.Windows.Forms.Label
        Me.lblColorTreeCategory = New System.Windows.Forms.Label
        Me.cstNote = New ControlsLib.ColorSetter
        Me.cstCategory = New ControlsLib.ColorSetter
        Me.gpbColorEditor = New System.Windows.Forms.GroupBox
        Me.lblColorEditorBack = New System.Windows.Forms.Label
        Me.lblColorEditorFore = New System.Windows.Forms.Label
        Me.cstBackColor = New ControlsLib.ColorSetter
        Me.cstForeColor = New ControlsLib.ColorSetter
        Me.tbpFilter = New System.Windows.Forms.TabPage
        Me.gpbFilterWhenImport = New System.Windows.Forms.GroupBox
        Me.rdbNo = New System.Windows.Forms.RadioButton
        Me.rdbYes = New System.Windows.Forms.RadioButton
        Me.gpbFilter = New System.Windows.Forms.GroupBox
        Me.gpbUserFilter = New System.Windows.Forms.GroupBox
        Me.lstFilters = New System.Windows.Forms.ListBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.ckbUserFilter = New System.Windows.Forms.CheckBox
        Me.ckbIFrame = New System.Windows.Forms.CheckBox
        Me.ckbObject = New System.Windows.Forms.CheckBox
        Me.ckbForm = New System.Windows.Forms.CheckBox
        Me.ckbImage = New System.Windows.Forms.CheckBox
        Me.ckbScript = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbcSetting.SuspendLayout()
        Me.tbpGeneral.SuspendLayout()
        Me.gpbLang.SuspendLayout()
        Me.gpbGeneral.SuspendLayout()
        Me.tbpFont.SuspendLayout()
        Me.gpbFontUI.SuspendLayout()
        Me.gpbEditor.SuspendLayout()
        Me.tbpColor.SuspendLayout()
        Me.gpbColorList.SuspendLayout()
        Me.gpbColorTree.SuspendLayout()
        Me.gpbColorEditor.SuspendLayout()
        Me.tbpFilter.SuspendLayout()
        Me.gpbFilterWhenImport.SuspendLayout()
        Me.gpbFilter.SuspendLayout()
        Me.gpbUserFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbcSetting
        '
        Me.tbcSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcSetting.Controls.Add(Me.tbpGeneral)
        Me.tbcSetting.Controls.Add(Me.tbpFont)
        Me.tbcSetting.Controls.Add(Me.tbpColor)
        Me.tbcSetting.Controls.Add(Me.tbpFilter)
        Me.tbcSetting.Location = New System.Drawing.Point(8, 12)
        Me.tbcSetting.Name = "tbcSetting"
        Me.tbcSetting.SelectedIndex = 0
        Me.tbcSetting.Size = New System.Drawing.Size(328, 356)
        Me.tbcSetting.TabIndex = 0
        '
        'tbpGeneral
        '
        Me.tbpGeneral.Controls.Add(Me.gpbLang)
        Me.tbpGeneral.Controls.Add(Me.gpbGeneral)
        Me.tbpGeneral.Controls.Add(Me.btnClearTempFile)
        Me.tbpGeneral.Location = New System.Drawing.Point(4, 24)
        Me.tbpGeneral.Name = "tbpGeneral"
        Me.tbpGeneral.Size = New System.Drawing.Size(320, 328)
        Me.tbpGeneral.TabIndex = 0
        Me.tbpGeneral.Text = "General"
        '
        'gpbLang
        '
        Me.gpbLang.Controls.Add(Me.cmbLang)
        Me.gpbLang.Location = New System.Drawing.Point(12, 232)
        Me.gpbLang.Name = "gpbLang"
        Me.gpbLang.Size = New System.Drawing.Size(292, 56)
        Me.gpbLang.TabIndex = 7
        Me.gpbLang.TabStop = False
        Me.gpbLang.Text = "Language"
        '
        'cmbLang
        '
        Me.cmbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLang.Location = New System.Drawing.Point(16, 24)
        Me.cmbLang.Name = "cmbLang"
        Me.cmbLang.Size = New System.Drawing.Size(264, 23)
        Me.cmbLang.TabIndex = 1
        '
        'gpbGeneral
        '
        Me.gpbGeneral.Controls.Add(Me.ckbDelFileAfterImport)
        Me.gpbGeneral.Controls.Add(Me.ckbCloseWhenExpand)
        Me.gpbGeneral.Controls.Add(Me.ckbHideWhenMin)
        Me.gpbGeneral.Controls.Add(Me.ckbTreeView)
        Me.gpbGeneral.Controls.Add(Me.ckbExpandWhenStart)
        Me.gpbGeneral.Location = New System.Drawing.Point(12, 8)
        Me.gpbGeneral.Name = "gpbGeneral"
        Me.gpbGeneral.Size = New System.Drawing.Size(292, 216)
        Me.gpbGeneral.TabIndex = 6
        Me.gpbGeneral.TabStop = False
        '
        'ckbDelFileAfterImport
        '
        Me.ckbDelFileAfterImport.Enabled = False
        Me.ckbDelFileAfterImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbDelFileAfterImport.Location = New System.Drawing.Point(16, 56)
        Me.ckbDelFileAfterImport.Name = "ckbDelFileAfterImport"
        Me.ckbDelFileAfterImport.Size = New System.Drawing.Size(264, 32)
        Me.ckbDelFileAfterImport.TabIndex = 3
        Me.ckbDelFileAfterImport.Text = "Delete import file after importing"
        '
        'ckbCloseWhenExpand
        '
        Me.ckbCloseWhenExpand.Checked = True
        Me.ckbCloseWhenExpand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbCloseWhenExpand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbCloseWhenExpand.Location = New System.Drawing.Point(16, 136)
        Me.ckbCloseWhenExpand.Name = "ckbCloseWhenExpand"
        Me.ckbCloseWhenExpand.Size = New System.Drawing.Size(264, 32)
        Me.ckbCloseWhenExpand.TabIndex = 4
        Me.ckbCloseWhenExpand.Text = "Close all other expanded category when expand one category"
        '
        'ckbHideWhenMin
        '
        Me.ckbHideWhenMin.Checked = True
        Me.ckbHideWhenMin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbHideWhenMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbHideWhenMin.Location = New System.Drawing.Point(16, 16)
        Me.ckbHideWhenMin.Name = "ckbHideWhenMin"
        Me.ckbHideWhenMin.Size = New System.Drawing.Size(264, 32)
        Me.ckbHideWhenMin.TabIndex = 0
        Me.ckbHideWhenMin.Text = "Hide main window when click X"
        '
        'ckbTreeView
        '
        Me.ckbTreeView.Checked = True
        Me.ckbTreeView.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbTreeView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbTreeView.Location = New System.Drawing.Point(16, 176)
        Me.ckbTreeView.Name = "ckbTreeView"
        Me.ckbTreeView.Size = New System.Drawing.Size(264, 32)
        Me.ckbTreeView.TabIndex = 5
        Me.ckbTreeView.Text = "Show tree view"
        '
        'ckbExpandWhenStart
        '
        Me.ckbExpandWhenStart.Checked = True
        Me.ckbExpandWhenStart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbExpandWhenStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbExpandWhenStart.Location = New System.Drawing.Point(16, 96)
        Me.ckbExpandWhenStart.Name = "ckbExpandWhenStart"
        Me.ckbExpandWhenStart.Size = New System.Drawing.Size(264, 32)
        Me.ckbExpandWhenStart.TabIndex = 1
        Me.ckbExpandWhenStart.Text = "Expand last visited category when startup program"
        '
        'btnClearTempFile
        '
        Me.btnClearTempFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearTempFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearTempFile.Location = New System.Drawing.Point(28, 296)
        Me.btnClearTempFile.Name = "btnClearTempFile"
        Me.btnClearTempFile.Size = New System.Drawing.Size(260, 23)
        Me.btnClearTempFile.TabIndex = 2
        Me.btnClearTempFile.Text = "Clear temporary file"
        '
        'tbpFont
        '
        Me.tbpFont.Controls.Add(Me.gpbFontUI)
        Me.tbpFont.Controls.Add(Me.gpbEditor)
        Me.tbpFont.Location = New System.Drawing.Point(4, 24)
        Me.tbpFont.Name = "tbpFont"
        Me.tbpFont.Size = New System.Drawing.Size(320, 328)
        Me.tbpFont.TabIndex = 1
        Me.tbpFont.Text = "Font"
        '
        'gpbFontUI
        '
        Me.gpbFontUI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbFontUI.Controls.Add(Me.txtIFontSize)
        Me.gpbFontUI.Controls.Add(Me.txtIFontName)
        Me.gpbFontUI.Controls.Add(Me.btnIFontSelect)
        Me.gpbFontUI.Controls.Add(Me.lblUIFontSize)
        Me.gpbFontUI.Controls.Add(Me.lblUIFontName)
        Me.gpbFontUI.Location = New System.Drawing.Point(12, 16)
        Me.gpbFontUI.Name = "gpbFontUI"
        Me.gpbFontUI.Size = New System.Drawing.Size(296, 116)
        Me.gpbFontUI.TabIndex = 5
        Me.gpbFontUI.TabStop = False
        Me.gpbFontUI.Text = "User Interface"
        '
        'txtIFontSize
        '
        Me.txtIFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIFontSize.Location = New System.Drawing.Point(88, 68)
        Me.txtIFontSize.Name = "txtIFontSize"
        Me.txtIFontSize.ReadOnly = True
        Me.txtIFontSize.Size = New System.Drawing.Size(112, 21)
        Me.txtIFontSize.TabIndex = 12
        Me.txtIFontSize.Text = ""
        '
        'txtIFontName
        '
        Me.txtIFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIFontName.Location = New System.Drawing.Point(88, 36)
        Me.txtIFontName.Name = "txtIFontName"
        Me.txtIFontName.ReadOnly = True
        Me.txtIFontName.Size = New System.Drawing.Size(112, 21)
        Me.txtIFontName.TabIndex = 11
        Me.txtIFontName.Text = ""
        '
        'btnIFontSelect
        '
        Me.btnIFontSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIFontSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIFontSelect.Location = New System.Drawing.Point(224, 36)
        Me.btnIFontSelect.Name = "btnIFontSelect"
        Me.btnIFontSelect.Size = New System.Drawing.Size(48, 23)
        Me.btnIFontSelect.TabIndex = 10
        Me.btnIFontSelect.Text = "...."
        '
        'lblUIFontSize
        '
        Me.lblUIFontSize.Location = New System.Drawing.Point(20, 72)
        Me.lblUIFontSize.Name = "lblUIFontSize"
        Me.lblUIFontSize.Size = New System.Drawing.Size(60, 20)
        Me.lblUIFontSize.TabIndex = 9
        Me.lblUIFontSize.Text = "Size"
        '
        'lblUIFontName
        '
        Me.lblUIFontName.Location = New System.Drawing.Point(20, 36)
        Me.lblUIFontName.Name = "lblUIFontName"
        Me.lblUIFontName.Size = New System.Drawing.Size(60, 20)
        Me.lblUIFontName.TabIndex = 8
        Me.lblUIFontName.Text = "Font"
        '
        'gpbEditor
        '
        Me.gpbEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbEditor.Controls.Add(Me.ckbBold)
        Me.gpbEditor.Controls.Add(Me.txtFontSize)
        Me.gpbEditor.Controls.Add(Me.txtFontName)
        Me.gpbEditor.Controls.Add(Me.lblEditorFontSize)
        Me.gpbEditor.Controls.Add(Me.lblEditorFontName)
        Me.gpbEditor.Controls.Add(Me.btnFontSelect)
        Me.gpbEditor.Location = New System.Drawing.Point(16, 152)
        Me.gpbEditor.Name = "gpbEditor"
        Me.gpbEditor.Size = New System.Drawing.Size(296, 120)
        Me.gpbEditor.TabIndex = 4
        Me.gpbEditor.TabStop = False
        Me.gpbEditor.Text = "Text Editor"
        '
        'ckbBold
        '
        Me.ckbBold.Location = New System.Drawing.Point(216, 72)
        Me.ckbBold.Name = "ckbBold"
        Me.ckbBold.Size = New System.Drawing.Size(72, 24)
        Me.ckbBold.TabIndex = 14
        Me.ckbBold.Text = "Bold"
        '
        'txtFontSize
        '
        Me.txtFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFontSize.Location = New System.Drawing.Point(88, 72)
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.ReadOnly = True
        Me.txtFontSize.Size = New System.Drawing.Size(112, 21)
        Me.txtFontSize.TabIndex = 13
        Me.txtFontSize.Text = ""
        '
        'txtFontName
        '
        Me.txtFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFontName.Location = New System.Drawing.Point(88, 32)
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.ReadOnly = True
        Me.txtFontName.Size = New System.Drawing.Size(112, 21)
        Me.txtFontName.TabIndex = 12
        Me.txtFontName.Text = ""
        '
        'lblEditorFontSize
        '
        Me.lblEditorFontSize.Location = New System.Drawing.Point(20, 76)
        Me.lblEditorFontSize.Name = "lblEditorFontSize"
        Me.lblEditorFontSize.Size = New System.Drawing.Size(60, 23)
        Me.lblEditorFontSize.TabIndex = 5
        Me.lblEditorFontSize.Text = "Size"
        '
        'lblEditorFontName
        '
        Me.lblEditorFontName.Location = New System.Drawing.Point(20, 36)
        Me.lblEditorFontName.Name = "lblEditorFontName"
        Me.lblEditorFontName.Size = New System.Drawing.Size(60, 20)
        Me.lblEditorFontName.TabIndex = 4
        Me.lblEditorFontName.Text = "Font"
        '
        'btnFontSelect
        '
        Me.btnFontSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFontSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFontSelect.Location = New System.Drawing.Point(224, 32)
        Me.btnFontSelect.Name = "btnFontSelect"
        Me.btnFontSelect.Size = New System.Drawing.Size(48, 23)
        Me.btnFontSelect.TabIndex = 10
        Me.btnFontSelect.Text = "...."
        '
        'tbpColor
        '
        Me.tbpColor.Controls.Add(Me.gpbColorList)
        Me.tbpColor.Controls.Add(Me.gpbColorTree)
        Me.tbpColor.Controls.Add(Me.gpbColorEditor)
        Me.tbpColor.Location = New System.Drawing.Point(4, 24)
        Me.tbpColor.Name = "tbpColor"
        Me.tbpColor.Size = New System.Drawing.Size(320, 328)
        Me.tbpColor.TabIndex = 3
        Me.tbpColor.Text = "Color"
        '
        'gpbColorList
        '
        Me.gpbColorList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbColorList.Controls.Add(Me.lblColorListBack)
        Me.gpbColorList.Controls.Add(Me.lblColorListFore)
        Me.gpbColorList.Controls.Add(Me.cstListBack)
        Me.gpbColorList.Controls.Add(Me.cstListFore)
        Me.gpbColorList.Location = New System.Drawing.Point(12, 224)
        Me.gpbColorList.Name = "gpbColorList"
        Me.gpbColorList.Size = New System.Drawing.Size(296, 96)
        Me.gpbColorList.TabIndex = 10
        Me.gpbColorList.TabStop = False
        Me.gpbColorList.Text = "List"
        '
        'lblColorListBack
        '
        Me.lblColorListBack.Location = New System.Drawing.Point(28, 60)
        Me.lblColorListBack.Name = "lblColorListBack"
        Me.lblColorListBack.Size = New System.Drawing.Size(112, 23)
        Me.lblColorListBack.TabIndex = 20
        Me.lblColorListBack.Text = "Back Color"
        '
        'lblColorListFore
        '
        Me.lblColorListFore.Location = New System.Drawing.Point(28, 28)
        Me.lblColorListFore.Name = "lblColorListFore"
        Me.lblColorListFore.Size = New System.Drawing.Size(112, 23)
        Me.lblColorListFore.TabIndex = 19
        Me.lblColorListFore.Text = "Fore Color"
        '
        'cstListBack
        '
        Me.cstListBack.AnyColor = True
        Me.cstListBack.BackColor = System.Drawing.SystemColors.Control
        Me.cstListBack.BorderWidth = 4
        Me.cstListBack.Color = System.Drawing.Color.WhiteSmoke
        Me.cstListBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstListBack.FullOpen = True
        Me.cstListBack.Location = New System.Drawing.Point(168, 60)
        Me.cstListBack.Name = "cstListBack"
        Me.cstListBack.Size = New System.Drawing.Size(64, 24)
        Me.cstListBack.TabIndex = 18
        '
        'cstListFore
        '
        Me.cstListFore.AnyColor = True
        Me.cstListFore.BackColor = System.Drawing.SystemColors.Control
        Me.cstListFore.BorderWidth = 4
        Me.cstListFore.Color = System.Drawing.Color.Black
        Me.cstListFore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstListFore.FullOpen = True
        Me.cstListFore.Location = New System.Drawing.Point(168, 28)
        Me.cstListFore.Name = "cstListFore"
        Me.cstListFore.Size = New System.Drawing.Size(64, 24)
        Me.cstListFore.TabIndex = 17
        '
        'gpbColorTree
        '
        Me.gpbColorTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbColorTree.Controls.Add(Me.lblColorTreeBack)
        Me.gpbColorTree.Controls.Add(Me.cstTreeBack)
        Me.gpbColorTree.Controls.Add(Me.lblColorTreeNote)
        Me.gpbColorTree.Controls.Add(Me.lblColorTreeCategory)
        Me.gpbColorTree.Controls.Add(Me.cstNote)
        Me.gpbColorTree.Controls.Add(Me.cstCategory)
        Me.gpbColorTree.Location = New System.Drawing.Point(12, 104)
        Me.gpbColorTree.Name = "gpbColorTree"
        Me.gpbColorTree.Size = New System.Drawing.Size(296, 116)
        Me.gpbColorTree.TabIndex = 9
        Me.gpbColorTree.TabStop = False
        Me.gpbColorTree.Text = "Tree"
        '
        'lblColorTreeBack
        '
        Me.lblColorTreeBack.Location = New System.Drawing.Point(28, 84)
        Me.lblColorTreeBack.Name = "lblColorTreeBack"
        Me.lblColorTreeBack.Size = New System.Drawing.Size(112, 23)
        Me.lblColorTreeBack.TabIndex = 22
        Me.lblColorTreeBack.Text = "Back Color"
        '
        'cstTreeBack
        '
        Me.cstTreeBack.AnyColor = True
        Me.cstTreeBack.BackColor = System.Drawing.SystemColors.Control
        Me.cstTreeBack.BorderWidth = 4
        Me.cstTreeBack.Color = System.Drawing.Color.PapayaWhip
        Me.cstTreeBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstTreeBack.FullOpen = True
        Me.cstTreeBack.Location = New System.Drawing.Point(168, 84)
        Me.cstTreeBack.Name = "cstTreeBack"
        Me.cstTreeBack.Size = New System.Drawing.Size(64, 24)
        Me.cstTreeBack.TabIndex = 21
        '
        'lblColorTreeNote
        '
        Me.lblColorTreeNote.Location = New System.Drawing.Point(28, 52)
        Me.lblColorTreeNote.Name = "lblColorTreeNote"
        Me.lblColorTreeNote.Size = New System.Drawing.Size(112, 23)
        Me.lblColorTreeNote.TabIndex = 20
        Me.lblColorTreeNote.Text = "Note"
        '
        'lblColorTreeCategory
        '
        Me.lblColorTreeCategory.Location = New System.Drawing.Point(28, 20)
        Me.lblColorTreeCategory.Name = "lblColorTreeCategory"
        Me.lblColorTreeCategory.Size = New System.Drawing.Size(112, 23)
        Me.lblColorTreeCategory.TabIndex = 19
        Me.lblColorTreeCategory.Text = "Category"
        '
        'cstNote
        '
        Me.cstNote.AnyColor = True
        Me.cstNote.BackColor = System.Drawing.SystemColors.Control
        Me.cstNote.BorderWidth = 4
        Me.cstNote.Color = System.Drawing.Color.Blue
        Me.cstNote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstNote.FullOpen = True
        Me.cstNote.Location = New System.Drawing.Point(168, 52)
        Me.cstNote.Name = "cstNote"
        Me.cstNote.Size = New System.Drawing.Size(64, 24)
        Me.cstNote.TabIndex = 18
        '
        'cstCategory
        '
        Me.cstCategory.AnyColor = True
        Me.cstCategory.BackColor = System.Drawing.SystemColors.Control
        Me.cstCategory.BorderWidth = 4
        Me.cstCategory.Color = System.Drawing.Color.Black
        Me.cstCategory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstCategory.FullOpen = True
        Me.cstCategory.Location = New System.Drawing.Point(168, 20)
        Me.cstCategory.Name = "cstCategory"
        Me.cstCategory.Size = New System.Drawing.Size(64, 24)
        Me.cstCategory.TabIndex = 17
        '
        'gpbColorEditor
        '
        Me.gpbColorEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbColorEditor.Controls.Add(Me.lblColorEditorBack)
        Me.gpbColorEditor.Controls.Add(Me.lblColorEditorFore)
        Me.gpbColorEditor.Controls.Add(Me.cstBackColor)
        Me.gpbColorEditor.Controls.Add(Me.cstForeColor)
        Me.gpbColorEditor.Location = New System.Drawing.Point(12, 8)
        Me.gpbColorEditor.Name = "gpbColorEditor"
        Me.gpbColorEditor.Size = New System.Drawing.Size(296, 92)
        Me.gpbColorEditor.TabIndex = 5
        Me.gpbColorEditor.TabStop = False
        Me.gpbColorEditor.Text = "Editor"
        '
        'lblColorEditorBack
        '
        Me.lblColorEditorBack.Location = New System.Drawing.Point(28, 56)
        Me.lblColorEditorBack.Name = "lblColorEditorBack"
        Me.lblColorEditorBack.Size = New System.Drawing.Size(112, 23)
        Me.lblColorEditorBack.TabIndex = 20
        Me.lblColorEditorBack.Text = "Back Color"
        '
        'lblColorEditorFore
        '
        Me.lblColorEditorFore.Location = New System.Drawing.Point(28, 24)
        Me.lblColorEditorFore.Name = "lblColorEditorFore"
        Me.lblColorEditorFore.Size = New System.Drawing.Size(112, 23)
        Me.lblColorEditorFore.TabIndex = 19
        Me.lblColorEditorFore.Text = "Fore Color"
        '
        'cstBackColor
        '
        Me.cstBackColor.AnyColor = True
        Me.cstBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.cstBackColor.BorderWidth = 4
        Me.cstBackColor.Color = System.Drawing.Color.WhiteSmoke
        Me.cstBackColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstBackColor.FullOpen = True
        Me.cstBackColor.Location = New System.Drawing.Point(168, 56)
        Me.cstBackColor.Name = "cstBackColor"
        Me.cstBackColor.Size = New System.Drawing.Size(64, 24)
        Me.cstBackColor.TabIndex = 18
        '
        'cstForeColor
        '
        Me.cstForeColor.AnyColor = True
        Me.cstForeColor.BackColor = System.Drawing.SystemColors.Control
        Me.cstForeColor.BorderWidth = 4
        Me.cstForeColor.Color = System.Drawing.Color.Black
        Me.cstForeColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cstForeColor.FullOpen = True
        Me.cstForeColor.Location = New System.Drawing.Point(168, 24)
        Me.cstForeColor.Name = "cstForeColor"
        Me.cstForeColor.Size = New System.Drawing.Size(64, 24)
        Me.cstForeColor.TabIndex = 17
        '
        'tbpFilter
        '
        Me.tbpFilter.Controls.Add(Me.gpbFilterWhenImport)
        Me.tbpFilter.Controls.Add(Me.gpbFilter)
        Me.tbpFilter.Location = New System.Drawing.Point(4, 24)
        Me.tbpFilter.Name = "tbpFilter"
        Me.tbpFilter.Size = New System.Drawing.Size(320, 328)
        Me.tbpFilter.TabIndex = 2
        Me.tbpFilter.Text = "Filter"
        '
        'gpbFilterWhenImport
        '
        Me.gpbFilterWhenImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbFilterWhenImport.Controls.Add(Me.rdbNo)
        Me.gpbFilterWhenImport.Controls.Add(Me.rdbYes)
        Me.gpbFilterWhenImport.Location = New System.Drawing.Point(8, 8)
        Me.gpbFilterWhenImport.Name = "gpbFilterWhenImport"
        Me.gpbFilterWhenImport.Size = New System.Drawing.Size(300, 48)
        Me.gpbFilterWhenImport.TabIndex = 4
        Me.gpbFilterWhenImport.TabStop = False
        Me.gpbFilterWhenImport.Text = "Enable filter when importing html file?"
        '
        'rdbNo
        '
        Me.rdbNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdbNo.Location = New System.Drawing.Point(156, 30)
        Me.rdbNo.Name = "rdbNo"
        Me.rdbNo.Size = New System.Drawing.Size(84, 20)
        Me.rdbNo.TabIndex = 3
        Me.rdbNo.Text = "No"
        '
        'rdbYes
        '
        Me.rdbYes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbYes.Checked = True
        Me.rdbYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdbYes.Location = New System.Drawing.Point(36, 30)
        Me.rdbYes.Name = "rdbYes"
        Me.rdbYes.Size = New System.Drawing.Size(84, 20)
        Me.rdbYes.TabIndex = 2
        Me.rdbYes.TabStop = True
        Me.rdbYes.Text = "Yes"
        '
        'gpbFilter
        '
        Me.gpbFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbFilter.Controls.Add(Me.gpbUserFilter)
        Me.gpbFilter.Controls.Add(Me.ckbUserFilter)
        Me.gpbFilter.Controls.Add(Me.ckbIFrame)
        Me.gpbFilter.Controls.Add(Me.ckbObject)
        Me.gpbFilter.Controls.Add(Me.ckbForm)
        Me.gpbFilter.Controls.Add(Me.ckbImage)
        Me.gpbFilter.Controls.Add(Me.ckbScript)
        Me.gpbFilter.Location = New System.Drawing.Point(8, 64)
        Me.gpbFilter.Name = "gpbFilter"
        Me.gpbFilter.Size = New System.Drawing.Size(298, 258)
        Me.gpbFilter.TabIndex = 0
        Me.gpbFilter.TabStop = False
        Me.gpbFilter.Text = "Select filter for html text"
        '
        'gpbUserFilter
        '
        Me.gpbUserFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbUserFilter.Controls.Add(Me.lstFilters)
        Me.gpbUserFilter.Controls.Add(Me.btnEdit)
        Me.gpbUserFilter.Controls.Add(Me.btnRemove)
        Me.gpbUserFilter.Controls.Add(Me.btnAdd)
        Me.gpbUserFilter.Location = New System.Drawing.Point(16, 128)
        Me.gpbUserFilter.Name = "gpbUserFilter"
        Me.gpbUserFilter.Size = New System.Drawing.Size(272, 112)
        Me.gpbUserFilter.TabIndex = 13
        Me.gpbUserFilter.TabStop = False
        '
        'lstFilters
        '
        Me.lstFilters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFilters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFilters.ItemHeight = 15
        Me.lstFilters.Location = New System.Drawing.Point(8, 16)
        Me.lstFilters.Name = "lstFilters"
        Me.lstFilters.Size = New System.Drawing.Size(168, 92)
        Me.lstFilters.TabIndex = 6
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Location = New System.Drawing.Point(184, 48)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 8
        Me.btnEdit.Text = "Edit"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Location = New System.Drawing.Point(184, 80)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 9
        Me.btnRemove.Text = "Remove"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Location = New System.Drawing.Point(184, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "Add"
        '
        'ckbUserFilter
        '
        Me.ckbUserFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckbUserFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbUserFilter.Location = New System.Drawing.Point(16, 114)
        Me.ckbUserFilter.Name = "ckbUserFilter"
        Me.ckbUserFilter.Size = New System.Drawing.Size(272, 18)
        Me.ckbUserFilter.TabIndex = 11
        Me.ckbUserFilter.Tag = """"""
        Me.ckbUserFilter.Text = "User filter"
        '
        'ckbIFrame
        '
        Me.ckbIFrame.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbIFrame.Location = New System.Drawing.Point(16, 80)
        Me.ckbIFrame.Name = "ckbIFrame"
        Me.ckbIFrame.Size = New System.Drawing.Size(136, 24)
        Me.ckbIFrame.TabIndex = 10
        Me.ckbIFrame.Tag = """"""
        Me.ckbIFrame.Text = " IFrame<iframe>"
        '
        'ckbObject
        '
        Me.ckbObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckbObject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbObject.Location = New System.Drawing.Point(160, 58)
        Me.ckbObject.Name = "ckbObject"
        Me.ckbObject.Size = New System.Drawing.Size(128, 24)
        Me.ckbObject.TabIndex = 5
        Me.ckbObject.Tag = """"""
        Me.ckbObject.Text = "Object<object>"
        '
        'ckbForm
        '
        Me.ckbForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckbForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbForm.Location = New System.Drawing.Point(160, 30)
        Me.ckbForm.Name = "ckbForm"
        Me.ckbForm.Size = New System.Drawing.Size(128, 24)
        Me.ckbForm.TabIndex = 4
        Me.ckbForm.Tag = """"""
        Me.ckbForm.Text = "Form<form>"
        '
        'ckbImage
        '
        Me.ckbImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbImage.Location = New System.Drawing.Point(16, 52)
        Me.ckbImage.Name = "ckbImage"
        Me.ckbImage.Size = New System.Drawing.Size(128, 24)
        Me.ckbImage.TabIndex = 3
        Me.ckbImage.Tag = """"""
        Me.ckbImage.Text = "Image<img>"
        '
        'ckbScript
        '
        Me.ckbScript.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckbScript.Location = New System.Drawing.Point(16, 24)
        Me.ckbScript.Name = "ckbScript"
        Me.ckbScript.Size = New System.Drawing.Size(128, 24)
        Me.ckbScript.TabIndex = 2
        Me.ckbScript.Tag = """"""
        Me.ckbScript.Text = "Script<script>"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(188, 376)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Location = New System.Drawing.Point(72, 376)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 24)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK"
        '
        'frmSetting
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(346, 407)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tbcSetting)
        Me.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setting"
        Me.tbcSetting.ResumeLayout(False)
        Me.tbpGeneral.ResumeLayout(False)
        Me.gpbLang.ResumeLayout(False)
        Me.gpbGeneral.ResumeLayout(False)
        Me.tbpFont.ResumeLayout(False)
        Me.gpbFontUI.ResumeLayout(False)
        Me.gpbEditor.ResumeLayout(False)
        Me.tbpColor.ResumeLayout(False)
        Me.gpbColorList.ResumeLayout(False)
        Me.gpbColorTree.ResumeLayout(False)
        Me.gpbColorEditor.ResumeLayout(False)
        Me.tbpFilter.ResumeLayout(False)
        Me.gpbFilterWhenImport.ResumeLayout(False)
        Me.gpbFilter.ResumeLayout(False)
        Me.gpbUserFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbcSetting As System.Windows.Forms.TabControl
    Friend WithEvents lblColorEditorFore As System.Windows.Forms.Label
    Friend WithEvents lblColorEditorBack As System.Windows.Forms.Label
    Friend WithEvents rdbNo As System.Windows.Forms.RadioButton

    Friend WithEvents tbpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tbpFont As System.Windows.Forms.TabPage
    Friend WithEvents tbpFilter As System.Windows.Forms.TabPage

    Friend WithEvents gpbLang As System.Windows.Forms.GroupBox

    Friend WithEvents lblUIFontSize As System.Windows.Forms.Label

    Friend WithEvents lblUIFontName As System.Windows.Forms.Label
    Friend WithEvents lblEditorFontSize As System.Windows.Forms.Label
    Friend WithEvents lblEditorFontName As System.Windows.Forms.Label

    Friend WithEvents gpbEditor As System.Windows.Forms.GroupBox
    Friend WithEvents gpbFilterWhenImport As System.Windows.Forms.GroupBox
    Friend WithEvents ckbBold As System.Windows.Forms.CheckBox

    Friend WithEvents tbpColor As System.Windows.Forms.TabPage
    Friend WithEvents cstBackColor As ControlsLib.ColorSetter
    Friend WithEvents cstForeColor As ControlsLib.ColorSetter
    Friend WithEvents cstNote As ControlsLib.ColorSetter
    Friend WithEvents cstCategory As ControlsLib.ColorSetter
    Friend WithEvents gpbColorEditor As System.Windows.Forms.GroupBox
    Friend WithEvents gpbColorTree As System.Windows.Forms.GroupBox
    Friend WithEvents gpbColorList As System.Windows.Forms.GroupBox
    Friend WithEvents lblColorTreeNote As System.Windows.Forms.Label

    Friend WithEvents lblColorTreeCategory As System.Windows.Forms.Label
    Friend WithEvents lblColorTreeBack As System.Windows.Forms.Label
    Friend WithEvents lblColorListBack As System.Windows.Forms.Label
    Friend WithEvents lblColorListFore As System.Windows.Forms.Label
    Friend WithEvents cstListBack As ControlsLib.ColorSetter
    Friend WithEvents cstListFore As ControlsLib.ColorSetter
    Friend WithEvents cstTreeBack As ControlsLib.ColorSetter

    Friend WithEvents btnClearTempFile As System.Windows.Forms.Button
    Friend WithEvents rdbYes As System.Windows.Forms.RadioButton
    Friend WithEvents ckbIFrame As System.Windows.Forms.CheckBox

    Friend WithEvents ckbUserFilter As System.Windows.Forms.CheckBox
    Friend WithEvents ckbObject As System.Windows.Forms.CheckBox
    Friend WithEvents gpbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents ckbForm As System.Windows.Forms.CheckBox
    Friend WithEvents ckbImage As System.Windows.Forms.CheckBox
    Friend WithEvents ckbScript As System.Windows.Forms.CheckBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents gpbFontUI As System.Windows.Forms.GroupBox
    Friend WithEvents gpbUserFilter As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lstFilters As System.Windows.Forms.ListBox
End Class
