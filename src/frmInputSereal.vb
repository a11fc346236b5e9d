''' <summary>
''' Dialog that takes a 16-digit serial key typed into four four-digit boxes and accepts it as
''' either an AstroNote2 key or a FlatAidePro key. Load fills the boxes from the stored AstroNote2
''' key, or from the stored FlatAidePro key if the first does not parse, then runs the same
''' validation that typing triggers. SerealNumber converts between the boxes and the hyphenated
''' string passed to SerealKeyClass. While several boxes are filled at once, IgnoreTextChengedEvent
''' stops TextChanged from moving focus or validating early. OK stays disabled until validation
''' passes, and clicking it saves the key under whichever product it parsed as.
''' </summary>
Public Class frmInputSereal
    Public IgnoreTextChengedEvent As Boolean = False

    Private Sub frmInputSereal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If TranslationHelper.IsEn() Then
            Me.Text = "Input SerealKey"
            btnCancel.Text = "&Cancel"
            lblPrompt.Text = "Serial key for AstroNote2 or FlatAidePro"

        Else
            Me.Text = "シリアルキー入力"
            btnCancel.Text = "キャンセル"
            lblPrompt.Text = "AstroNote2またはFlatAideProのシリアルキー"
        End If
        btnOK.Enabled = False   ' シリアルが有効との検証が完了するまでOKボタンを無効にしておく
        ' Assigning through the setter splits the stored key into the four boxes; the getter then
        ' rejoins them, so ParseSereal sees the key in hyphenated form.
        SerealNumber = CStr(SerealKeyClass.LoadAstroNote2SerealKey)   ' AstroNote2キーを優先する
        Dim months As Integer
        Dim deadline As Date
        Dim ret As Boolean = SerealKeyClass.ParseSereal(1, SerealNumber, months, deadline)
        If ret = False Then    ' AstroNote2キーで検証失敗なら、FlatAidePro
            SerealNumber = SerealKeyClass.LoadFAPSerealKey()
            ret = SerealKeyClass.ParseFAPSereal(SerealNumber, months, deadline)
        End If
        If ret Then
            ' Offsets 0, 5, 10 and 15 skip the hyphens that the getter inserts between the four
            ' groups.
            txtSereal1.Text = SerealNumber.Substring(0, 4)
            txtSereal2.Text = SerealNumber.Substring(5, 4)
            txtSereal3.Text = SerealNumber.Substring(10, 4)
            txtSereal4.Text = SerealNumber.Substring(15, 4)
        Else
            ' 無効なキーならクリア
            txtSereal1.Text = ""
            txtSereal2.Text = ""
            txtSereal3.Text = ""
            txtSereal4.Text = ""
        End If
        ' txtSereal4 is passed as sender only so the handler has a box to work on; what matters is
        ' the full four-box validation, which sets btnOK and the result label.
        txtSereal1_TextChanged(txtSereal4, EventArgs.Empty)    ' 入力有効性を検証
    End Sub

    ' 保存してあるシリアルキー
    Public Property SerealNumber As String
        Get
            Dim s As String
            s = txtSereal1.Text
            ' A hyphen is added once any earlier box has text, so boxes "1234", "", "5678", ""
            ' give "1234--5678-", and all-empty boxes give "".
            If s <> "" Then s &= "-"
            s &= txtSereal2.Text
            If s <> "" Then s &= "-"
            s &= txtSereal3.Text
            If s <> "" Then s &= "-"
            s &= txtSereal4.Text
            Return s
        End Get
        Set(value As String)
            ' セパレータを削除
            Dim digits As String = value.Replace("-", "")
            Dim ss(3) As String

            ' 文字列を分離
            Dim i As Int32
            For i = 0 To 3
                ss(i) = ""
                ' A group is filled only when enough digits remain, so "123456" gives "1234", "",
                ' "", "" and the trailing partial group is dropped.
                If digits.Length >= (i + 1) * 4 Then
                    ss(i) = digits.Substring(i * 4, 4)
                End If
            Next i

            ' テキスト表示
            IgnoreTextChengedEvent = True
            txtSereal1.Text = ss(0)
            txtSereal2.Text = ss(1)
            txtSereal3.Text = ss(2)
            txtSereal4.Text = ss(3)
            IgnoreTextChengedEvent = False
        End Set
    End Property

    Private Sub txtSereal1_Enter(sender As Object, e As EventArgs) Handles txtSereal1.Enter, txtSereal2.Enter, txtSereal3.Enter, txtSereal4.Enter
        ' テキスト選択状態に
        Dim txt As TextBox = DirectCast(sender, TextBox)
        txt.SelectionStart = 0
        ' Selecting the whole text means the next digit typed replaces the group instead of
        ' appending to it.
        txt.SelectionLength = txt.Text.Length
    End Sub

    Private Sub txtSereal1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSereal1.KeyPress, txtSereal2.KeyPress, txtSereal3.KeyPress, txtSereal4.KeyPress
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' 数字以外の場合はイベントをキャンセルする
        If e.KeyChar <> ChrW(Keys.Back) Then
            If e.KeyChar < "0"c OrElse "9"c < e.KeyChar Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtSereal1_TextChanged(sender As Object, e As EventArgs) Handles txtSereal1.TextChanged, txtSereal2.TextChanged, txtSereal3.TextChanged, txtSereal4.TextChanged
        ' Set during bulk updates by the SerealNumber setter and the paste handler, which validate
        ' once themselves afterwards.
        If IgnoreTextChengedEvent Then Exit Sub
        Dim txt As TextBox = DirectCast(sender, TextBox)
        Dim nextControl As Control
        Select Case txt.Name
            Case "txtSereal1"
                nextControl = txtSereal2
            Case "txtSereal2"
                nextControl = txtSereal3
            Case "txtSereal3"
                nextControl = txtSereal4
            Case "txtSereal4"
                nextControl = btnOK
            Case Else
                nextControl = btnOK
        End Select
        ' Cutting the text to four characters raises TextChanged again with length 4, and that
        ' nested call moves focus and validates.
        If txt.Text.Length > 4 Then
            txt.Text = txt.Text.Substring(0, 4)
            txt.SelectionStart = 4
        ElseIf txt.Text.Length = 4 Then
            nextControl.Focus()
        End If

        ' 入力完了後は内容を検証
        If txtSereal1.TextLength = 4 AndAlso txtSereal2.TextLength = 4 AndAlso txtSereal3.TextLength = 4 AndAlso txtSereal4.TextLength = 4 Then

            Dim months As Int32
            Dim deadline As Date
            ' The AstroNote2 format is tried first. Its deadline is shown but not compared with
            ' today, unlike the FlatAidePro branch below.
            If SerealKeyClass.ParseSereal(1, SerealNumber, months, deadline) Then
                btnOK.Enabled = True    ' OKボタンを有効にする

                Dim s As String = TranslationHelper.IfEn($"✔ Valid AstroNote2 serial key until {deadline.ToString("MMM d, yyyy", Globalization.CultureInfo.InvariantCulture)}.",
                    $"✔ {deadline:yyyy-M-d}まで有効なAstroNote2用シリアルキーです")
                lblValidationResult.Text = s
                lblValidationResult.ForeColor = Color.LimeGreen

            Else
                If SerealKeyClass.ParseFAPSereal(SerealNumber, months, deadline) Then
                    ' A FlatAidePro key is accepted only if its deadline is today or later; an
                    ' expired key still gets its own message showing the expiry.
                    If deadline >= Date.Today Then
                        btnOK.Enabled = True    ' OKボタンを有効にする
                        Dim s As String = TranslationHelper.IfEn($"✔ Valid FlatAidePro serial key until {deadline.ToString("MMM d, yyyy", Globalization.CultureInfo.InvariantCulture)}.",
                    $"✔ 有効期限{deadline:yyyy-M-d}のFlatAidePro用シリアルキーです")
                        lblValidationResult.Text = s
                        lblValidationResult.ForeColor = Color.LimeGreen
                    Else    ' 期限切れ
                        btnOK.Enabled = False    ' OKボタンを無効にする
                        Dim s As String = TranslationHelper.IfEn($"✘ FlatAidePro key expired on {deadline.ToString("MMM d, yyyy", Globalization.CultureInfo.InvariantCulture)}.",
                    $"✘ 有効期限{deadline:yyyy-M-d}のFlatAidePro用シリアルキーです")
                        lblValidationResult.Text = s
                        lblValidationResult.ForeColor = Color.Red

                    End If
                Else
                    btnOK.Enabled = False    ' OKボタンを無効にする
                    Dim s As String = TranslationHelper.IfEn("✘ Invalid serial key.", "✘ 無効なシリアルキーです")
                    lblValidationResult.Text = s
                    lblValidationResult.ForeColor = Color.Red
                End If

            End If
        End If
    End Sub
    Private Sub txtSereal_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSereal1.KeyDown, txtSereal2.KeyDown, txtSereal3.KeyDown, txtSereal4.KeyDown
        ' クリップボードのシリアルキーをペーストする
        If e.Control AndAlso e.KeyCode = Keys.V Then
            Dim clipText As String
            clipText = Clipboard.GetText()
            ' セパレータを削除してスペースをトリム
            clipText = clipText.Replace("-", "").Trim
            ' Hyphens are removed and spaces trimmed first, so "1234-5678-9012-3456" becomes 16
            ' digits and is split into the four boxes.
            If clipText.Length = 16 AndAlso IsNumeric(clipText) Then
                IgnoreTextChengedEvent = True
                txtSereal1.Text = clipText.Substring(0, 4)
                txtSereal2.Text = clipText.Substring(4, 4)
                txtSereal3.Text = clipText.Substring(8, 4)
                txtSereal4.Text = clipText.Substring(12, 4)
                IgnoreTextChengedEvent = False
                ' Validates once after the bulk fill. Focus is then set to the last box,
                ' overriding the move to btnOK the handler makes for a full box.
                txtSereal1_TextChanged(txtSereal4, EventArgs.Empty)    ' 入力有効性を検証
                txtSereal4.Focus()
                ' Stops the keystroke from also pasting the raw clipboard text into the focused
                ' box; when the clipboard text is rejected, the key passes through unchanged.
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim months As Integer
        Dim deadline As Date

        ' シリアルの保存
        If SerealKeyClass.ParseSereal(1, SerealNumber, months, deadline) Then
            SerealKeyClass.SaveAstroNote2SerealKey(SerealNumber)
        Else
            If SerealKeyClass.ParseFAPSereal(SerealNumber, months, deadline) Then
                SerealKeyClass.SaveFAPSerealNumber(SerealNumber)
            End If
        End If

        ' The dialog returns OK even if neither parse succeeds and nothing was saved.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmInputSereal_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Runs after Load, so it replaces any focus given to btnOK when Load validated a full
        ' stored key.
        btnCancel.Focus()
    End Sub
End Class
