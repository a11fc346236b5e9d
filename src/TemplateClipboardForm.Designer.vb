<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TemplateClipboardForm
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
        Me.lblTemplateList = New System.Windows.Forms.Label()
        Me.lstTemplates = New System.Windows.Forms.ListBox()
        Me.lblEditTemplate = New System.Windows.Forms.Label()
        Me.txtTemplate = New System.Windows.Forms.TextBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTemplateList
        '
        Me.lblTemplateList.AutoSize = True
        Me.lblTemplateList.Location = New System.Drawing.Point(12, 9)
        Me.lblTemplateList.Name = "lblTemplateList"
        Me.lblTemplateList.Size = New System.Drawing.Size(95, 18)
        Me.lblTemplateList.TabIndex = 0
        Me.lblTemplateList.Text = "テンプレート一覧 "
        '
        'lstTemplates
        '
        Me.lstTemplates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTemplates.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lstTemplates.ForeColor = System.Drawing.Color.White
        Me.lstTemplates.FormattingEnabled = True
        Me.lstTemplates.IntegralHeight = False
        Me.lstTemplates.ItemHeight = 18
        Me.lstTemplates.Location = New System.Drawing.Point(12, 32)
        Me.lstTemplates.Name = "lstTemplates"
        Me.lstTemplates.Size = New System.Drawing.Size(180, 364)
        Me.lstTemplates.TabIndex = 1
        '
        'lblEditTemplate
        '
        Me.lblEditTemplate.AutoSize = True
        Me.lblEditTemplate.Location = New System.Drawing.Point(206, 9)
        Me.lblEditTemplate.Name = "lblEditTemplate"
        Me.lblEditTemplate.Size = New System.Drawing.Size(131, 18)
        Me.lblEditTemplate.TabIndex = 2
        Me.lblEditTemplate.Text = "テンプレート本文編集"
        '
        'txtTemplate
        '
        Me.txtTemplate.AcceptsReturn = True
        Me.txtTemplate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemplate.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.txtTemplate.ForeColor = System.Drawing.Color.White
        Me.txtTemplate.Location = New System.Drawing.Point(206, 32)
        Me.txtTemplate.Multiline = True
        Me.txtTemplate.Name = "txtTemplate"
        Me.txtTemplate.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTemplate.Size = New System.Drawing.Size(466, 364)
        Me.txtTemplate.TabIndex = 3
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopy.Location = New System.Drawing.Point(382, 408)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(180, 37)
        Me.btnCopy.TabIndex = 4
        Me.btnCopy.Text = "クリップボードにコピー"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(582, 408)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 37)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TemplateClipboardForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(684, 457)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.txtTemplate)
        Me.Controls.Add(Me.lblEditTemplate)
        Me.Controls.Add(Me.lstTemplates)
        Me.Controls.Add(Me.lblTemplateList)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "TemplateClipboardForm"
        Me.Text = "撮影情報コピー用テンプレート"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTemplateList As Label
    Friend WithEvents lstTemplates As ListBox
    Friend WithEvents lblEditTemplate As Label
    Friend WithEvents txtTemplate As TextBox
    Friend WithEvents btnCopy As Button
    Friend WithEvents btnClose As Button
End Class
