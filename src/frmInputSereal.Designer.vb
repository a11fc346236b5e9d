<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputSereal
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInputSereal))
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.txtSereal1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSereal2 = New System.Windows.Forms.TextBox()
        Me.txtSereal4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSereal3 = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblValidationResult = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Location = New System.Drawing.Point(26, 19)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(260, 18)
        Me.lblPrompt.TabIndex = 0
        Me.lblPrompt.Text = "AstroNote2またはFlatAideProのシリアルキー"
        '
        'txtSereal1
        '
        Me.txtSereal1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSereal1.Location = New System.Drawing.Point(64, 63)
        Me.txtSereal1.Name = "txtSereal1"
        Me.txtSereal1.Size = New System.Drawing.Size(51, 31)
        Me.txtSereal1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(116, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(180, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 18)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "-"
        '
        'txtSereal2
        '
        Me.txtSereal2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSereal2.Location = New System.Drawing.Point(128, 63)
        Me.txtSereal2.Name = "txtSereal2"
        Me.txtSereal2.Size = New System.Drawing.Size(51, 31)
        Me.txtSereal2.TabIndex = 1
        '
        'txtSereal4
        '
        Me.txtSereal4.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSereal4.Location = New System.Drawing.Point(256, 63)
        Me.txtSereal4.Name = "txtSereal4"
        Me.txtSereal4.Size = New System.Drawing.Size(51, 31)
        Me.txtSereal4.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(244, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 18)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "-"
        '
        'txtSereal3
        '
        Me.txtSereal3.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSereal3.Location = New System.Drawing.Point(192, 63)
        Me.txtSereal3.Name = "txtSereal3"
        Me.txtSereal3.Size = New System.Drawing.Size(51, 31)
        Me.txtSereal3.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Gray
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(138, 145)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(91, 31)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Gray
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(247, 145)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 31)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblValidationResult
        '
        Me.lblValidationResult.ForeColor = System.Drawing.Color.Gray
        Me.lblValidationResult.Location = New System.Drawing.Point(29, 106)
        Me.lblValidationResult.Name = "lblValidationResult"
        Me.lblValidationResult.Size = New System.Drawing.Size(323, 27)
        Me.lblValidationResult.TabIndex = 10
        Me.lblValidationResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmInputSereal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(55, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(387, 201)
        Me.Controls.Add(Me.lblValidationResult)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtSereal4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSereal3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSereal2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSereal1)
        Me.Controls.Add(Me.lblPrompt)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmInputSereal"
        Me.Text = "シリアル入力"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrompt As Label
    Friend WithEvents txtSereal1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSereal2 As TextBox
    Friend WithEvents txtSereal4 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSereal3 As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblValidationResult As Label
End Class
