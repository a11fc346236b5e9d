<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportForm))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblXMLFullPath = New System.Windows.Forms.Label()
        Me.lblMDBFullPath = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "インポート元XMLデータベース"
        '
        'lblXMLFullPath
        '
        Me.lblXMLFullPath.AutoSize = True
        Me.lblXMLFullPath.Location = New System.Drawing.Point(24, 40)
        Me.lblXMLFullPath.Name = "lblXMLFullPath"
        Me.lblXMLFullPath.Size = New System.Drawing.Size(270, 18)
        Me.lblXMLFullPath.TabIndex = 2
        Me.lblXMLFullPath.Text = "D:\Documents\AstroNote\AstroNoteDB.xml"
        '
        'lblMDBFullPath
        '
        Me.lblMDBFullPath.AutoSize = True
        Me.lblMDBFullPath.Location = New System.Drawing.Point(24, 106)
        Me.lblMDBFullPath.Name = "lblMDBFullPath"
        Me.lblMDBFullPath.Size = New System.Drawing.Size(264, 18)
        Me.lblMDBFullPath.TabIndex = 4
        Me.lblMDBFullPath.Text = "D:\Documents\AstroNote\AstroNote2.mdb"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "インポート先MDBデータベース"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(21, 139)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(383, 13)
        Me.ProgressBar1.TabIndex = 5
        Me.ProgressBar1.Visible = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.Gray
        Me.btnStart.Location = New System.Drawing.Point(321, 175)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(126, 36)
        Me.btnStart.TabIndex = 6
        Me.btnStart.Text = "インポート開始"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(410, 139)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(27, 18)
        Me.lblProgress.TabIndex = 7
        Me.lblProgress.Text = "0%"
        Me.lblProgress.Visible = False
        '
        'lblInformation
        '
        Me.lblInformation.AutoSize = True
        Me.lblInformation.Location = New System.Drawing.Point(24, 184)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(164, 18)
        Me.lblInformation.TabIndex = 8
        Me.lblInformation.Text = "インポートが完了しました。"
        Me.lblInformation.Visible = False
        '
        'ImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(477, 223)
        Me.Controls.Add(Me.lblInformation)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblMDBFullPath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblXMLFullPath)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ImportForm"
        Me.Text = "AstroNote旧バージョンのXMLからデータインポート"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents lblXMLFullPath As Label
    Friend WithEvents lblMDBFullPath As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents btnStart As Button
    Friend WithEvents lblProgress As Label
    Friend WithEvents lblInformation As Label
End Class
