' Wraps registry access: three readers return a trimmed string value, or an empty string on any
' exception, and a writer creates the program's subkey under the current user's SOFTWARE key and
' sets a value there, reporting any failure in a message box. The form's install probe uses the
' two-hive readers, and its result is stored with the writer.
Imports Microsoft.Win32
Module Module1
    ''' <summary>
    ''' Reads a value writeRegStr stored under the user's SOFTWARE\BrivoLin; any failure gives an
    ''' empty string.
    ''' </summary>
    Function readRegStr(ByVal item As String) As String
        Dim RegKey As RegistryKey
        Dim RegKey2 As RegistryKey
        Try
            RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE")
            RegKey2 = RegKey.OpenSubKey("BrivoLin")
            readRegStr = Trim(RegKey2.GetValue(item))
            RegKey2.Close()
            RegKey.Close()
        Catch ex As Exception
            readRegStr = ""
        End Try
    End Function
    Function readRegStrFromLocalMachine(ByVal KeyName As String, ByVal item As String) As String
        Dim RegKey As RegistryKey
        Try
            RegKey = Registry.LocalMachine.OpenSubKey(KeyName)
            ' A missing key leaves RegKey as Nothing, so GetValue throws and the Catch returns "";
            ' a missing value returns Nothing, which Trim turns into "".
            readRegStrFromLocalMachine = Trim(RegKey.GetValue(item))
            RegKey.Close()
        Catch ex As Exception
            readRegStrFromLocalMachine = ""
        End Try
    End Function
    Function readRegStrFromCurrentUser(ByVal KeyName As String, ByVal item As String) As String
        Dim RegKey As RegistryKey
        Try
            RegKey = Registry.CurrentUser.OpenSubKey(KeyName) '不要写Registry.CurrentUser+KeyName 否则64位机上的判断是错的
            readRegStrFromCurrentUser = Trim(RegKey.GetValue(item))
            RegKey.Close()
        Catch ex As Exception
            readRegStrFromCurrentUser = ""
        End Try
    End Function
    Sub writeRegStr(ByVal item As String, ByVal strValue As String)
        Dim RegKey As RegistryKey
        Dim SubKey As RegistryKey
        Try
            ' The key is opened writable because CreateSubKey and SetValue need write access;
            ' CreateSubKey also opens the subkey when it already exists, so repeated runs
            ' overwrite the same value.
            RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
            SubKey = RegKey.CreateSubKey("BrivoLin")
            SubKey.SetValue(item, strValue)
            SubKey.Close()
            RegKey.Close()
        Catch ex As Exception
            ' On failure nothing is stored, and the user sees the exception message.
            MsgBox("Error:507 写注册表错误" & vbCrLf & ex.Message)
        End Try
    End Sub
End Module
