<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ToggleLabel
    Inherits Control

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    ' Windows フォーム デザイナーを使用して変更できます。  
    ' コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        SuspendLayout()
        '
        ' ToggleLabel
        '
        Name = "ToggleLabel"
        ResumeLayout(False)
    End Sub
End Class
