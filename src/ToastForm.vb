Public Class ToastForm

    ''' <summary>
    ''' Centres the form first, e.g. (810, 495) in a 1920x1040 area. MyBase.OnLoad then raises Load,
    ''' and ToastForm_Load moves it to the bottom-right corner.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' フォームのサイズがデフォルトの大きさであるうちに位置を調整しておこう
        Dim rect As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(
            rect.Left + (rect.Width - Me.Width) \ 2,
            rect.Top + (rect.Height - Me.Height) \ 2
        )

        MyBase.OnLoad(e)
    End Sub

    Public Sub New(message As String)
        ' この呼び出しは、デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lblMessage.Text = message                   ' メッセージの設定
        ' hideTimer already exists here because field initializers run before this body.
        hideTimer.Interval = 2000
    End Sub

    Private Sub ToastForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Windows10のトースト通知の位置に合わせる
        Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(wa.Right - Me.Width - 10, wa.Bottom - Me.Height - 10)

        hideTimer.Start()       ' タイマー開始
    End Sub
    Private WithEvents hideTimer As New Timer()

    ''' <summary>
    ''' Stop before Close so the form closes only once. The two seconds count from Load, not from
    ''' construction.
    ''' </summary>
    Private Sub hideTimer_Tick(sender As Object, e As EventArgs) Handles hideTimer.Tick
        hideTimer.Stop()        ' タイマー停止
        Me.Close()              ' フォームを閉じる
    End Sub
End Class
