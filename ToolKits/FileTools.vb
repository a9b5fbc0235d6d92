Imports System.Text

''' <summary>
''' File and path helpers shared by the note book's forms.
''' </summary>
Public Class FileTools
    Public Const FILE_NAME_TYPE_FULL As Integer = 0
    Public Const FILE_NAME_TYPE_WITHOUT_EXTENSION As Integer = 1

    ''' <summary>
    ''' Makes sure the folder that is to hold filePath exists, creating it when missing.
    ''' </summary>
    Public Shared Function CheckFolder(ByVal filePath As String) As Boolean
        Try
            Dim folder As String = Path.GetDirectoryName(filePath)
            If folder <> "" AndAlso Not Directory.Exists(folder) Then
                Directory.CreateDirectory(folder)
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The last part of a path separated by \ or /, with or without its extension.
    ''' </summary>
    Public Shared Function GetFileName(ByVal filePath As String, ByVal type As Integer) As String
        Dim fileName As String = filePath.Substring(filePath.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        If type = FILE_NAME_TYPE_WITHOUT_EXTENSION AndAlso fileName.LastIndexOf(".") > 0 Then
            fileName = fileName.Substring(0, fileName.LastIndexOf("."))
        End If
        Return fileName
    End Function

    ''' <summary>
    ''' Deletes the files of a folder that match the pattern; False when the folder is missing or a
    ''' file could not be deleted.
    ''' </summary>
    Public Shared Function DeleteFileIn(ByVal folder As String, ByVal pattern As String) As Boolean
        If Not Directory.Exists(folder) Then Return False
        Try
            For Each fileName As String In Directory.GetFiles(folder, pattern)
                File.Delete(fileName)
            Next
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the KEY=text lines of a text file; the key is trimmed, the text is kept as it is.
    ''' Lines without "=" are skipped. A file that can't be read throws.
    ''' </summary>
    Public Shared Function ReadTxtFileToHashTable(ByVal filePath As String, ByVal encodingName As String) As Hashtable
        Dim table As New Hashtable
        For Each line As String In File.ReadAllLines(filePath, Encoding.GetEncoding(encodingName))
            Dim position As Integer = line.IndexOf("=")
            If position > 0 Then
                table(line.Substring(0, position).Trim) = line.Substring(position + 1)
            End If
        Next
        Return table
    End Function
End Class
