Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices


''' <summary>
''' Checks an update site for a history file, keeps the versions it lists and can download and
''' launch the newest installer. IsExistLatestVersion saves the file to the temp folder and
''' AnalizeHistoryFile splits it into paragraphs that fill versionList. The properties and installer
''' methods only read that list, so IsExistLatestVersion must run first for them to find any entry.
''' </summary>
Public Class clsCheckVersion
    Const AstroNote2_UPDATEURL As String = "http://www.update-site.example/AstroNote2"
    Private versionList As New List(Of cVersion)

    Private Function GetHttpResponce(url As String) As String
        Try
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

            ' The body is decoded as Shift_JIS; any failure, including a network error, returns an
            ' empty string.
            Dim res As System.Net.WebResponse = System.Net.WebRequest.Create(url).GetResponse()
            Dim resStream As System.IO.Stream = res.GetResponseStream()
            Dim sr As New System.IO.StreamReader(resStream, enc)
            Dim html As String = sr.ReadToEnd()

            'それぞれを解放
            sr.Close()
            resStream.Close()
            Return html
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function IsExistLatestVersion() As Boolean
        Dim fileContents As String = ""

        ' Without an available network interface the method returns False before any request is
        ' made.
        If NetworkInterface.GetIsNetworkAvailable = False Then Return False

        Dim historyfile As String = TranslationHelper.IfEn("history_en.txt", "history.txt")
        Try
            Dim URL As String = $"{AstroNote2_UPDATEURL}/{historyfile}"

            Dim d As New WebClient()
            Try
                ' A failed download returns False at once; a failure while reading the saved copy
                ' is swallowed below and leaves the contents empty.
                d.DownloadFile(URL, System.IO.Path.GetTempPath & "\" & historyfile)
            Catch ex As Exception
                Return False
            End Try

            Using sr As New System.IO.StreamReader(System.IO.Path.GetTempPath & "\" & historyfile, System.Text.Encoding.GetEncoding("utf-8"))
                fileContents = sr.ReadToEnd()
            End Using
        Catch ex As Exception

        End Try
        If fileContents <> "" Then
            AnalizeHistoryFile(fileContents)
        End If
        ' Only the last parsed entry decides the result, so the order of the history file matters.
        If versionList.Count() > 0 AndAlso versionList(versionList.Count() - 1).VersionCompare > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public ReadOnly Property UpdateDescription() As String
        Get
            Dim result As String = ""
            For Each ver In versionList
                If ver.VersionCompare > 0 Then
                    ' Each qualifying entry is put in front of the text built so far, so entries
                    ' later in the list appear first.
                    result = "" _
                        & TranslationHelper.IfEn(ver.uploadDate.ToString("'Published on' MMM d, yyyy 'ver '"), ver.uploadDate.ToString("yyyy年M月d日公開 ver ")) & ver.VersionStr & vbCrLf _
                        & "------------------------------------" & vbCrLf _
                        & ver.description & vbCrLf _
                        & vbCrLf _
                        & result
                End If
            Next
            Return result
        End Get
    End Property

    Public ReadOnly Property LatestVersion() As cVersion
        Get
            Dim result As cVersion = Nothing
            For Each ver In versionList
                ' The result is the last list entry with a positive VersionCompare.
                If ver.VersionCompare > 0 Then result = ver
            Next
            Return result
        End Get
    End Property

    Private Sub AnalizeHistoryFile(historyfile As String)
        ' The five-dash separator is replaced by the ESC character so a one-character Split can
        ' cut the text into paragraphs; paragraphs whose cVersion has an empty VersionStr are
        ' dropped.
        Dim Paragraph() As String = historyfile.Replace("-----", Chr(27)).Split(Chr(27))

        For Each str As String In Paragraph
            str = str.Replace(vbCr, "")
            Dim ver As New cVersion(str)
            If ver.VersionStr <> "" Then
                versionList.Add(ver)
            End If
        Next
    End Sub

    Public Function MsiExists() As Boolean
        Dim latest As cVersion = LatestVersion
        If latest Is Nothing Then Return False

        Return UrlExists(latest.msiUrl)
    End Function

    Public Function DownloadAndRunMsiIfExists() As Boolean
        Dim latest As cVersion = LatestVersion
        If latest Is Nothing Then Return False

        Dim msiUrl As String = latest.msiUrl
        If Not UrlExists(msiUrl) Then Return False

        Dim saveDir As String = MySystem.DownloadsPath
        Dim savePath As String = Path.Combine(saveDir, latest.setupFileName)

        Try
            ' === ダウンロード ===
            Dim client As New WebClient()
            ' The installer is saved in the downloads folder under the entry's setupFileName and
            ' launched through the shell with the runas verb, which asks for elevation; True means
            ' only that the launch started.
            client.DownloadFile(msiUrl, savePath)

            ' === インストーラ起動 ===
            Dim psi As New ProcessStartInfo() With {
            .FileName = "msiexec.exe",
            .Arguments = $"/i ""{savePath}""",
            .Verb = "runas", ' ← 管理者権限で実行
            .UseShellExecute = True
        }
            Process.Start(psi)

            Return True
        Catch ex As Exception
            MsgBox(TranslationHelper.IfEn("Failed to download or execute the MSI.", "MSI のダウンロードまたは実行に失敗しました。") & vbCrLf & ex.Message)
            Return False
        End Try
    End Function

    Private Function UrlExists(url As String) As Boolean
        Try
            Dim request As HttpWebRequest = WebRequest.Create(url)
            ' A HEAD request checks for the file without downloading it; only status 200 counts,
            ' and error statuses raise exceptions that map to False.
            request.Method = "HEAD"
            Using response As HttpWebResponse = request.GetResponse()
                Return (response.StatusCode = HttpStatusCode.OK)
            End Using
        Catch
            Return False
        End Try
    End Function

End Class
