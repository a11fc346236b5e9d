<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyDateTimePicker
    Inherits System.Windows.Forms.UserControl

    'UserControl1 はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.InnerDTP = New System.Windows.Forms.DateTimePicker()
        Me.chkTimeEnabled = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'InnerDTP
        '
        Me.InnerDTP.CustomFormat = "yyyy / MM / dd"
        Me.InnerDTP.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.InnerDTP.Location = New System.Drawing.Point(0, 0)
        Me.InnerDTP.Name = "InnerDTP"
        Me.InnerDTP.Size = New System.Drawing.Size(120, 25)
        Me.InnerDTP.TabIndex = 24
        '
        'chkTimeEnabled
        '
        Me.chkTimeEnabled.AutoSize = True
        Me.chkTimeEnabled.Location = New System.Drawing.Point(123, 3)
        Me.chkTimeEnabled.Name = "chkTimeEnabled"
        Me.chkTimeEnabled.Size = New System.Drawing.Size(51, 22)
        Me.chkTimeEnabled.TabIndex = 25
        Me.chkTimeEnabled.Text = "時刻"
        Me.chkTimeEnabled.UseVisualStyleBackColor = True
        '
        'MyDateTimePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.chkTimeEnabled)
        Me.Controls.Add(Me.InnerDTP)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MyDateTimePicker"
        Me.Size = New System.Drawing.Size(247, 47)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents InnerDTP As DateTimePicker
    Friend WithEvents chkTimeEnabled As CheckBox
End Class
