' Settings dialog with a custom-painted tab strip. On load it switches the tab control to owner
' drawing, so the DrawItem handler paints every tab header: the selected tab is dim gray with
' white text and the others silver with black. OK and Cancel set DialogResult and close, so the
' caller can read which button was pressed.
Imports System.Windows.Forms

Public Class EquipmentSettings
    Private Sub EquipmentSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without OwnerDrawFixed the DrawItem event is never raised and the system draws the tabs;
        ' Fixed also keeps all tab headers the same size.
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        TranslationHelper.ApplyTranslationToForm(Me)
    End Sub

    ' タブ描画イベント
    Private Sub TabControl1_DrawItem(sender As Object, e As DrawItemEventArgs) _
        Handles TabControl1.DrawItem

        Dim tabCtrl = DirectCast(sender, TabControl)
        Dim page = tabCtrl.TabPages(e.Index)
        ' GetTabRect returns only the header area of this tab, so the fill and text below never
        ' paint over the page content.
        Dim tabRect = tabCtrl.GetTabRect(e.Index)

        ' タブの背景色設定
        Dim tabBackColor = If(e.Index = tabCtrl.SelectedIndex,
                           Color.DimGray,
                           Color.Silver)

        ' タブの前景色設定
        Dim tabForeColor = If(e.Index = tabCtrl.SelectedIndex,
                           Color.White,
                           Color.Black)

        ' 背景を描画
        Using brush = New SolidBrush(tabBackColor)
            e.Graphics.FillRectangle(brush, tabRect)
        End Using

        ' テキストを描画
        TextRenderer.DrawText(e.Graphics,
                              page.Text,
                              tabCtrl.Font,
                              tabRect,
                              tabForeColor,
                              TextFormatFlags.HorizontalCenter Or
                              TextFormatFlags.VerticalCenter)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The result is set before closing, so ShowDialog returns OK to the caller.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
