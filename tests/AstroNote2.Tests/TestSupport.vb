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
        ' Every call gets its own GUID-named temp folder and a fresh copy of the template bytes,
        ' so tests never share a database file.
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
        ' Five DoEvents passes handle messages posted by Show or PerformClick, and the messages
        ' those post in turn. It is a fixed count, not a wait until the queue is idle.
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' データベースを設定して主画面を開く（更新確認の通信はこのマシンの閉じたポートに向ける）
    ''' </summary>
    Function OpenMainForm(dbPath As String) As AstroNote2.MainForm
        ' Pointing the default proxy at a closed local port makes the update check's web requests
        ' fail quickly instead of leaving the machine.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        ' The language and database path must be set before the form is built and shown, so that
        ' its load reads this file and the Japanese message texts asserted in the tests.
        AstroNote2.TranslationManager.CurrentLanguage = "ja"
        AstroNote2.My.MySettings.Default.DBFileFullPath = dbPath
        Dim form As New AstroNote2.MainForm()
        form.Show()
        Pump()
        Return form
    End Function

    ''' <summary>
    ''' 再起動（Application.Exit）で終わる操作を、その終了が他のテストの画面処理に残らないよう別スレッドで行う
    ''' </summary>
    Sub OnOwnThread(body As Action)
        Dim failure As Exception = Nothing
        ' The worker thread stores any exception in failure. Join waits for the worker, and the
        ' exception is then thrown again on the test thread so the test fails.
        Dim worker As New Threading.Thread(Sub()
                                               Try
                                                   body()
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                           End Sub)
        ' WinForms forms and the clipboard need a single-threaded apartment thread.
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' コントロールのイベントを起こす（例: Raise(label, "OnClick")）
    ''' </summary>
    Sub Raise(ctrl As Control, onMethod As String, Optional args As EventArgs = Nothing)
        ' Looks up the non-public instance method on the control's runtime type and passes
        ' EventArgs.Empty when args is omitted. A wrong name makes GetMethod return Nothing, so
        ' Invoke throws.
        ctrl.GetType().GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' プログラムのイベント処理（Private）を、イベントが呼ぶのと同じ形で呼ぶ
    ''' </summary>
    Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        ' Public and non-public instance methods are both found. Args are passed in order, and the
        ' method's return value comes back, or Nothing for a Sub.
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

End Module

''' <summary>
''' 開いている間、formTypeName のモーダルなフォームが現れるたびに handle を呼ぶ
''' </summary>
Friend Class ModalHandler
    Implements IDisposable

    ''' <summary>
    ''' A WinForms Timer ticks on the UI thread, even while a modal dialog runs its own loop, so the
    ''' handler can reach and close the dialog. It checks every 50 ms.
    ''' </summary>
    Private ReadOnly timer As New Timer With {.Interval = 50}

    Public Sub New(formTypeName As String, handle As Action(Of Form))
        AddHandler timer.Tick, Sub()
                                   ' ToList takes a snapshot because handle may close forms and
                                   ' change OpenForms. A form that stays visible and modal is
                                   ' handled again on later ticks.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = formTypeName AndAlso f.Visible AndAlso f.Modal Then handle(f)
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing stops any further ticks, and forms that are already open stay open.
        timer.Dispose()
    End Sub
End Class

''' <summary>
''' 開いている間、現れたメッセージボックスに answer で答え、その本文を Messages に残す
''' </summary>
Friend Class MessageBoxAnswerer
    Inherits ModalHandler

    ''' <summary>
    ''' Message texts are added in the order the boxes appeared.
    ''' </summary>
    Public ReadOnly Messages As List(Of String)

    Public Sub New(answer As DialogResult)
        ' The list is created here and passed in because the lambda given to MyBase.New cannot use
        ' Me, so it captures the same list that Messages exposes.
        Me.New(answer, New List(Of String))
    End Sub

    Private Sub New(answer As DialogResult, messages As List(Of String))
        MyBase.New("MessageBoxForm", Sub(f)
                                         ' Reads the private msgbox_text field of the program's
                                         ' message box form. Setting DialogResult then closes that
                                         ' modal form with the given answer.
                                         messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                         f.DialogResult = answer
                                     End Sub)
        Me.Messages = messages
    End Sub
End Class

Friend Module DatabaseFile
    ''' <summary>
    ''' データベースファイル（SQLite）を直接読んで結果を確かめる
    ''' </summary>
    Function Scalar(dbPath As String, sql As String) As Object
        ' The file is opened directly as SQLite. ExecuteScalar returns the first column of the
        ' first row, or Nothing when there are no rows.
        Using conn As New Mono.Data.Sqlite.SqliteConnection($"Data Source={dbPath}")
            conn.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
End Module

Friend Module DatabaseSetup
    ''' <summary>
    ''' データベースファイル（SQLite）に直接書いて、テストの前提のページを作る
    ''' </summary>
    Sub Execute(dbPath As String, sql As String)
        ' Each call opens and closes its own connection, so the write is finished before the
        ' program opens the file.
        Using conn As New Mono.Data.Sqlite.SqliteConnection($"Data Source={dbPath}")
            conn.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' テンプレートのページ(ID 1, 2024-01-01)に加えて ID 2(2024-03-01) と ID 3(2024-02-01) を持つデータベース
    ''' </summary>
    Function DatabaseWithThreePages() As String
        ' Capture dates order the pages as 1, 3, 2 from oldest to newest. The titles carry the
        ' search words M31 and M42, ID 2 alone has a telescope, and favorites 4 and 1 drive the
        ' star and SQL tests.
        Dim dbPath = NewDatabase()
        Execute(dbPath, "UPDATE ImageData SET Title = 'Oldest' WHERE ID = 1")
        Execute(dbPath, "INSERT INTO ImageData (ID, CaptureDate, Title, Telescope, Favorite) VALUES (2, '2024-03-01 00:00:00', 'Newest M31', 'FSQ106', 4)")
        Execute(dbPath, "INSERT INTO ImageData (ID, CaptureDate, Title, Favorite) VALUES (3, '2024-02-01 00:00:00', 'Middle M42', 1)")
        Return dbPath
    End Function
End Module
