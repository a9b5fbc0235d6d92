' Reads and writes note text and category counts over one OLE DB connection and one reused
' command. GetNoteText and SetNoteText open the connection when it is closed and close it when
' done. SaveCateInfo runs the command as it stands, so the connection must already be open.
' SaveTreeBeforeExit walks a category tree depth first through SaveCateInfo.
Imports ControlsLib

Public Class NoteData
    Private nConnData As OleDb.OleDbConnection  '连接对象
    Private nCommand As New OleDb.OleDbCommand
    Public Enum Direction
        StreamGet = 1
        StreamSet = 2
    End Enum

    ''' <summary>
    ''' StreamSet doubles each single quote and StreamGet turns each pair back into one, so it's
    ''' becomes it''s and then it's again.
    ''' </summary>
    Private Function SqlTextFilter(ByVal text As String, ByVal direction As Direction) As String
        Dim result As String = text
        If direction = Direction.StreamGet Then
            result = result.Replace("''", "'")
        ElseIf direction = Direction.StreamSet Then
            result = result.Replace("'", "''")
        End If

        Return result
    End Function 'SqlTextFilter

    Public Sub New(ByVal connData As OleDb.OleDbConnection)
        Me.nConnData = connData             '保存父类窗口传过来的连接对象
        ' The command is bound here so SaveCateInfo, which never sets Connection, can still run.
        nCommand.Connection = connData
    End Sub 'New

    Public Function GetNoteText(ByVal id As Long)
        Dim statement As String
        Dim nr As OleDb.OleDbDataReader

        If Me.nConnData.State = ConnectionState.Closed Then Me.nConnData.Open()
        statement = "Select id,NoteText from Notes where id=" & id
        nCommand.Connection = nConnData
        nCommand.CommandText = statement

        nr = nCommand.ExecuteReader
        ' Only the first row is read; the reader and the connection are closed before that row's
        ' text is returned, or after the reading when no row is found.
        While nr.Read()
            Dim nText As String
            If nr.IsDBNull(1) Then
                nText = ""
            Else
                nText = nr("notetext")
            End If

            nr.Close()
            If nConnData.State = ConnectionState.Open Then
                nConnData.Close()
            End If

            nr = Nothing
            Return nText
        End While
        ' With no matching row the function returns Nothing.
        nr.Close()
        nConnData.Close()
    End Function
    Public Function SetNoteText(ByVal id As Long, ByVal noteText As String) As Long
        If Me.nConnData.State = ConnectionState.Closed Then Me.nConnData.Open()
        Dim statement As String = "Update Notes set NoteText=? where id=" & id
        nCommand.Connection = nConnData
        nCommand.CommandText = statement
        nCommand.Parameters.Clear()
        ' The text is bound to the ? placeholder by position. Parameters are cleared before and
        ' after so the shared command carries none into other statements.
        nCommand.Parameters.Add("@NoteText", OleDb.OleDbType.LongVarWChar).Value = noteText
        ' Returns rows affected, 0 when no note has that id.
        SetNoteText = nCommand.ExecuteNonQuery()
        nCommand.Parameters.Clear()

        If Me.nConnData.State = ConnectionState.Open Then Me.nConnData.Close()
    End Function
    ''' <summary> 更新cate信息 </summary>
    Public Function SaveCateInfo(ByVal id As Long, ByVal subCates As Integer, ByVal notes As Integer) As Integer
        ' Returns the count of rows updated; 0 when no category has that id, which
        ' SaveTreeBeforeExit treats as failure.
        nCommand.CommandText = "update category set subCates=" & _
            subCates & ",notes=" & notes & " where id=" & id
        Return nCommand.ExecuteNonQuery()
    End Function '更新Category的信息


    ''' <summary> 退出系统前保存cate的修改 </summary>
    Public Function SaveTreeBeforeExit(ByVal tree As CateNode) As Boolean
        '分两步：1更新结点本身、2保存所有的子结点，如果是Cate则进行相同的保存，递归调用
        If SaveCateInfo(tree.nid, tree.nSubCates, tree.nNotes) = 0 Then
            'TREE_SAVE_ERROR=保存目录树失败！
            tree.nName = tree.nName
            ' False passes up through each recursive caller, so the walk stops at the first
            ' failing category and later siblings stay unsaved.
            MsgBox(Resource.TREE_SAVE_ERROR)
            Return False
        End If
        ' Children are visited only when nSubCates is above zero, so a count of 0 skips child
        ' categories even if Nodes holds some.
        If tree.nSubCates > 0 Then
            '步骤2
            For Each child As MyNode In tree.Nodes
                ' Only children flagged isCate recurse; other children are not saved here.
                If child.isCate Then
                    If Not SaveTreeBeforeExit(child) Then
                        Return False
                    End If
                End If
            Next
        End If
        ' True means this node and every category reached under the rule above updated at least
        ' one row.
        Return True
    End Function
End Class
