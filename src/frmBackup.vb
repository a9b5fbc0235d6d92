' Copies the notebook database chunk by chunk to a backup path the user chooses, advancing a
' progress bar for each chunk. Loading fills in the default path and the localized captions,
' Browse can replace that path, and OK runs the copy, asking before it overwrites a file and
' closing the streams and the form afterwards.
Imports ToolKits
Imports System.IO


Public Class frmBackup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appended to the startup folder to build the default backup path.
    ''' </summary>
    Private Const BACKUP_INITIAL_FILENAME = "/backup/NoteBookBackup.mdb"

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPath.Text = Application.StartupPath & BACKUP_INITIAL_FILENAME
        btnOk.Text = Resource.COMMON_BUTTON_OK
        btnCancel.Text = Resource.COMMON_BUTTON_CANCEL

        Me.Text = Resource.BACKUP_TITLE
        lblBackupInfo.Text = Resource.BACKUP_INFO
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The dialog opens on the default path, not on the path typed in the box.
        SaveFileDialog.FileName = Application.StartupPath & BACKUP_INITIAL_FILENAME
        Dim result As DialogResult = SaveFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            txtPath.Text = SaveFileDialog.FileName
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim m_bufLength As Int64 = 65536
        Dim byBuffer(m_bufLength - 1) As Byte
        Dim srcFile As String = Application.StartupPath & "/data/NotesData.mdb"
        Dim SourceFS As FileStream = New FileStream(srcFile, FileMode.Open, FileAccess.Read)
        Dim NumBytesToRead As Int64
        Dim order As MsgBoxResult
        Dim ObjectFS As FileStream
        ' The Double quotient is rounded on assignment, so a 100,000-byte file gives 1.53, stored
        ' as 2, which matches the loop's two reads.
        Dim steps As Int64 = SourceFS.Length / byBuffer.Length
        SetProgressBar(steps)
        '判断是否存在
        If File.Exists(txtPath.Text) Then
            order = MsgBox(Resource.BACKUP_FILE_EXIST, MsgBoxStyle.YesNo, Resource.SOFTWARE_NAME)
            ' Declining leaves the existing file untouched and keeps this form open.
            If order = MsgBoxResult.No Then
                SourceFS.Close()
                Return
            End If
        End If
        If ToolKits.FileTools.CheckFolder(txtPath.Text) Then
            Try
                ' order keeps its default when no file existed, so CreateNew is used; only a
                ' confirmed overwrite reaches the truncation of the existing file. Mono's Create
                ' truncates before it reports a sharing violation (a backup onto the database
                ' itself), so the file is truncated only once it is open.
                If order = MsgBoxResult.Yes Then
                    ObjectFS = New FileStream(txtPath.Text, FileMode.OpenOrCreate)
                    ObjectFS.SetLength(0)
                Else
                    ObjectFS = New FileStream(txtPath.Text, FileMode.CreateNew)
                End If

                Do
                    NumBytesToRead = SourceFS.Read(byBuffer, 0, byBuffer.Length)
                    ObjectFS.Write(byBuffer, 0, NumBytesToRead)
                    pbarBackup.PerformStep()
                Loop While (NumBytesToRead = byBuffer.Length)
                MsgBox(Resource.BACKUP_OK)
                Return
            Catch ex As Exception
                MsgBox(ex.ToString, , "error")
                MsgBox(Resource.BACKUP_ERROR)
                Return
            Finally
                ' Also runs after the Returns above, so the streams and the form close on success
                ' or error.
                SourceFS.Close()
                If Not ObjectFS Is Nothing Then
                    ObjectFS.Close()
                End If
                Me.Close()
            End Try
        Else
            ' When the folder check fails, nothing is copied and the form stays open.
            SourceFS.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets one step per copied chunk, counting up from zero to the chunk estimate.
    ''' </summary>
    Private Sub SetProgressBar(ByVal steps As Int64)
        pbarBackup.Maximum = steps
        pbarBackup.Minimum = 0
        pbarBackup.Step = 1
    End Sub
End Class
