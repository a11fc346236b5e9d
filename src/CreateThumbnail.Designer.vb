<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateThumbnail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateThumbnail))
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblImgFolder = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInformation
        '
        Me.lblInformation.AutoSize = True
        Me.lblInformation.Location = New System.Drawing.Point(29, 196)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(200, 18)
        Me.lblInformation.TabIndex = 14
        Me.lblInformation.Text = "全サムネール作成が完了しました。"
        Me.lblInformation.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(415, 151)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(27, 18)
        Me.lblProgress.TabIndex = 13
        Me.lblProgress.Text = "0%"
        Me.lblProgress.Visible = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.Gray
        Me.btnStart.Location = New System.Drawing.Point(326, 187)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(126, 36)
        Me.btnStart.TabIndex = 12
        Me.btnStart.Text = "作成開始"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(26, 151)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(383, 13)
        Me.ProgressBar1.TabIndex = 11
        Me.ProgressBar1.Visible = False
        '
        'lblImgFolder
        '
        Me.lblImgFolder.AutoSize = True
        Me.lblImgFolder.Location = New System.Drawing.Point(20, 57)
        Me.lblImgFolder.Name = "lblImgFolder"
        Me.lblImgFolder.Size = New System.Drawing.Size(161, 18)
        Me.lblImgFolder.TabIndex = 10
        Me.lblImgFolder.Text = "D:\Documents\AstroNote"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 18)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "imgフォルダ"
        '
        'picPreview
        '
        Me.picPreview.Location = New System.Drawing.Point(326, 12)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(120, 120)
        Me.picPreview.TabIndex = 15
        Me.picPreview.TabStop = False
        '
        'CreateThumbnail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(473, 248)
        Me.Controls.Add(Me.picPreview)
        Me.Controls.Add(Me.lblInformation)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblImgFolder)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "CreateThumbnail"
        Me.Text = "全サムネイル作成"
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblInformation As Label
    Friend WithEvents lblProgress As Label
    Friend WithEvents btnStart As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblImgFolder As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents picPreview As PictureBox
End Class
