' Converts DAO fields, DBNull or plain objects into trimmed strings, integers or dates,
' substituting a default when the value is missing, and keeps a plain-text debug log.
' InitializeLog overwrites the log file with a header line. WriteLog appends timestamped lines to
' it and echoes them to the console. WriteErrorLog breaks an exception into several tagged
' WriteLog calls. Logging failures are caught and shown in a message box rather than propagated.
Imports System.Windows.Forms
Imports System.Environment
Imports System.IO
Imports DAO
Imports Newtonsoft.Json

Module Utility

    ''' <summary>
    ''' The log is kept on the current user's desktop, and every logging routine in this module
    ''' shares this single path.
    ''' </summary>
    Private ReadOnly LogFilePath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "AstroNote2_Debug.log")
    Public Function SafeStr(ByVal obj As Object) As String
        If obj Is Nothing Then Return ""

        ' A DAO.Field is unwrapped to its Value first, so a null or DBNull column yields ""
        ' exactly like a bare null argument.
        If TypeOf obj Is DAO.Field Then
            Dim v = CType(obj, DAO.Field).Value
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            Return CStr(v).Trim()
        End If

        If IsDBNull(obj) Then Return ""

        ' Any other value goes through CStr, which throws if the object has no string conversion.
        Return CStr(obj).Trim
    End Function

    Public Function SafeInt(obj As Object) As Integer
        If obj Is Nothing Then Return 0
        If TypeOf obj Is DAO.Field Then
            Dim v = CType(obj, DAO.Field).Value
            If v Is Nothing OrElse IsDBNull(v) Then Return 0
            ' CInt rounds fractional values to the nearest even integer, so 2.5 becomes 2 and 3.5
            ' becomes 4.
            Return CInt(v)
        End If
        If IsDBNull(obj) Then Return 0
        Return CInt(obj)
    End Function

    Public Function SafeDate(obj As Object) As Date
        ' Missing values fall back to today's date, so callers cannot tell an empty column from a
        ' stored date equal to today.
        If obj Is Nothing Then Return Date.Today
        If TypeOf obj Is DAO.Field Then
            Dim v = CType(obj, DAO.Field).Value
            If v Is Nothing OrElse IsDBNull(v) Then Return Date.Today
            Return CDate(v)
        End If
        If IsDBNull(obj) Then Return Date.Today
        Return CDate(obj)
    End Function

    ''' <summary>
    ''' デバッグ用ログファイルに書き込み
    ''' </summary>
    ''' <param name="message">ログメッセージ</param>
    ''' <param name="category">カテゴリ（オプション）</param>
    Public Sub WriteLog(message As String, Optional category As String = "")
        Try
            Dim timestamp = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff")
            Dim logEntry As String

            If String.IsNullOrEmpty(category) Then
                logEntry = $"{timestamp} - {message}{Environment.NewLine}"
            Else
                logEntry = $"{timestamp} [{category}] - {message}{Environment.NewLine}"
            End If

            ' ファイルに追記
            System.IO.File.AppendAllText(LogFilePath, logEntry)

            ' デバッグ出力にも表示
            Try
                Console.WriteLine($"{timestamp} - {message}")
            Catch
                ' Console書き込みでエラーが発生しても無視
            End Try

        Catch ex As Exception
            ' ログ書き込みでエラーが発生した場合は無視
            Try
                ' The failure is reported in a message box, and any error from the box itself is
                ' swallowed so WriteLog never throws.
                MessageBox.Show($"ログ出力エラー: {ex.Message}", "Log Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' エラー詳細をログに記録し、スタックトレースを含む情報を出力
    ''' </summary>
    ''' <param name="ex">発生した例外</param>
    ''' <param name="context">エラーが発生したコンテキスト</param>
    Public Sub WriteErrorLog(ex As Exception, context As String)
        ' Each part is written by its own WriteLog call, so every line gets its own timestamp and
        ' [ERROR] tag.
        WriteLog($"*** エラー発生 in {context} ***", "ERROR")
        WriteLog($"エラータイプ: {ex.GetType().Name}", "ERROR")
        WriteLog($"エラーメッセージ: {ex.Message}", "ERROR")
        WriteLog($"スタックトレース: {ex.StackTrace}", "ERROR")
        WriteLog("*** エラー情報終了 ***", "ERROR")
    End Sub

    ''' <summary>
    ''' ログファイル初期化（アプリケーション開始時に呼び出し）
    ''' </summary>
    Public Sub InitializeLog()
        Try
            Dim header As String = $"=== AstroNote2 Debug Log Started at {DateTime.Now:yyyy-MM-dd HH:mm:ss} ==={Environment.NewLine}"
            ' WriteAllText replaces any existing file, so calling this after logging has started
            ' discards earlier entries.
            System.IO.File.WriteAllText(LogFilePath, header)
        Catch ex As Exception
            MessageBox.Show($"ログ初期化エラー: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    '''  ログファイルのパスを取得
    ''' </summary>
    Public Function GetLogFilePath() As String
        Return LogFilePath
    End Function

End Module
