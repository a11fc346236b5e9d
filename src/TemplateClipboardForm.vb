Imports Newtonsoft.Json

Public Class TemplateClipboardForm
    ''' <summary>
    ''' OwnerMainForm supplies the CurrentID of the record to fill in, and dbFileFullPath is the
    ''' file that MainForm.ReadRecord reads; both must be set before GetLastGeneratedText runs, or
    ''' the lookup throws and the function returns Nothing.
    ''' </summary>
    Public OwnerMainForm As MainForm
    Public dbFileFullPath As String

    ' テンプレート本文の一覧と選択中の番号（レジストリに保存）
    Private templates As List(Of String)
    Private selectedIndex As Integer

    ' テンプレートの枠の数
    Private Const TemplateCount As Integer = 10

    ' 初回起動時のテンプレート1。{列名} は ImageData の列の値に置き換わる
    Private Const DefaultTemplate As String = "{Title}" & vbCrLf & "{CaptureDate} {StartTime}" & vbCrLf & "{Location}" & vbCrLf & "{Telescope} / {Camera}" & vbCrLf & "{Mount} / {Guiding}"

    Private Sub TemplateClipboardForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TranslationHelper.ApplyTranslationToForm(Me)
        Me.Text = TranslationHelper.IfEn("Template for Copying Capture Info", "撮影情報コピー用テンプレート")

        ' This must run before the list is filled and before SelectedIndex is set, because setting
        ' SelectedIndex raises SelectedIndexChanged, which reads templates(selectedIndex) into the
        ' text box.
        LoadTemplates()
        For i As Integer = 0 To templates.Count - 1
            lstTemplates.Items.Add(TranslationHelper.IfEn($"Template {i + 1}", $"テンプレート{i + 1}"))
        Next
        lstTemplates.SelectedIndex = selectedIndex
    End Sub

    ''' <summary>
    ''' 保存されているテンプレートを読み込む（未保存なら既定のテンプレート1と空の枠）
    ''' </summary>
    Private Sub LoadTemplates()
        ' The guard lets GetLastGeneratedText call this on a form that was never shown, and it
        ' keeps edits made in memory from being overwritten by the stored copy.
        If templates IsNot Nothing Then Return

        Dim json As String = GetSetting("AstroNote2", "Config", "ClipboardTemplatesJson", "")
        If Not String.IsNullOrWhiteSpace(json) Then
            templates = JsonConvert.DeserializeObject(Of List(Of String))(json)
        End If
        ' Deserializing the JSON text null gives Nothing, so that case and an empty stored list
        ' both fall back to the default template.
        If templates Is Nothing OrElse templates.Count = 0 Then
            templates = New List(Of String) From {DefaultTemplate}
        End If
        ' Pads a short list: a stored list of 3 gains 7 empty slots. A longer stored list keeps
        ' every entry.
        While templates.Count < TemplateCount
            templates.Add("")
        End While

        selectedIndex = CInt(GetSetting("AstroNote2", "Config", "ClipboardTemplateIndex", "0"))
        ' A stored index outside the list, such as 12 with 10 slots, falls back to 0.
        If selectedIndex < 0 OrElse selectedIndex >= templates.Count Then selectedIndex = 0
    End Sub

    Private Sub SaveTemplates()
        SaveSetting("AstroNote2", "Config", "ClipboardTemplatesJson", JsonConvert.SerializeObject(templates))
        SaveSetting("AstroNote2", "Config", "ClipboardTemplateIndex", selectedIndex.ToString())
    End Sub

    ''' <summary>
    ''' 最後に選択したテンプレートに現在のページの値を埋めて返す。失敗したら Nothing
    ''' </summary>
    Public Function GetLastGeneratedText() As String
        LoadTemplates()
        Dim text As String = templates(selectedIndex)

        Try
            Dim row As DataRow = MainForm.ReadRecord(dbFileFullPath, OwnerMainForm.CurrentID)
            If row Is Nothing Then Return Nothing

            ' テンプレート中の {列名} を列の値で置き換える（該当する列がなければそのまま）
            For Each col As DataColumn In row.Table.Columns
                Dim value As String
                Dim v = row(col)
                If col.ColumnName = "CaptureDate" AndAlso Not IsDBNull(v) Then
                    value = CDate(v).ToString("yyyy/MM/dd")
                ElseIf col.ColumnName = "StartTime" AndAlso Not IsDBNull(v) Then
                    value = CDate(v).ToString("HH:mm")
                Else
                    value = Utility.SafeStr(v)
                End If
                ' Columns are replaced in table order, so a value that itself contains "{Name}" of
                ' a later column is replaced again.
                text = text.Replace("{" & col.ColumnName & "}", value)
            Next
        Catch ex As Exception
            Return Nothing
        End Try

        Return text
    End Function

    Private Sub lstTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplates.SelectedIndexChanged
        ' SelectedIndex is -1 while nothing is selected.
        If lstTemplates.SelectedIndex < 0 Then Return
        ' The index is updated before the text is set, because setting Text raises TextChanged,
        ' which writes the text back into templates(selectedIndex).
        selectedIndex = lstTemplates.SelectedIndex
        txtTemplate.Text = templates(selectedIndex)
    End Sub

    Private Sub txtTemplate_TextChanged(sender As Object, e As EventArgs) Handles txtTemplate.TextChanged
        ' Edits live only in the list until SaveTemplates writes them to the registry.
        templates(selectedIndex) = txtTemplate.Text
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        SaveTemplates()
        Dim generatedText As String = GetLastGeneratedText()
        ' Both a Nothing result and an empty or whitespace-only text, such as an unused slot, lead
        ' to the error message.
        If Not String.IsNullOrWhiteSpace(generatedText) Then
            Clipboard.SetText(generatedText)
            Dim toast As New ToastForm(TranslationHelper.IfEn("Capture data has been copied to the clipboard.", "撮影データをクリップボードにコピーしました"))
            toast.Show()
        Else
            MessageBox.Show(TranslationHelper.IfEn("Failed to generate the template.", "テンプレートの生成に失敗しました。"), TranslationHelper.IfEn("Error", "エラー"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub TemplateClipboardForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saving here covers every way the form can close, not only the Close button.
        SaveTemplates()
    End Sub
End Class
