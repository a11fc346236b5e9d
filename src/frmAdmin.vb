' Publishes a release from an admin form and also makes and reads serial keys. The upload click
' writes the Japanese and English history texts into the installer folder, zips the built
' executable into Downloads, and sends the installer under its plain and versioned names, then the
' history texts, over FTP with SSL. It ends by copying the same files to a local folder. The first
' failed transfer stops the remaining steps. FTP settings come from the registry on load and go
' back on closing, and the serial buttons turn the ID and end-date fields into a key for the
' chosen category and back.
Imports System.IO
Public Class frmAdmin
    Dim ZipFileName As String = ""
    Dim AllZipFileName As String = ""
    Dim JraZipFileName As String = ""
    Dim NarZipFileName As String = ""

    ''' <summary>
    ''' Picks the "Debug" or "Release" folder in every path built below; left False, all of them
    ''' point at Release.
    ''' </summary>
    Dim DebugBuild As Boolean = False

    Private Sub frmAdmin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The password goes through SetValueCrypt so that GetValueCrypt in the Load handler can
        ' read it back.
        MyRegistry.SetValue("admin", "host", txtHost.Text, "")
        MyRegistry.SetValue("admin", "user", txtUser.Text, "")
        MyRegistry.SetValueCrypt("admin", "password", txtPassword.Text, "")
        MyRegistry.SetValue("admin", "dir", txtDir.Text, "")
        MyRegistry.SetValue("admin", "localdir", txtLocalCopy.Text, "")
    End Sub

    Private Sub frmAdmin_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The box shows the versioned installer only once that file exists; before the first
        ' upload it stays blank.
        If File.Exists(NewSetupFileName()) = False Then
            txtSetupFile.Text = ""
        Else
            txtSetupFile.Text = NewSetupFileName()
        End If
        txtHistory.Text = HistoryFileName()

        txtHost.Text = MyRegistry.GetValue("admin", "host", "ftp.lolipop.jp", "")
        txtUser.Text = MyRegistry.GetValue("admin", "user", "ftpuser.example", "")
        txtPassword.Text = MyRegistry.GetValueCrypt("admin", "password", "")
        txtDir.Text = MyRegistry.GetValue("admin", "dir", "public_html/AstroNote2", "")
        txtDir2.Text = MyRegistry.GetValue("admin", "dir", "public_html/AstroNote2", "")
        txtLocalCopy.Text = MyRegistry.GetValue("admin", "localdir", "D:\Documents\example-site\public_html\AstroNote2", "")

        With cboCategory
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Clear()
            .Items.Add("FlatAidePro")
            .Items.Add("AstroNote2")
            ' Item order matters: the serial handlers take SelectedIndex as the eCategory and
            ' treat index 0 as FlatAidePro.
            .SelectedItem = "AstroNote2"
        End With

    End Sub

    ''' <summary>
    ''' Goes two levels up from the startup folder, then into Debug or Release: from "X\bin\Release"
    ''' GetFullPath folds "X\bin\Release\..\.." to "X", giving "X\Release\history.txt".
    ''' </summary>
    Private Function HistoryFileName() As String
        Return Path.Combine(
               Path.Combine(
               Path.GetFullPath(Path.Combine(Application.StartupPath, "..\..")),
               If(DebugBuild, "Debug", "Release")),
               "history.txt"
           )
    End Function

    ''' <summary>
    ''' ExecutablePath ends in the exe name, so three ".." steps from "P\X\bin\Release\app.exe"
    ''' reach "P\X". One more reaches "P", giving
    ''' "P\AstroNote2-Installer\Release\AstroNote2-installer.msi".
    ''' </summary>
    Private Function SetupFileName() As String
        Return Path.Combine(
                Path.GetFullPath(Path.Combine(
                    Path.GetFullPath(Path.Combine(Application.ExecutablePath, "..\..\..")),
                    "..",
                    "AstroNote2-Installer",
                    If(DebugBuild, "Debug", "Release")
                )),
                "AstroNote2-installer.msi"
            )
    End Function

    Private Function NewSetupFileName() As String
        ' Every ".msi" in the path gets "_" and the version put before it: with version "2.1.00",
        ' "...\Release\AstroNote2-installer.msi" becomes "...\Release\AstroNote2-installer_2.1.00.msi".
        Return SetupFileName.Replace(".msi", "_" & MySystem.VersionStr & ".msi")
    End Function

    ''' <summary>
    ''' Moving the caret to the end and replacing an empty selection appends the text. The line
    ''' stays open so a later "OK." lands beside the step name.
    ''' </summary>
    Public Sub LogWrite(text As String)
        txtLog.SelectionStart = txtLog.Text.Length
        txtLog.SelectionLength = 0
        txtLog.SelectedText = text
    End Sub

    Public Sub LogWriteLine(text As String)
        txtLog.SelectionStart = txtLog.Text.Length
        txtLog.SelectionLength = 0
        txtLog.SelectedText = text & vbCrLf
    End Sub

    ''' <summary>
    ''' Zips only the executable. The temp folder is emptied first so no leftovers get in, and an
    ''' old zip is deleted because CreateFromDirectory throws when the target exists. Errors are
    ''' logged and not rethrown, so the upload carries on.
    ''' </summary>
    Private Sub MakeAstroNoteZip()
        Dim sourceFile As String = $"C:\Users\developer\source\repos\AstroNote2\AstroNote2\bin\{If(DebugBuild, "Debug", "Release")}\AstroNote2.exe"
        Dim tempDir As String = Path.Combine(Path.GetTempPath(), "AstroNote2Temp")
        Dim zipPath As String = Path.Combine(MySystem.DownloadsPath, "AstroNote2-update.zip")
        Try
            If Directory.Exists(tempDir) Then Directory.Delete(tempDir, True)
            Directory.CreateDirectory(tempDir)
            File.Copy(sourceFile, Path.Combine(tempDir, "AstroNote2.exe"), True)
            If File.Exists(zipPath) Then File.Delete(zipPath)
            System.IO.Compression.ZipFile.CreateFromDirectory(tempDir, zipPath)

            txtLog.AppendText("ZIP作成完了: " & zipPath & vbCrLf)
        Catch ex As Exception
            txtLog.AppendText("エラー: " & ex.Message & vbCrLf)
        End Try
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        Cursor = Cursors.WaitCursor

        'まず最初に各言語ファイルを書き込む
        Dim basePath As String = Path.GetDirectoryName(SetupFileName())
        Dim historyPathJa As String = Path.Combine(basePath, "history.txt")
        Dim historyPathEn As String = Path.Combine(basePath, "history_en.txt")

        ' A failed write does not stop the run; the later uploads and copies use whatever is at
        ' these paths.
        Try
            File.WriteAllText(historyPathJa, My.Resources.history, System.Text.Encoding.UTF8)
            File.WriteAllText(historyPathEn, My.Resources.history_en, System.Text.Encoding.UTF8)
        Catch ex As Exception
        End Try

        MakeAstroNoteZip()

        Dim host As String = "ftp.lolipop.jp"
        Dim user = txtUser.Text
        Dim password = txtPassword.Text
        Dim ftpDir As String = "ftp://" & host & "/public_html/AstroNote2/"


        LogWrite($"{Path.GetFileName(SetupFileName())}アップロード...")
        ' UploadFile has already shown its message box on failure, so this only restores the
        ' cursor and skips every later upload and the local copy.
        If Not UploadFile(ftpDir & Path.GetFileName(SetupFileName), SetupFileName, user, password, True) Then Cursor = Cursors.Default : Exit Sub
        LogWriteLine("OK.")


        ' The versioned copy is made only when missing. An existing versioned file is not
        ' overwritten and keeps its earlier content.
        If File.Exists(NewSetupFileName) = False Then
            LogWrite($"{Path.GetFileName(NewSetupFileName)}に複製中...")
            File.Copy(SetupFileName, NewSetupFileName)
            LogWriteLine("OK.")
        End If
        LogWrite($"{Path.GetFileName(NewSetupFileName)}アップロード...")
        If Not UploadFile(ftpDir & Path.GetFileName(NewSetupFileName), NewSetupFileName, user, password, True) Then Cursor = Cursors.Default : Exit Sub
        LogWriteLine("OK.")


        ' With chkNoPublic checked, both history uploads and their local copies are skipped, so
        ' the installers go out without changing the published history.
        If chkNoPublic.Checked = False Then
            LogWrite("history.txtアップロード...")
            ' History texts go in text mode (useBinary False), the installers in binary mode.
            If Not UploadFile(ftpDir & "history.txt", historyPathJa, user, password, False) Then Cursor = Cursors.Default : Exit Sub
            LogWriteLine("OK.")

            LogWrite("history_en.txtアップロード...")
            If Not UploadFile(ftpDir & "history_en.txt", historyPathEn, user, password, False) Then Cursor = Cursors.Default : Exit Sub
            LogWriteLine("OK.")
        End If

        Cursor = Cursors.Default

        ' Copies run only when the local folder already exists, and they overwrite files of the
        ' same name.
        If Directory.Exists(txtLocalCopy.Text.Trim) Then
            Dim dir As String = txtLocalCopy.Text.Trim
            File.Copy(SetupFileName, Path.Combine(dir, Path.GetFileName(SetupFileName)), True)
            File.Copy(NewSetupFileName, Path.Combine(dir, Path.GetFileName(NewSetupFileName)), True)
            If chkNoPublic.Checked = False Then
                File.Copy(historyPathJa, Path.Combine(dir, "history.txt"), True)
                File.Copy(historyPathEn, Path.Combine(dir, "history_en.txt"), True)
            End If
        End If

        LogWriteLine("******アップロード完了******")
        LogWriteLine("")
    End Sub

    ''' <summary>
    ''' False after a failed read or transfer, which the caller takes as the end of the upload.
    ''' </summary>
    Private Function UploadFile(ftpUrl As String, localFilePath As String,
                       username As String, password As String, useBinary As Boolean) As Boolean

        Dim request As Net.FtpWebRequest = Net.WebRequest.Create(ftpUrl)
        request.Method = Net.WebRequestMethods.Ftp.UploadFile
        request.Credentials = New Net.NetworkCredential(username, password)
        request.UseBinary = useBinary
        request.EnableSsl = True

        ' The read, the send and the reply all sit inside the Try, so a missing local file, a
        ' rejected login or an FTP error raised by GetResponse all end in the message box and
        ' False.
        Try
            ' ファイルを読み込んで送信
            Dim fileBytes As Byte() = IO.File.ReadAllBytes(localFilePath)
            request.ContentLength = fileBytes.Length

            ' 書き込み
            Using requestStream As IO.Stream = request.GetRequestStream
                requestStream.Write(fileBytes, 0, fileBytes.Length)
            End Using

            ' 応答を受け取る
            Using response As Net.FtpWebResponse = request.GetResponse
            End Using

        Catch ex As Exception
            MsgBox("FTP転送失敗")
            Return False
        End Try
        Return True
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub btnGenarateSereal_Click(sender As Object, e As EventArgs) Handles btnGenarateSereal.Click
        Dim category As eCategory = cboCategory.SelectedIndex

        ' Nothing happens unless the ID is numeric and year/month/day join into a parsable date;
        ' the serial box then keeps its old text.
        If IsNumeric(txtID.Text) And IsDate(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text) Then
            ' AstroNote2 keys pass the category to GenerateSereal; any other choice uses the
            ' FlatAidePro generator.
            If category = eCategory.AstroNote2 Then
                txtSereal.Text = SerealKeyClass.GenerateSereal(category, CInt(txtID.Text), CDate(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text))
            Else
                txtSereal.Text = SerealKeyClass.GenerateFAPSereal(CInt(txtID.Text), CDate(txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text))

            End If
        End If
    End Sub


    Private Sub btnCheckSereal_Click(sender As Object, e As EventArgs) Handles btnCheckSereal.Click
        Dim fParsed As Boolean
        Dim nID As Integer
        Dim dEndDate As DateTime
        Dim category As eCategory = cboCategory.SelectedIndex

        ' Index 0 uses the FlatAidePro parser, the same split the generate button makes.
        If cboCategory.SelectedIndex = 0 Then
            fParsed = SerealKeyClass.ParseFAPSereal(txtSereal.Text, nID, dEndDate)
        Else
            fParsed = SerealKeyClass.ParseSereal(category, txtSereal.Text, nID, dEndDate)

        End If

        ' A failed parse clears all four fields. A good one fills the ID and the zero-padded end
        ' date, so pressing generate again rebuilds the key from them.
        If fParsed = False Then
            txtID.Text = ""
            txtYear.Text = ""
            txtMonth.Text = ""
            txtDay.Text = ""
        Else
            txtID.Text = nID.ToString
            txtYear.Text = String.Format("{0:yyyy}", dEndDate)
            txtMonth.Text = String.Format("{0:MM}", dEndDate)
            txtDay.Text = String.Format("{0:dd}", dEndDate)
        End If

    End Sub

End Class
