' Encrypts strings to Base64 and back with Rijndael, zero padding, and a key and IV derived from a
' password with a fixed salt. Both directions rebuild the key through GenerateKeyFromPassword, so
' the same password always reproduces the same key and IV. The one-argument overloads take the
' password from CommonPW.
Imports System.Security.Cryptography
Imports System.Text

Module modCrypt

    Public Function EncryptString(ByVal sourceString As String, ByVal password As String) As String
        'If string is empty or null, return it unchanged
        If sourceString = "" Then
            Return sourceString
        End If
        'Initialize RijndaelManaged provider
        Dim provider As RijndaelManaged = New RijndaelManaged()
        ' Zero padding carries no length marker, so DecryptString must strip the trailing Chr(0)
        ' characters itself, and a plaintext ending in Chr(0) cannot round-trip.
        provider.Padding = PaddingMode.Zeros
        'Create key/IV pair from password
        Dim ckv As cKeyAndInitialVevtor = GenerateKeyFromPassword(password, provider.KeySize, provider.BlockSize)
        provider.Key = ckv.key
        provider.IV = ckv.iv
        'Get UTF-8 byte array from source string
        Dim strBytes() As Byte = Encoding.UTF8.GetBytes(sourceString)
        'Get encryptor
        Dim encryptor As ICryptoTransform = provider.CreateEncryptor
        'Do encryption
        Dim destBytes() As Byte = encryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
        encryptor.Dispose()
        Return Convert.ToBase64String(destBytes)
    End Function

    Public Function DecryptString(ByVal sourceString As String, ByVal password As String) As String
        'If string is empty or null, return it unchanged
        If sourceString = "" Then
            Return sourceString
        End If

        Try
            'Initialize RijndaelManaged provider
            Dim provider As RijndaelManaged = New RijndaelManaged
            provider.Padding = PaddingMode.Zeros
            'Create key/IV pair from password
            Dim ckv As cKeyAndInitialVevtor = GenerateKeyFromPassword(password, provider.KeySize, provider.BlockSize)
            provider.Key = ckv.key
            provider.IV = ckv.iv
            'Get encrypted string as byte array
            Dim strBytes() As Byte = Convert.FromBase64String(sourceString)
            'Get decryptor
            Dim decryptor As ICryptoTransform = provider.CreateDecryptor
            'Do decryption
            Dim destBytes() As Byte = decryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
            decryptor.Dispose()
            'Return string from decrypted byte array
            Dim decStr As String = Encoding.UTF8.GetString(destBytes)
            '禁止文字を削除
            Dim 禁止文字 As Char() = New Char(28) {}
            ' The 29 slots fit exactly: codes 0 through 31 are 32 values, minus tab, line feed and
            ' carriage return.
            Dim i As Integer = 0
            For ascv As Integer = 0 To 31
                If ascv = 9 Or ascv = 10 Or ascv = 13 Then
                Else
                    禁止文字(i) = Chr(ascv)
                    i += 1
                End If
            Next ascv
            ' Trim removes these characters only at both ends, which clears the zero padding and
            ' any other leading or trailing control character except tab, LF and CR; inner ones
            ' stay.
            decStr = decStr.Trim(禁止文字)
            Return (decStr)
        Catch ex As Exception
            ' Bad Base64, a wrong block length or any other error returns an empty string, the
            ' same result as empty input.
            Return ""
        End Try
    End Function
    Private Function GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByVal blockSize As Integer) As cKeyAndInitialVevtor
        Dim ckv As New cKeyAndInitialVevtor
        Dim d As New Rfc2898DeriveBytes(password, Encoding.UTF8.GetBytes("saltは必ず8バイト以上"))
        d.IterationCount = 1000
        ' Key and IV come from consecutive reads of one derived stream, key first. With the
        ' default 256-bit key and 128-bit block this reads 32 then 16 bytes; changing the order,
        ' salt or count makes existing ciphertext unreadable.
        ckv.key = d.GetBytes(keySize \ 8)
        ckv.iv = d.GetBytes(blockSize \ 8)
        Return ckv
    End Function
    Private Class cKeyAndInitialVevtor
        Public key() As Byte
        Public iv() As Byte

    End Class

    ''' <summary>
    ''' Uses CommonPW so that encryption and decryption agree without callers passing a password.
    ''' </summary>
    Public Function EncryptString(Text As String) As String
        If Text = "" Then
            Return ""
        End If
        Dim password As String = CommonPW()
        Return EncryptString(Text, password)
    End Function

    Public Function DecryptString(Text As String) As String
        If Text = "" Then
            Return ""
        End If

        Dim password As String = CommonPW()
        Return DecryptString(Text, password)

    End Function

    Private Function CommonPW() As String
        Dim PW As String = "The National Association Of Racing"
        Dim tmp As Integer
        Dim Key As String = ""
        Dim pos As Integer
        Dim W As Double
        For pos = 2 To 3
            W = Math.Cos(CDbl(pos)) '関数呼び出し
            PW = W.ToString
            ' Two outer passes of four reads give an eight-character key. Each digit pair read at
            ' offsets 3, 5, 7 and 9 of the formatted cosine is taken mod 64 and added to 64, so
            ' every character falls between Chr(64) and Chr(127).
            For i As Integer = 1 To 4
                '下から取り出し
                tmp = Integer.Parse(PW.Substring(i * 2 + 1, 2))
                'キー生成
                tmp = tmp Mod 64
                Key = Key & Chr(64 + tmp).ToString
            Next
        Next
        Return Key
    End Function

End Module
