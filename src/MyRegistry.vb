' Reads, writes and deletes string values under the fixed RootKey in HKEY_CURRENT_USER, with key
' appended as a subpath. The Crypt pair passes data through QuariliaCrypt. SetValue and GetValue
' apply EncryptString and DecryptString only when a CryptKey is given. A value must therefore be
' read with the same scheme and key it was written with.
Imports Microsoft.Win32

Public Class MyRegistry
    Const RootKey As String = "Software\AstroNote2\"

    Public Shared Sub SetValueCrypt(ByVal key As String, ByVal name As String, ByVal data As String, Optional Salt As String = "")
        ' CreateSubKey opens the key or creates it along with any missing parents, so writes do
        ' not need the key to exist beforehand.
        Using regKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RootKey + key)
            regKey.SetValue(name, QuariliaCrypt.EnCode(data, Salt))
        End Using
    End Sub

    Public Shared Function GetValueCrypt(ByVal key As String, ByVal name As String, ByVal defaultValue As String) As String
        Using regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RootKey + key)
            ' When the key does not exist, defaultValue is returned without decoding.
            If regKey Is Nothing Then Return defaultValue

            Return QuariliaCrypt.DeCode(CType(regKey.GetValue(name, defaultValue), String))
        End Using
    End Function


    Public Shared Sub SetValue(ByVal key As String, ByVal name As String, ByVal data As String, Optional CryptKey As String = "")
        Using regKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RootKey + key)
            If CryptKey <> "" Then
                data = EncryptString(data, CryptKey)
            End If
            regKey.SetValue(name, data)
        End Using
    End Sub

    Public Shared Function GetValue(ByVal key As String, ByVal name As String, ByVal defaultValue As String, Optional CryptKey As String = "") As String
        Using regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RootKey + key)
            If regKey Is Nothing Then Return defaultValue
            Dim retValue As String = CType(regKey.GetValue(name, defaultValue), String)
            If CryptKey <> "" Then
                retValue = DecryptString(retValue, CryptKey)
            End If
            Return retValue
        End Using
    End Function

    Public Shared Sub DeleteKeyTree(ByVal key As String)
        Using regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RootKey, True)
            If regKey Is Nothing Then Exit Sub
            ' The path is relative to RootKey, and DeleteSubKeyTree throws if that subkey does not
            ' exist.
            regKey.DeleteSubKeyTree(key)
        End Using
    End Sub

    Public Shared Sub DeleteValue(ByVal key As String, ByVal name As String)
        Using regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RootKey + key, True)
            If regKey Is Nothing Then Exit Sub
            ' A missing key is ignored, but RegistryKey.DeleteValue throws when the key exists
            ' without that value.
            regKey.DeleteValue(name)
        End Using
    End Sub

End Class
