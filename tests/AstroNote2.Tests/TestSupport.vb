Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストの共通処理: テンプレートからのデータベース作成と、メッセージボックスへの自動応答
''' </summary>
Friend Module TestSupport

    ''' <summary>
    ''' テンプレート（My.Resources.AstroNote2）から一時フォルダにデータベースを作り、そのパスを返す
    ''' </summary>
    Function NewDatabase() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "an2test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim dbPath = Path.Combine(folder, "AstroNote2.mdb")
        File.WriteAllBytes(dbPath, AstroNote2.My.Resources.AstroNote2)
        Return dbPath
    End Function

    ''' <summary>
    ''' 画面の処理を進める
    ''' </summary>
    Sub Pump()
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' データベースを設定して主画面を開く（更新確認の通信はこのマシンの閉じたポートに向ける）
    ''' </summary>
    Function OpenMainForm(dbPath As String) As AstroNote2.MainForm
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        AstroNote2.TranslationManager.CurrentLanguage = "ja"
        AstroNote2.My.MySettings.Default.DBFileFullPath = dbPath
        Dim form As New AstroNote2.MainForm()
        form.Show()
        Pump()
        Return form
    End Function

    Function GetField(form As Object, name As String) As Object
        Return form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>
    ''' プログラムのイベント処理（Private）を、イベントが呼ぶのと同じ形で呼ぶ
    ''' </summary>
    Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

End Module

''' <summary>
''' 開いている間、現れたメッセージボックスに answer で答え、その本文を Messages に残す
''' </summary>
Friend Class MessageBoxAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly timer As New Timer With {.Interval = 50}

    Public Sub New(answer As DialogResult)
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                           Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.DialogResult = answer
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

Friend Module DatabaseFile
    ''' <summary>
    ''' データベースファイル（SQLite）を直接読んで結果を確かめる
    ''' </summary>
    Function Scalar(dbPath As String, sql As String) As Object
        Using conn As New Mono.Data.Sqlite.SqliteConnection($"Data Source={dbPath}")
            conn.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Module
