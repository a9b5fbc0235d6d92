Imports Microsoft.Win32

''' <summary>
''' Registry helpers. Every path is relative to HKEY_CURRENT_USER, and every key handed out is
''' writable; keys that are missing are created.
''' </summary>
Public Class SReg

    ''' <summary>
    ''' Creates HKEY_CURRENT_USER\Software\name when it is missing and returns its path
    ''' "Software\name", or "" when the key cannot be created.
    ''' </summary>
    Public Shared Function RegisterSoftwareName(ByVal name As String) As String
        Try
            Registry.CurrentUser.CreateSubKey("Software\" & name)
            Return "Software\" & name
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens, creating it when missing, the key at path under HKEY_CURRENT_USER; the path may hold
    ''' several levels separated by "\". The key is always writable.
    ''' </summary>
    Public Shared Function OpenSubKey(ByVal path As String, Optional ByVal writable As Boolean = False) As RegistryKey
        Return Registry.CurrentUser.CreateSubKey(path)
    End Function

    ''' <summary>
    ''' Opens, creating it when missing, the subkey name of parentKey, writable.
    ''' </summary>
    Public Shared Function OpenSubKey(ByVal parentKey As RegistryKey, ByVal name As String) As RegistryKey
        Return parentKey.CreateSubKey(name)
    End Function

End Class
