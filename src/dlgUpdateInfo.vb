''' <summary>
''' Shows that a newer version exists. The caller passes a version-check object to Init, which
''' builds the message from the latest version string and adds an install question only when
''' MsiExists is true. Init also loads the update description into the text box. Load sets the title
''' and history label in English or Japanese, and OK or Cancel closes the dialog with that result.
''' </summary>
Public Class dlgUpdateInfo

    ''' <summary>
    ''' The object passed to Init; it is read only inside Init.
    ''' </summary>
    Dim vinfo As clsCheckVersion

    Public Sub Init(checkVersion As clsCheckVersion)
        vinfo = checkVersion

        If TranslationHelper.IsEn Then
            Label1.Text = "A new version of AstroNote2 (ver " & vinfo.LatestVersion.VersionStr & ") has been released."
            If vinfo.MsiExists Then
                Label1.Text += vbCrLf & "Would you like to download and install it?"
            End If
        Else
            Label1.Text = "AstroNote2の新しいバージョン(ver " & vinfo.LatestVersion.VersionStr & ")が公開されました。"
            If vinfo.MsiExists Then
                Label1.Text += vbCrLf & "ダウンロードしてインストールしますか？"
            End If
        End If
        ' Selecting everything and then assigning SelectedText replaces any existing text with the
        ' description.
        TextBox1.SelectAll()
        TextBox1.SelectedText = vinfo.UpdateDescription
        ' This moves the caret to the end with nothing selected, so the text does not appear
        ' highlighted.
        TextBox1.SelectionStart = TextBox1.Text.Length
        TextBox1.SelectionLength = 0
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dlgUpdateInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = TranslationHelper.IfEn("Latest Version Information", "最新バージョン情報")
        Label2.Text = TranslationHelper.IfEn("Change History", "更新履歴")
    End Sub

End Class
