' Shows a settings dialog whose controls are filled from a tree of registry keys and written back
' to the same tree when OK is pressed. On Load, InitSetting first sets captions from Resource,
' puts the default font text in the text boxes and fills the language list from *.lang files.
' After that, stored registry values overwrite those defaults, but only when rootPath is not
' empty. SaveSetting writes every control back using the same key and value names, replaces the
' numbered user filter values, and then raises settingSaved so listeners can reread the stored
' values.
Option Strict Off
Option Explicit On
Public Class frmSetting

    ''' <summary>
    ''' Signature of settingSaved, which SaveSetting raises with this form as the sender once all
    ''' writes are done.
    ''' </summary>
    Public Delegate Sub SettingSavedEventHandler(ByVal sender As Object)
    Public Event settingSaved As SettingSavedEventHandler

    ''' <summary>
    ''' Only builds the controls; captions and stored values are applied later, in the Load handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must run before the registry values are loaded, so that the language list has items and the
    ''' font boxes hold defaults that the load can overwrite.
    ''' </summary>
    Private Sub InitSetting() '初始化各控件的caption
        Me.Text = Resource.SETTING_TITLE
        btnOk.Text = Resource.COMMON_BUTTON_OK
        btnCancel.Text = Resource.COMMON_BUTTON_CANCEL

        tbpGeneral.Text = Resource.SETTING_GENERAL_TITLE
        ckbHideWhenMin.Text = Resource.SETTING_GENERAL_HIDE_WHEN_MIN
        ckbDelFileAfterImport.Text = Resource.SETTING_GENERAL_DEL_FILE_AFTER_IMPORT
        ckbExpandWhenStart.Text = Resource.SETTING_GENERAL_EXPAND_WHEN_START
        ckbCloseWhenExpand.Text = Resource.SETTING_GENERAL_CLOSE_WHEN_EXPAND
        ckbTreeView.Text = Resource.SETTING_GENERAL_TREE_VIEW
        gpbLang.Text = Resource.SETTING_GENERAL_LANGUAGE
        btnClearTempFile.Text = Resource.SETTING_GENERAL_CLEAR_TEMP_FILE

        ' These defaults stay on screen when rootPath is empty, because the registry load is then
        ' skipped.
        txtIFontName.Text = DEFAULT_INTERFACE_FONT_NAME
        txtIFontSize.Text = DEFAULT_INTERFACE_FONT_SIZE
        txtFontName.Text = DEFAULT_TEXT_FONT_NAME
        txtFontSize.Text = DEFAULT_TEXT_FONT_SIZE
        tbpFont.Text = Resource.SETTING_FONT_TITLE
        gpbFontUI.Text = Resource.SETTING_FONT_UI_TITLE
        lblUIFontName.Text = Resource.SETTING_FONT_UI_FONT_NAME
        lblUIFontSize.Text = Resource.SETTING_FONT_UI_FONT_SIZE
        gpbEditor.Text = Resource.SETTING_FONT_EDITOR_TITLE
        lblEditorFontName.Text = Resource.SETTING_FONT_EDITOR_FONT_NAME
        lblEditorFontSize.Text = Resource.SETTING_FONT_EDITOR_FONT_SIZE
        ckbBold.Text = Resource.SETTING_FONT_EDITOR_FONT_BOLD

        tbpColor.Text = Resource.SETTING_COLOR_TITLE
        gpbColorEditor.Text = Resource.SETTING_COLOR_EDITOR_TITLE
        lblColorEditorFore.Text = Resource.SETTING_COLOR_EDITOR_FORE_COLOR
        lblColorEditorBack.Text = Resource.SETTING_COLOR_EDITOR_BACK_COLOR
        gpbColorTree.Text = Resource.SETTING_COLOR_TREE_TITLE
        lblColorTreeCategory.Text = Resource.SETTING_COLOR_TREE_CATEGORY_COLOR
        lblColorTreeNote.Text = Resource.SETTING_COLOR_TREE_NOTE_COLOR
        lblColorTreeBack.Text = Resource.SETTING_COLOR_TREE_BACK_COLOR
        gpbColorList.Text = Resource.SETTING_COLOR_LIST_TITLE
        lblColorListFore.Text = Resource.SETTING_COLOR_LIST_FORE_COLOR
        lblColorListBack.Text = Resource.SETTING_COLOR_LIST_BACK_COLOR

        tbpFilter.Text = Resource.SETTING_FILTER_TITLE
        gpbFilter.Text = Resource.SETTING_FILTER_SET_FILTER
        ckbScript.Text = Resource.SETTING_FILTER_FILTER_SCRIPT
        ckbImage.Text = Resource.SETTING_FILTER_FILTER_IMAGE
        ckbIFrame.Text = Resource.SETTING_FILTER_FILTER_IFRAME
        ckbForm.Text = Resource.SETTING_FILTER_FILTER_FORM
        ckbObject.Text = Resource.SETTING_FILTER_FILTER_OBJECT
        ckbUserFilter.Text = Resource.SETTING_FILTER_FILTER_USER_FILTER

        btnAdd.Text = Resource.SETTING_FILTER_FILTER_USER_FILTER_BUTTON_ADD
        btnEdit.Text = Resource.SETTING_FILTER_FILTER_USER_FILTER_BUTTON_EDIT
        btnRemove.Text = Resource.SETTING_FILTER_FILTER_USER_FILTER_BUTTON_REMOVE
        gpbFilterWhenImport.Text = Resource.SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT
        rdbYes.Text = Resource.SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_YES
        rdbNo.Text = Resource.SETTING_FILTER_FILTER_FILTER_WHEN_IMPORT_NO

        Dim i As Integer
        ' Each item is a file name without its extension, trimmed. For example, English,[en].lang
        ' becomes "English,[en]", which is the same text as the Language default read on Load.
        ' Items appear in the order GetFiles returns them.
        Dim sLangFiles() As String = IO.Directory.GetFiles(FunctionModule.LANGUAGE_FILE_PATH, "*.lang")
        For i = 0 To sLangFiles.Length - 1
            cmbLang.Items.Add(ToolKits.FileTools.GetFileName(sLangFiles(i), ToolKits.FileTools.FILE_NAME_TYPE_WITHOUT_EXTENSION).Trim)
        Next i

    End Sub
    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '装载控件文字
        InitSetting()
        ' With an empty rootPath, no registry key is opened, and controls keep their InitSetting
        ' text and designer state.
        If rootPath <> "" Then
            '将设置信息载入控件
            Dim regSetting As Microsoft.Win32.RegistryKey
            Dim regGeneral As Microsoft.Win32.RegistryKey
            Dim regColor As Microsoft.Win32.RegistryKey
            Dim regFilters As Microsoft.Win32.RegistryKey
            Dim regOtherFilters As Microsoft.Win32.RegistryKey
            Dim regFont As Microsoft.Win32.RegistryKey
            ' The keys are nested as regRoot\Setting\{General, Font, Color, Filters}, with
            ' OtherFilters under Filters. SaveSetting opens the same path, so names read here and
            ' names written there must stay paired.
            regSetting = ControlsLib.SReg.OpenSubKey(regRoot, "Setting")
            With regSetting
                ' Restores the tab that was open when the settings were last saved; page 0 is used
                ' when nothing is stored.
                tbcSetting.SelectedIndex = .GetValue("LastVisitedSettingPage", 0)
            End With

            '常规
            regGeneral = ControlsLib.SReg.OpenSubKey(regSetting, "General")
            With regGeneral
                ' SetValue stores Boolean values as text. Option Strict Off lets that text, such
                ' as "True", convert back implicitly when it is assigned to Checked.
                ckbHideWhenMin.Checked = .GetValue("HideWhenX", True)
                ckbDelFileAfterImport.Checked = .GetValue("DelFileAfterImport", False)
                ckbExpandWhenStart.Checked = .GetValue("ExpandWhenStart", True)
                ckbCloseWhenExpand.Checked = .GetValue("CloseWhenExpand", True)
                ckbTreeView.Checked = .GetValue("TreeView", True)
                ' Trimmed so that stray spaces in the stored text do not stop it from matching a
                ' list item.
                cmbLang.Text = CStr(.GetValue("Language", "English,[en]")).Trim
            End With

            '字体
            regFont = ControlsLib.SReg.OpenSubKey(regSetting, "Font")
            With regFont
                txtIFontName.Text = .GetValue("IFontName", DEFAULT_INTERFACE_FONT_NAME)
                txtIFontSize.Text = .GetValue("IFontSize", DEFAULT_INTERFACE_FONT_SIZE)
                txtFontName.Text = .GetValue("FontName", DEFAULT_TEXT_FONT_NAME)
                txtFontSize.Text = .GetValue("FontSize", DEFAULT_TEXT_FONT_SIZE)
                ckbBold.Checked = .GetValue("Bold", False)
            End With

            '颜色
            regColor = ControlsLib.SReg.OpenSubKey(regSetting, "Color")
            With regColor
                ' Colors are stored as signed ARGB integers. For example, Color.Black.ToArgb is
                ' -16777216 and Color.White.ToArgb is -1, and FromArgb turns those back into
                ' opaque colors.
                cstForeColor.Color = Color.FromArgb(CInt(.GetValue("EditorForeColor", Color.Black.ToArgb)))
                cstBackColor.Color = Color.FromArgb(CInt(.GetValue("EditorBackColor", Color.White.ToArgb)))
                cstCategory.Color = Color.FromArgb(CInt(.GetValue("TreeCategoryColor", Color.Black.ToArgb)))
                cstNote.Color = Color.FromArgb(CInt(.GetValue("TreeNoteColor", Color.Blue.ToArgb)))
                cstTreeBack.Color = Color.FromArgb(CInt(.GetValue("TreeBackColor", Color.White.ToArgb)))
                cstListFore.Color = Color.FromArgb(CInt(.GetValue("ListForeColor", Color.Black.ToArgb)))
                cstListBack.Color = Color.FromArgb(CInt(.GetValue("ListBackColor", Color.White.ToArgb)))
            End With

            '过滤器

            regFilters = ControlsLib.SReg.OpenSubKey(regSetting, "Filters")
            With regFilters
                ckbScript.Checked = .GetValue("Script", True)
                ckbImage.Checked = .GetValue("Image", True)
                ckbObject.Checked = .GetValue("Object", True)
                ckbForm.Checked = .GetValue("Form", True)
                ckbIFrame.Checked = .GetValue("IFrame", True)
                ckbUserFilter.Checked = .GetValue("UseUserFilter", True)
                ' Set directly because CheckedChanged does not fire when the loaded value equals
                ' the current one, and the group box would otherwise stay out of step.
                gpbUserFilter.Enabled = ckbUserFilter.Checked
                rdbYes.Checked = .GetValue("FilterWhenImport", True)
                ' Only rdbYes is stored; rdbNo is always its opposite.
                rdbNo.Checked = Not rdbYes.Checked
            End With

            '过滤器
            regOtherFilters = ControlsLib.SReg.OpenSubKey(regFilters, "OtherFilters")
            With regOtherFilters
                Dim i As Integer
                ' Reads Filter0 through Filter(n-1), where n is the count of values in the key. A
                ' number in that range with no value adds an empty string.
                For i = 0 To regOtherFilters.ValueCount - 1
                    lstFilters.Items.Add(regOtherFilters.GetValue("Filter" & i.ToString, ""))
                Next i
            End With
        End If
    End Sub

    ''' <summary>
    ''' Every path through this function returns True; failures surface only as exceptions from the
    ''' registry calls.
    ''' </summary>
    Private Function SaveSetting() As Boolean
        '保存设置到注册表
        Dim regSetting As Microsoft.Win32.RegistryKey
        Dim regGeneral As Microsoft.Win32.RegistryKey
        Dim regColor As Microsoft.Win32.RegistryKey
        Dim regFilters As Microsoft.Win32.RegistryKey
        Dim regOtherFilters As Microsoft.Win32.RegistryKey
        Dim regFont As Microsoft.Win32.RegistryKey
        regSetting = ControlsLib.SReg.OpenSubKey(regRoot, "Setting")
        With regSetting
            .SetValue("LastVisitedSettingPage", tbcSetting.SelectedIndex)
        End With

        '常规
        regGeneral = ControlsLib.SReg.OpenSubKey(regSetting, "General")
        With regGeneral
            ' The value name stays HideWhenX while the checkbox is ckbHideWhenMin; Load reads the
            ' same name.
            .SetValue("HideWhenX", ckbHideWhenMin.Checked)
            .SetValue("DelFileAfterImport", ckbDelFileAfterImport.Checked)
            .SetValue("ExpandWhenStart", ckbExpandWhenStart.Checked)
            .SetValue("CloseWhenExpand", ckbCloseWhenExpand.Checked)
            .SetValue("TreeView", ckbTreeView.Checked)
            .SetValue("Language", cmbLang.Text)
        End With

        '字体
        regFont = ControlsLib.SReg.OpenSubKey(regSetting, "Font")
        With regFont
            .SetValue("IFontName", txtIFontName.Text)
            ' Font sizes are stored as the text box text, not as numbers, and are read back into
            ' the text boxes unchanged.
            .SetValue("IFontSize", txtIFontSize.Text)
            .SetValue("FontName", txtFontName.Text)
            .SetValue("FontSize", txtFontSize.Text)
            .SetValue("Bold", ckbBold.Checked)
        End With

        '颜色
        regColor = ControlsLib.SReg.OpenSubKey(regSetting, "Color")
        With regColor
            ' Saved as Int32 so the CInt in the Load handler round-trips it.
            .SetValue("EditorForeColor", cstForeColor.Color.ToArgb)
            .SetValue("EditorBackColor", cstBackColor.Color.ToArgb)
            .SetValue("TreeCategoryColor", cstCategory.Color.ToArgb)
            .SetValue("TreeNoteColor", cstNote.Color.ToArgb)
            .SetValue("TreeBackColor", cstTreeBack.Color.ToArgb)
            .SetValue("ListForeColor", cstListFore.Color.ToArgb)
            ' This value name must match the one read in frmSetting_Load and InitSoftware. Registry
            ' value names are matched with their case off Windows.
            .SetValue("ListBackColor", cstListBack.Color.ToArgb)
        End With

        '过滤器

        regFilters = ControlsLib.SReg.OpenSubKey(regSetting, "Filters")
        With regFilters
            .SetValue("Script", ckbScript.Checked)
            .SetValue("Image", ckbImage.Checked)
            .SetValue("Object", ckbObject.Checked)
            .SetValue("Form", ckbForm.Checked)
            .SetValue("IFrame", ckbIFrame.Checked)
            .SetValue("UseUserFilter", ckbUserFilter.Checked)
            ' Only the Yes choice is saved; the Load handler derives No from it.
            .SetValue("FilterWhenImport", rdbYes.Checked)
        End With

        '过滤器
        regOtherFilters = ControlsLib.SReg.OpenSubKey(regFilters, "OtherFilters")
        With regOtherFilters
            Dim i As Integer
            ' A VB For loop evaluates its upper bound once, so every originally counted Filter
            ' value is removed before the list is rewritten. This way, a shorter list leaves no
            ' stale higher-numbered entries.
            For i = 0 To regOtherFilters.ValueCount - 1
                regOtherFilters.DeleteValue("Filter" & i.ToString)
            Next i
            ' Entries are renumbered from 0 in list order. Removing the second of three filters
            ' leaves Filter0 and Filter1.
            For i = 0 To lstFilters.Items.Count - 1
                .SetValue("Filter" & i.ToString, lstFilters.Items.Item(i))
            Next i
        End With

        ' Raised only after all keys are written, so handlers that reread the registry see the new
        ' values.
        RaiseEvent settingSaved(Me)
        Return True
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' SaveSetting returns True whenever it finishes, so OK closes the dialog unless an
        ' exception escapes.
        If SaveSetting() Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written, and any changes made in the controls are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim sFilter As String
        ' InputBox returns an empty string on Cancel, so an empty entry and a cancel are both
        ' ignored. The text is not checked as a regular expression here.
        sFilter = InputBox(Resource.SETTING_FILTER_NEW_REGEX)
        If sFilter <> "" Then
            lstFilters.Items.Add(sFilter)
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim sFilter As String
        ' The selected entry is offered as the default text. With no selection, the new text is
        ' dropped because SelectedIndex is -1.
        sFilter = InputBox(Resource.SETTING_FILTER_EDIT_REGEX, , lstFilters.SelectedItem)
        If sFilter <> "" And lstFilters.SelectedIndex >= 0 Then
            lstFilters.Items.Item(lstFilters.SelectedIndex) = sFilter
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If MsgBox(Resource.SETTING_FILTER_REMOVE_REGEX, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            lstFilters.Items.Remove(lstFilters.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking opens the same edit prompt as the Edit button.
    ''' </summary>
    Private Sub lstFilters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFilters.DoubleClick
        btnEdit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Keeps the user filter controls usable only while user filtering is turned on.
    ''' </summary>
    Private Sub ckbUserFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbUserFilter.CheckedChanged
        gpbUserFilter.Enabled = ckbUserFilter.Checked
    End Sub

    Private Sub ClearTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearTempFile.Click
        ' Only *.htm files in Temp under the startup folder are deleted. The message appears only
        ' when DeleteFileIn returns True.
        Dim sTempPath As String = Application.StartupPath + "/Temp"
        If ToolKits.FileTools.DeleteFileIn(sTempPath, "*.htm") Then
            MsgBox(Resource.SETTING_GENERAL_CLEAR_TEMP_FILE_SUCCESS, , Resource.SOFTWARE_NAME)
        End If
    End Sub


    Private Sub btnIFontSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIFontSelect.Click
        ' The dialog is seeded from the text boxes, so txtIFontSize must hold a number in the
        ' current culture's format (for example "10.5" where the period is the decimal separator).
        ' Otherwise, Single.Parse throws.
        FontDialog.Font = New Font(New FontFamily(txtIFontName.Text), Single.Parse(txtIFontSize.Text), FontStyle.Regular)
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtIFontName.Text = FontDialog.Font.Name
            ' Option Strict Off converts the Single size to text implicitly; a size of 10.5 shows
            ' as "10.5".
            txtIFontSize.Text = FontDialog.Font.Size
        End If
    End Sub

    Private Sub btnFontSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontSelect.Click
        ' The seed font's style follows ckbBold, and a confirmed choice writes its Bold flag back
        ' to the checkbox.
        If ckbBold.Checked Then
            FontDialog.Font = New Font(New FontFamily(txtFontName.Text), Single.Parse(txtFontSize.Text), FontStyle.Bold)
        Else
            FontDialog.Font = New Font(New FontFamily(txtFontName.Text), Single.Parse(txtFontSize.Text), FontStyle.Regular)
        End If

        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFontName.Text = FontDialog.Font.Name
            txtFontSize.Text = FontDialog.Font.Size
            ckbBold.Checked = FontDialog.Font.Bold
        End If
    End Sub
End Class
