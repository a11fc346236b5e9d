Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' 改版履歴と起動時の更新確認
''' </summary>
Public Class HelpAndUpdateTests

    <Theory>
    <InlineData("ja", "2025/05/28 ver 2.1.00", "・撮影システムB")>
    <InlineData("en", "2025/05/28 ver 2.1.00", "- Added the input fields")>
    Public Sub HistoryWindow_ShowsTheHistoryOfTheLanguage(language As String, firstLine As String, text As String)
        ' CurrentLanguage is read when the form loads, so it is set before the form is built and
        ' reset to ja at the end for later tests.
        AstroNote2.TranslationManager.CurrentLanguage = language
        Using form As New AstroNote2.frmHistory()
            form.Show()
            ' The text must begin with the newest entry line of that language and contain a line
            ' from that entry. It must also be read-only.
            Assert.StartsWith(firstLine, form.RichTextBox1.Text)
            Assert.Contains(text, form.RichTextBox1.Text)
            Assert.True(form.RichTextBox1.ReadOnly)
        End Using
        AstroNote2.TranslationManager.CurrentLanguage = "ja"
    End Sub

    ''' <summary>
    ''' このマシンのループバックで stubs/update-site を配るプロキシとして、要求されたパスのファイルを返す
    ''' </summary>
    Private Shared Sub ServeUpdateSite(listener As TcpListener, siteFolder As String)
        ' Connections are handled one at a time until listener.Stop makes AcceptTcpClient throw a
        ' SocketException, which ends the loop.
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As SocketException
                Return
            End Try
            Using client
                Dim stream = client.GetStream()
                Dim reader As New StreamReader(stream)
                ' The request line splits into method, target and protocol. The header lines that
                ' follow are skipped up to the blank line.
                Dim requestLine = reader.ReadLine().Split(" "c)
                While reader.ReadLine() <> ""
                End While
                Dim filePath = Path.Combine(siteFolder, New Uri(requestLine(1)).AbsolutePath.TrimStart("/"c))
                Dim body = If(File.Exists(filePath), File.ReadAllBytes(filePath), New Byte() {})
                ' A missing file gets 404 with an empty body. Content-Length and Connection: close
                ' tell the client exactly where the response ends.
                Dim header = If(File.Exists(filePath), "HTTP/1.1 200 OK", "HTTP/1.1 404 Not Found") &
                    $"{vbCrLf}Content-Length: {body.Length}{vbCrLf}Connection: close{vbCrLf}{vbCrLf}"
                Dim headerBytes = Text.Encoding.ASCII.GetBytes(header)
                stream.Write(headerBytes, 0, headerBytes.Length)
                ' Only GET receives the body, so a HEAD request gets the headers alone.
                If requestLine(0) = "GET" Then stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

    <Fact>
    Public Sub UpdateCheck_ShowsTheNewerVersionThatTheSiteLists()
        Dim siteFolder = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "update-site"))
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint for the
        ' proxy address.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' The server runs on a background thread so it cannot keep the test process alive.
        Dim server As New Thread(Sub() ServeUpdateSite(listener, siteFolder)) With {.IsBackground = True}
        server.Start()
        Try
            ' Requests that use the default proxy now reach the local server, whatever host they
            ' name.
            WebRequest.DefaultWebProxy = New WebProxy($"http://127.0.0.1:{CType(listener.LocalEndpoint, IPEndPoint).Port}")
            AstroNote2.TranslationManager.CurrentLanguage = "ja"
            Dim check As New AstroNote2.clsCheckVersion()
            Assert.True(check.IsExistLatestVersion())
            Using dlg As New AstroNote2.dlgUpdateInfo()
                dlg.Init(check)
                Assert.Equal($"AstroNote2の新しいバージョン(ver 2.2.00)が公開されました。{vbCrLf}ダウンロードしてインストールしますか？", dlg.Label1.Text)
                Assert.Contains("更新確認の動作確認用の版です。", dlg.TextBox1.Text)
            End Using
            ' はい: インストーラをダウンロードフォルダに落とし、msiexec の無いここでは起動に失敗したと告げる
            Dim installer = Path.Combine(AstroNote2.MySystem.DownloadsPath, "AstroNote2-installer_2.2.00.msi")
            File.Delete(installer)
            Using answers As New MessageBoxAnswerer(DialogResult.OK)
                ' The installer downloads, but starting it fails here. The method therefore
                ' returns False with one failure message, and the saved file must match the stub
                ' byte for byte.
                Assert.False(check.DownloadAndRunMsiIfExists())
                Assert.StartsWith("MSI のダウンロードまたは実行に失敗しました。", Assert.Single(answers.Messages))
            End Using
            Assert.Equal(File.ReadAllBytes(Path.Combine(siteFolder, "AstroNote2", "AstroNote2-installer_2.2.00.msi")), File.ReadAllBytes(installer))
        Finally
            listener.Stop()
            ' Nothing is expected to listen on loopback port 9, so the check below finds no newer
            ' version.
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        End Try
        ' 配られていなければ新しい版は無い
        Assert.False(New AstroNote2.clsCheckVersion().IsExistLatestVersion())
    End Sub

End Class
