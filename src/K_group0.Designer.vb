Option Strict Off
Option Explicit On
Partial Class K_group0
#Region "Windows フォーム デザイナで生成されたコード"
	Inherits System.Windows.Forms.Form
	
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ListView1 As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Friend WithEvents btn_back As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents tbox_touroku As System.Windows.Forms.TextBox
	Friend WithEvents btn_touroku As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents btn_rename As System.Windows.Forms.Button
	Friend WithEvents tbox_rename As System.Windows.Forms.TextBox
	Friend WithEvents btn_delete As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.btn_back = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbox_touroku = New System.Windows.Forms.TextBox
        Me.btn_touroku = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btn_delete = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.btn_rename = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbox_rename = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.Location = New System.Drawing.Point(16, 80)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(288, 252)
        Me.ListView1.TabIndex = 29
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "グループ番号"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "グループ名"
        Me.ColumnHeader2.Width = 204
        '
        'btn_back
        '
        Me.btn_back.Location = New System.Drawing.Point(536, 344)
        Me.btn_back.Name = "btn_back"
        Me.btn_back.Size = New System.Drawing.Size(88, 32)
        Me.btn_back.TabIndex = 28
        Me.btn_back.Text = "戻　　る"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 64)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "下記の一覧から登録するグループにチェックをしてください。　　　　　　また解除する場合は、チェッ" & _
            "クを外してください。"
        '
        'tbox_touroku
        '
        Me.tbox_touroku.ImeMode = System.Windows.Forms.ImeMode.On
        Me.tbox_touroku.Location = New System.Drawing.Point(336, 104)
        Me.tbox_touroku.Name = "tbox_touroku"
        Me.tbox_touroku.Size = New System.Drawing.Size(208, 19)
        Me.tbox_touroku.TabIndex = 31
        Me.tbox_touroku.Text = ""
        '
        'btn_touroku
        '
        Me.btn_touroku.Location = New System.Drawing.Point(552, 104)
        Me.btn_touroku.Name = "btn_touroku"
        Me.btn_touroku.Size = New System.Drawing.Size(72, 20)
        Me.btn_touroku.TabIndex = 32
        Me.btn_touroku.Text = "登　　録"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(316, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "グループ名の登録"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(336, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 56)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "左の一覧から削除するグループ名にチェックをいれて右のボタンをクリックしてください。          （複数選択可能）"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(316, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 16)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "グループ名の削除"
        '
        'btn_delete
        '
        Me.btn_delete.Location = New System.Drawing.Point(552, 156)
        Me.btn_delete.Name = "btn_delete"
        Me.btn_delete.Size = New System.Drawing.Size(72, 20)
        Me.btn_delete.TabIndex = 36
        Me.btn_delete.Text = "削　　除"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(316, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 16)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "グループ名の変更"
        '
        'btn_rename
        '
        Me.btn_rename.Location = New System.Drawing.Point(552, 244)
        Me.btn_rename.Name = "btn_rename"
        Me.btn_rename.Size = New System.Drawing.Size(72, 20)
        Me.btn_rename.TabIndex = 40
        Me.btn_rename.Text = "名前変更"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(336, 244)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(208, 64)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "左の一覧から名前を変更するグループ名にチェックをいれて右のボタンをクリックしてください。（複数" & _
            "選択不可能）"
        '
        'tbox_rename
        '
        Me.tbox_rename.ImeMode = System.Windows.Forms.ImeMode.On
        Me.tbox_rename.Location = New System.Drawing.Point(332, 312)
        Me.tbox_rename.Name = "tbox_rename"
        Me.tbox_rename.Size = New System.Drawing.Size(212, 19)
        Me.tbox_rename.TabIndex = 38
        Me.tbox_rename.Text = ""
        '
        'K_group0
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(636, 381)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btn_rename)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbox_rename)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btn_delete)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_touroku)
        Me.Controls.Add(Me.tbox_touroku)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btn_back)
        Me.Controls.Add(Me.Label1)
        Me.Name = "K_group0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "総括表作成支援システム　～グループ名の登録／削除／変更～"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
