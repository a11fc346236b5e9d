''' <summary>
''' Applies translated strings to a form's controls, tooltips, menu items and combo box items by
''' building dotted keys from the form name, the item or control name and a suffix, then looking
''' each key up with TranslationManager.T. When T returns Nothing, the existing text is kept.
''' Control walks use GetAllControls, which flattens the whole control tree, while menus recurse
''' through drop-down items. Language checks compare TranslationManager.CurrentLanguage with "en".
''' </summary>
Public Module TranslationHelper

    ''' <summary>
    ''' 指定されたコントロールが指定されたプロパティを持っているかを調べる
    ''' </summary>
    Public Function HasProperty(ctrl As Control, propName As String) As Boolean
        ' GetProperty matches the name case-sensitively, among public properties only.
        Return ctrl.GetType().GetProperty(propName) IsNot Nothing
    End Function

    ''' <summary>
    ''' フォーム上のコントロールに対して翻訳を適用する
    ''' </summary>
    ''' <param name="form">対象のフォーム</param>
    Public Sub ApplyTranslationToForm(form As Form)
        ' Example: form "MainForm" and control "btnOk" give the key "MainForm.btnOk".
        Dim prefix As String = form.Name & "."

        For Each ctrl In GetAllControls(form)
            ' Unnamed controls are skipped, because their key would be only the form prefix.
            If Not String.IsNullOrEmpty(ctrl.Name) Then
                Dim key As String = prefix & ctrl.Name
                Dim translated = TranslationManager.T(key)

                If translated IsNot Nothing AndAlso HasProperty(ctrl, "Text") Then
                    ctrl.Text = translated
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' ツールチップに翻訳を適用する
    ''' </summary>
    ''' <param name="form">対象のフォーム</param>
    ''' <param name="tooltip">ツールチップオブジェクト</param>
    Public Sub ApplyTranslationToToolTips(form As Form, tooltip As ToolTip)
        Dim prefix As String = form.Name & "."

        For Each ctrl In GetAllControls(form)
            If Not String.IsNullOrEmpty(ctrl.Name) Then
                ' Example: "MainForm.btnOk.ToolTip"; controls with no such entry keep whatever
                ' tooltip they already had.
                Dim toolTipKey As String = prefix & ctrl.Name & ".ToolTip"
                Dim translatedTip = TranslationManager.T(toolTipKey)

                If translatedTip IsNot Nothing Then
                    tooltip.SetToolTip(ctrl, translatedTip)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' ToolStripItem（MenuStrip など）に翻訳を適用する
    ''' </summary>
    Public Sub ApplyTranslationToMenuStrip(menu As ToolStrip, formName As String)
        ' Only top-level items are listed here; nested items are reached through the recursion
        ' below.
        For Each item As ToolStripItem In menu.Items
            ApplyTranslationToMenuItem(item, formName)
        Next
    End Sub

    ''' <summary>
    ''' 再帰的にメニューアイテムに翻訳を適用する
    ''' </summary>
    Private Sub ApplyTranslationToMenuItem(item As ToolStripItem, formName As String)
        If Not String.IsNullOrEmpty(item.Name) Then
            ' Menu keys use the formName argument rather than a Form, with the same dotted pattern
            ' as controls.
            Dim key As String = formName & "." & item.Name
            Dim translated = TranslationManager.T(key)
            If translated IsNot Nothing Then
                item.Text = translated
            End If
        End If

        ' Only ToolStripMenuItem children are walked; other item kinds are translated themselves
        ' but not searched for children.
        Dim menuItem = TryCast(item, ToolStripMenuItem)
        If menuItem IsNot Nothing Then
            For Each subItem As ToolStripItem In menuItem.DropDownItems
                ApplyTranslationToMenuItem(subItem, formName)
            Next
        End If
    End Sub

    ''' <summary>
    ''' コンボボックスの項目に翻訳を適用する
    ''' </summary>
    ''' <param name="form">対象のフォーム</param>
    ''' <param name="combo">コンボボックスコントロール</param>
    Public Sub ApplyTranslationToComboBoxItems(form As Form,  combo As ComboBox)
        Dim prefix As String = form.Name & "." & combo.Name & ".Item."

        ' 現在の項目をすべて取得（元の日本語表示）
        Dim originalItems As New List(Of String)
        ' Items are copied as their ToString text before clearing, so non-string items are
        ' replaced by plain strings.
        For Each item In combo.Items
            originalItems.Add(item.ToString())
        Next

        ' クリア
        combo.Items.Clear()

        ' 翻訳後の項目を追加
        For Each original In originalItems
            ' If a precise translation exist, use it.
            Dim key As String
            ' In English mode the shown text is the key suffix; otherwise the result of TReverse
            ' takes its place. Either way the shown text stays when no translation is found.
            If TranslationManager.CurrentLanguage = "en" Then 'to English
                key = prefix & original
                Dim translated = TranslationManager.T(key)
                combo.Items.Add(If(translated, original))
            Else 'from English to Japanese
                Dim revOrigin = TranslationManager.TReverse(original)
                key = prefix & revOrigin
                Dim translated = TranslationManager.T(key)
                combo.Items.Add(If(translated, original))
            End If
        Next

    End Sub

    ''' <summary>
    ''' 再帰的にすべてのコントロールを取得する
    ''' </summary>
    Private Function GetAllControls(parent As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        ' Pre-order walk: each control is listed before its own children, so a panel comes before
        ' the buttons inside it.
        For Each ctrl As Control In parent.Controls
            list.Add(ctrl)
            list.AddRange(GetAllControls(ctrl))
        Next
        Return list
    End Function


    Public Function IsEn() As Boolean
        Return (TranslationManager.CurrentLanguage = "en")
    End Function

    Public Function IfEn(EnText As String, jaText As String) As String
        If IsEn() Then
            Return EnText
        Else
            Return jaText
        End If
    End Function

End Module
