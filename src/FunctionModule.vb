' Shared settings and helpers: default fonts and note type, result codes for restore operations,
' regex strings for removing HTML elements, a registry-backed id counter, and linear lookups of
' rows by id or pid in DataTables. GenerateID keeps the next free id in the registry and scans the
' tables passed in only when no counter is stored yet.
Imports ControlsLib

Module FunctionModule
    Public rootPath As String
    Public Const DEFAULT_NOTE_TYPE As String = "*.txt"
    Public Const BADNODE_DEFAULTPID As Long = -2 '默认|系统错误分支名称
    Public LANGUAGE_FILE_PATH As String = Application.StartupPath & "/lang"
    Public regRoot As Microsoft.Win32.RegistryKey   '注册表信息
    '默认软件界面字体
    Public Const DEFAULT_INTERFACE_FONT_NAME As String = "Courier New"
    Public Const DEFAULT_INTERFACE_FONT_SIZE As String = "11"
    '默认文本字体
    Public Const DEFAULT_TEXT_FONT_NAME As String = "Courier New"
    Public Const DEFAULT_TEXT_FONT_SIZE As String = "11"

    '用于返回还原操作渐渐成功或者失败的信息
    Public Const UPDATEFAILED As Integer = 0 '还原失败
    ''' <summary>
    ''' BOTHOK is the sum of the two partial results, CATEOK 1 plus NOTEOK 2 gives 3.
    ''' </summary>
    Public Const CATEOK As Integer = 1 '只还原了分类
    Public Const NOTEOK As Integer = 2  '只还原了日记本
    Public Const BOTHOK As Integer = 3  '都还原了
    '数据库部分字段长度
    Public Const MAX_NOTE_NAME_LENGTH As Integer = 128
    Public Const MAX_TAB_NAME_LENGTH As Integer = 10

    ''' <summary>
    ''' The patterns are written in upper case and put a lazy .*? between opening and closing tags,
    ''' so they need case-insensitive, single-line matching, as in the defaults of
    ''' HtmlFilter.Filter, to catch lowercase tags and bodies spanning lines; each match ends at the
    ''' first closing tag.
    ''' </summary>
    Public FILTER_SCRIPT = "<[ ]*SCRIPT([ ]*|[ ]+[^<>]*)>.*?<[ ]*/[ ]*SCRIPT[ ]*>"
    Public FILTER_IMAGE = "<[ ]*IMG([ ]*|[ ]+[^<>]*)>"
    Public FILTER_OBJECT = "<[ ]*OBJECT([ ]*|[ ]+[^<>]*)>.*?<[ ]*/[ ]*OBJECT[ ]*>"
    Public FILTER_FORM = "<[ ]*FORM([ ]*|[ ]+[^<>]*)>.*?<[ ]*/[ ]*FORM[ ]*>"
    Public FILTER_IFRAME = "<[ ]*IFRAME([ ]*|[ ]+[^<>]*)>.*?<[ ]*/[ ]*IFRAME[ ]*>"
    Public FILTER_INPUT = "<[ ]*INPUT([ ]*|[ ]+[^<>]*)>"

    Public Function GenerateID(ByVal ParamArray tblNodes() As DataTable) As Long
        Dim sRoot As Microsoft.Win32.RegistryKey
        Dim commonKeyName As String = SReg.RegisterSoftwareName(Resource.SOFTWARE_NAME)
        sRoot = SReg.OpenSubKey(commonKeyName)
        Dim regCommon As Microsoft.Win32.RegistryKey
        regCommon = SReg.OpenSubKey(sRoot, "Common")
        ' The counter is the NewID value under the Common subkey of the software's registry key;
        ' -1 comes back when that value is absent.
        GenerateID = regCommon.GetValue("NewID", -1)
        ' With no NewID stored, numbering restarts above the largest id of the tables handed in
        ' (categories and notes share the numbers); a max id of 41 returns 42 and stores 43.
        If GenerateID = -1 Then
            ' With empty tables mark stays -1, so 0 is returned and 1 is stored.
            Dim mark As Long = -1
            '获取表中最大id
            For Each tblNode As DataTable In tblNodes
                For Each nRow As DataRow In tblNode.Rows
                    If mark <= nRow("id") Then
                        mark = nRow("id")
                    End If
                Next
            Next
            regCommon.SetValue("NewID", mark + 2)
            Return mark + 1
        Else
            ' A stored counter is returned as is and advanced by one, so after the example above
            ' the next call returns 43 and stores 44.
            regCommon.SetValue("NewID", GenerateID + 1)
        End If

    End Function

    ''' <summary>
    ''' Scans rows in order and returns the first whose id equals the argument, or Nothing when none
    ''' matches or the table is empty.
    ''' </summary>
    Public Function FindCateRow(ByVal tblcates As DataTable, ByVal id As Long) As DataRow
        Dim row As DataRow
        For Each row In tblcates.Rows
            If row("id") = id Then
                Return row
            End If
        Next

    End Function
    ''' <summary>
    ''' Returns the first row whose pid column equals the argument, or Nothing when none does.
    ''' </summary>
    Public Function FindParentCateRow(ByVal tblcates As DataTable, ByVal pid As Long) As DataRow
        Dim row As DataRow
        For Each row In tblcates.Rows
            If row("pid") = pid Then
                Return row
            End If
        Next

    End Function

    ''' <summary>
    ''' Same first-match scan as FindCateRow, applied to a notes table.
    ''' </summary>
    Public Function FindNoteRow(ByVal tblnotes As DataTable, ByVal id As Long) As DataRow
        Dim nrow As DataRow
        For Each nrow In tblnotes.Rows
            If nrow("id") = id Then
                Return nrow
            End If
        Next

    End Function
End Module
