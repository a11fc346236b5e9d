''' <summary>
''' On load, shows the English or Japanese update history from resources and sets a matching title.
''' </summary>
Public Class frmHistory
    Private Sub frmHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 改版履歴を言語に合わせて表示する（読み取り専用）
        RichTextBox1.Text = TranslationHelper.IfEn(My.Resources.history_en, My.Resources.history)
        Me.Text = TranslationHelper.IfEn("Update History", "改版履歴")
    End Sub

End Class
