' Shows the help text read-only in an 11-point font, choosing the English or Japanese resource
' text and window title through TranslationHelper.IfEn.
Imports System.Drawing
Imports System.Windows.Forms
Public Class HelpForm
    Private Sub HelpForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RichTextBox1.ReadOnly = True
        RichTextBox1.Font = New Font("メイリオ", 11)
        RichTextBox1.Text = TranslationHelper.IfEn(My.Resources.HelpText_en, My.Resources.HelpText)
        Me.Text = TranslationHelper.IfEn("How to Use AstroNote2", "AstroNote2の使い方")
    End Sub

End Class
