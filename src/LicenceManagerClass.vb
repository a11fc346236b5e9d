Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class LicenceManagerClass
    ''' <summary>
    ''' ライセンス管理クラス Ver 1.00
    ''' ある程度の暗号化と隠しファイルによる簡単なトライアル管理機能を提供します。
    ''' 2025/5/28
    ''' </summary>
    Private Const TrialDays As Integer = 90
    ''' <summary>
    ''' The same encrypted start time is stored in this per-user registry value and in
    ''' HiddenFilePath. The trial counts only while both copies exist and are equal.
    ''' </summary>
    Private Const RegistryKeyPath As String = "Software\AstroNote2"
    Private Const RegistryValueName As String = "FirstRun"

    Private Shared ReadOnly HiddenFilePath As String = Path.Combine(
        Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
        "AstroNote2", "system.dat")

    ' 暗号鍵 (本番では難読化・外部化を検討)
    Private Shared ReadOnly aesKey As Byte() = Encoding.UTF8.GetBytes("YOUR_16_BYTE_KEY")
    ' 固定IV (本番ではランダムにし、保存時に付加するのが望ましい)
    Private Shared ReadOnly aesIV As Byte() = Encoding.UTF8.GetBytes("YOUR_16_BYTE_IV_")

    ''' <summary>
    ''' Writes only when both copies are missing. If just one was removed, nothing is rewritten, and
    ''' IsTrialValid returns False while the copies differ.
    ''' </summary>
    Public Shared Sub InitializeTrial()
        ' Registry または 隠し領域に値がなければ保存。片方でもある場合は放置
        If Not File.Exists(HiddenFilePath) AndAlso
           String.IsNullOrEmpty(ReadRegistry()) Then

            ' Local time at first run, in a fixed format that DateTime.TryParse reads back in
            ' IsTrialValid.
            Dim encrypted As String = EncryptString(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
            WriteRegistry(encrypted)
            WriteHiddenFile(encrypted)
        End If
    End Sub

    ''' <summary>
    ''' Checks in order: an unexpired FAP serial, then an unexpired AstroNote2 serial, then the
    ''' trial. The first check that passes returns True, and an expiry equal to today still counts.
    ''' </summary>
    Public Shared Function IsValid() As Boolean
        Dim FapCheckResult As Boolean = False
        Dim serealStr As String = SerealKeyClass.LoadFAPSerealKey
        Dim typeVersion As Integer
        Dim typeExpiry As Date
        If (SerealKeyClass.ParseFAPSereal(serealStr, typeVersion, typeExpiry) = True) Then
            '' Sereal形式として妥当か
            If typeExpiry >= Date.Today Then '期限内か
                FapCheckResult = True
            End If
        End If

        If FapCheckResult = True Then
            Return True
        End If


        ''     エディション判定      ''
        '''''''''''''''''''''''''''''''

        Dim bLicenceCheckResult As Boolean = False

        serealStr = SerealKeyClass.LoadAstroNote2SerealKey
        If (SerealKeyClass.ParseSereal(1, serealStr, typeVersion, typeExpiry) = True) Then
            '' Sereal形式として妥当か
            If typeExpiry >= Date.Today Then '期限内か
                bLicenceCheckResult = True
            End If
        End If

        If bLicenceCheckResult = False Then
            bLicenceCheckResult = IsTrialValid()
        End If

        Return bLicenceCheckResult
    End Function

    ''' <summary>
    ''' Fails when either copy is missing, when the two copies differ, when the decrypted text is
    ''' not a date, or when the start lies in the future.
    ''' </summary>
    Public Shared Function IsTrialValid() As Boolean
        Dim registryDate As String = ReadRegistry()
        Dim hiddenDate As String = ReadHiddenFile()
        Dim now As DateTime = DateTime.Now

        If String.IsNullOrEmpty(registryDate) OrElse String.IsNullOrEmpty(hiddenDate) Then
            Return False
        Else
            ' 値が異なっていたら許容しない
            If registryDate <> hiddenDate Then
                Return False
            End If
        End If

        Dim decrypted As String = DecryptString(registryDate)
        Dim recordedDate As DateTime

        If Not DateTime.TryParse(decrypted, recordedDate) Then
            Return False
        End If

        If now < recordedDate Then Return False

        ' The limit is inclusive: exactly 90.0 days after the start is still valid, and one second
        ' later is not.
        Return (now - recordedDate).TotalDays <= TrialDays
    End Function

    Public Shared Function GetTrialExpiryDate() As DateTime?
        Dim registryDate As String = ReadRegistry()
        Dim hiddenDate As String = ReadHiddenFile()

        If String.IsNullOrEmpty(registryDate) OrElse String.IsNullOrEmpty(hiddenDate) Then
            Return Nothing
        End If

        If registryDate <> hiddenDate Then
            Return Nothing
        End If

        Dim decrypted As String = DecryptString(registryDate)
        Dim startDate As DateTime
        If DateTime.TryParse(decrypted, startDate) Then
            ' The expiry keeps the start's time of day, so a start at 21:00 expires at 21:00
            ' ninety days later.
            Return startDate.AddDays(TrialDays)
        End If

        Return Nothing
    End Function

    Public Shared Function GetRemainingDays() As Integer?
        Dim expiry As DateTime? = GetTrialExpiryDate()
        If expiry Is Nothing Then Return Nothing

        Dim remainingDays As Double = (expiry.Value - DateTime.Now).TotalDays
        ' Floor rounds toward the past: 2.7 days left gives 2, and 0.3 days past expiry gives -1,
        ' so a negative count means expired.
        Return CInt(Math.Floor(remainingDays))
    End Function

    Private Shared Sub WriteRegistry(encryptedDate As String)
        ' CreateSubKey opens the key under HKEY_CURRENT_USER, or creates it when it is absent.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryKeyPath)
        key.SetValue(RegistryValueName, encryptedDate)
        key.Close()
    End Sub

    Private Shared Function ReadRegistry() As String
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKeyPath)
        If key Is Nothing Then Return Nothing
        ' A missing key or value, or a non-string value, yields Nothing.
        Return TryCast(key.GetValue(RegistryValueName), String)
    End Function

    ''' <summary>
    ''' Any I/O error is swallowed. The registry copy may then exist without the file, which makes
    ''' IsTrialValid return False.
    ''' </summary>
    Private Shared Sub WriteHiddenFile(encryptedDate As String)
        Try
            Dim dir As String = Path.GetDirectoryName(HiddenFilePath)
            If Not Directory.Exists(dir) Then
                Directory.CreateDirectory(dir)
            End If

            File.WriteAllText(HiddenFilePath, encryptedDate, Encoding.UTF8)
            ' InitializeTrial writes only when the file is absent, so the read-only flag set here
            ' does not block its write.
            File.SetAttributes(HiddenFilePath, FileAttributes.ReadOnly Or FileAttributes.Hidden Or FileAttributes.System)
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function ReadHiddenFile() As String
        Try
            If Not File.Exists(HiddenFilePath) Then Return Nothing
            Return File.ReadAllText(HiddenFilePath, Encoding.UTF8)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A fixed key and IV make encryption deterministic: the same text always gives the same Base64
    ''' string. This lets the two stored copies be compared as strings without decrypting them.
    ''' </summary>
    Private Shared Function EncryptString(plainText As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = aesKey
            aes.IV = aesIV
            Dim encryptor As ICryptoTransform = aes.CreateEncryptor()
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(plainText)

            Dim encrypted As Byte() = encryptor.TransformFinalBlock(bytes, 0, bytes.Length)
            Return Convert.ToBase64String(encrypted)
        End Using
    End Function

    ''' <summary>
    ''' Bad Base64, or a ciphertext that does not decrypt with this key, throws instead of returning
    ''' Nothing.
    ''' </summary>
    Private Shared Function DecryptString(cipherText As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = aesKey
            aes.IV = aesIV
            Dim decryptor As ICryptoTransform = aes.CreateDecryptor()
            Dim bytes As Byte() = Convert.FromBase64String(cipherText)

            Dim decrypted As Byte() = decryptor.TransformFinalBlock(bytes, 0, bytes.Length)
            Return Encoding.UTF8.GetString(decrypted)
        End Using
    End Function
End Class
