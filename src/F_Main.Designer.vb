<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpload0 As System.Windows.Forms.Button
    Friend WithEvents btnUpload1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnUpload2 As System.Windows.Forms.Button
    Friend WithEvents btnUpload3 As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnReturn = New System.Windows.Forms.Button
        Me.btnDownload = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnUpload2 = New System.Windows.Forms.Button
        Me.btnUpload1 = New System.Windows.Forms.Button
        Me.btnUpload0 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnUpload3 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReturn
        '
        Me.btnReturn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnReturn.Location = New System.Drawing.Point(304, 404)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(88, 36)
        Me.btnReturn.TabIndex = 0
        Me.btnReturn.Text = "戻　　る"
        '
        'btnDownload
        '
        Me.btnDownload.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDownload.Location = New System.Drawing.Point(44, 16)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(304, 36)
        Me.btnDownload.TabIndex = 0
        Me.btnDownload.Text = "データのダウンロード"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnUpload3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btnUpload0)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 320)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "データのアップロード"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnUpload2)
        Me.GroupBox2.Controls.Add(Me.btnUpload1)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(340, 128)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "各CSVファイルからのアップロード"
        '
        'btnUpload2
        '
        Me.btnUpload2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpload2.Location = New System.Drawing.Point(16, 78)
        Me.btnUpload2.Name = "btnUpload2"
        Me.btnUpload2.Size = New System.Drawing.Size(300, 36)
        Me.btnUpload2.TabIndex = 4
        Me.btnUpload2.Text = "購入者情報のアップロード"
        '
        'btnUpload1
        '
        Me.btnUpload1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpload1.Location = New System.Drawing.Point(16, 32)
        Me.btnUpload1.Name = "btnUpload1"
        Me.btnUpload1.Size = New System.Drawing.Size(300, 36)
        Me.btnUpload1.TabIndex = 3
        Me.btnUpload1.Text = "事業所情報のアップロード"
        '
        'btnUpload0
        '
        Me.btnUpload0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpload0.Location = New System.Drawing.Point(32, 32)
        Me.btnUpload0.Name = "btnUpload0"
        Me.btnUpload0.Size = New System.Drawing.Size(300, 36)
        Me.btnUpload0.TabIndex = 2
        Me.btnUpload0.Text = "前バージョン (Ver1.0) のＤＢからのアップロード"
        '
        'btnUpload3
        '
        Me.btnUpload3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpload3.Location = New System.Drawing.Point(32, 84)
        Me.btnUpload3.Name = "btnUpload3"
        Me.btnUpload3.Size = New System.Drawing.Size(300, 36)
        Me.btnUpload3.TabIndex = 5
        Me.btnUpload3.Text = "前バージョン (Ver2.0) のＤＢからのアップロード"
        '
        'F_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(404, 447)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnReturn)
        Me.Controls.Add(Me.btnDownload)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "総括表作成…　～データのダウンロード・アップロード～"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
