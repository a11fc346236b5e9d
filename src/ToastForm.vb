Public Class ToastForm

    ''' <summary>
    ''' MyBase.OnLoad raises Load, so ToastForm_Load runs first and this centring then replaces its
    ''' position. For example, a 1920x1040 area gives (810, 495).
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' フォームのサイズがデフォルトの大きさであるうちに位置を調整しておこう
        Dim rect As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(
            rect.Left + (rect.Width - Me.Width) \ 2,
            rect.Top + (rect.Height - Me.Height) \ 2
        )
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
