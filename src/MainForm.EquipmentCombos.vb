' Loads equipment choices from a JSON string into the form's combo boxes and releases the form's
' components on disposal. The Telescope, Camera, Guiding and Mount values each feed a primary
' combo and its "B" twin. The Filter value goes to up to sixteen filter combos, looked up by name,
' through the order-keeping update.
Option Strict Off
Imports System.IO.Compression
Imports System.Net.Http

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' --- 機材関連 ---
    Private Sub UpdateEquipmentComboBoxes(ByVal equipmentJson As String)
        ' Any exception is caught and dropped, so earlier combos keep their new items while later
        ' ones stay unchanged.
        Try
            ' 機材リストをデコード
            Dim telescopeString As String = json_io.GetJsonValue(equipmentJson, "Telescope")
            ' A blank or whitespace value skips both combos, leaving their current items in place.
            If Not String.IsNullOrWhiteSpace(telescopeString) Then
                UpdateComboBoxItems(cboTelescope, telescopeString)
                UpdateComboBoxItems(cboTelescopeB, telescopeString)
            End If

            Dim cameraString As String = json_io.GetJsonValue(equipmentJson, "Camera")
            If Not String.IsNullOrWhiteSpace(cameraString) Then
                UpdateComboBoxItems(cboCamera, cameraString)
                UpdateComboBoxItems(cboCameraB, cameraString)
            End If

            Dim guidingString As String = json_io.GetJsonValue(equipmentJson, "Guiding")
            If Not String.IsNullOrWhiteSpace(guidingString) Then
                UpdateComboBoxItems(cboGuide, guidingString)
                UpdateComboBoxItems(cboGuideB, guidingString)
            End If

            Dim mountString As String = json_io.GetJsonValue(equipmentJson, "Mount")
            If Not String.IsNullOrWhiteSpace(mountString) Then
                UpdateComboBoxItems(cboMount, mountString)
                UpdateComboBoxItems(cboMountB, mountString)
            End If

            ' コンボボックスの項目を更新
            Dim filterString As String = json_io.GetJsonValue(equipmentJson, "Filter")
            If Not String.IsNullOrWhiteSpace(filterString) Then
                ' The suffixes "" and "B" with indexes 1 to 8 build names such as cboFilter3 and
                ' cboFilterB3; Find searches nested containers, and missing names are skipped.
                For Each suffix As String In {"", "B"}
                    For i As Integer = 1 To 8
                        Dim cbo As ComboBox = TryCast(Me.Controls.Find($"cboFilter{suffix}{i}", True).FirstOrDefault(), ComboBox)
                        If cbo IsNot Nothing Then
                            ' 順序維持メソッドを使用
                            UpdateComboBoxItemsWithOrder(cbo, filterString)
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not from the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base cleanup happens even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
