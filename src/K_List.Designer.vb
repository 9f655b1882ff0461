Partial Class K_List
#Region "Windows フォーム デザイナで生成されたコード "
    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.CmdPrint = New System.Windows.Forms.Button
        Me.CmdDetail = New System.Windows.Forms.Button
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.CmdNew = New System.Windows.Forms.Button
        Me.grdList = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdPrint
        '
        Me.CmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.CmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdPrint.Location = New System.Drawing.Point(416, 458)
        Me.CmdPrint.Name = "CmdPrint"
        Me.CmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdPrint.Size = New System.Drawing.Size(97, 30)
        Me.CmdPrint.TabIndex = 5
        Me.CmdPrint.Text = "印刷"
        '
        'CmdDetail
        '
        Me.CmdDetail.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDetail.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDetail.Location = New System.Drawing.Point(640, 458)
        Me.CmdDetail.Name = "CmdDetail"
        Me.CmdDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDetail.Size = New System.Drawing.Size(97, 30)
        Me.CmdDetail.TabIndex = 4
        Me.CmdDetail.Text = "修正／削除"
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(752, 458)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(83, 31)
        Me.cmdReturn.TabIndex = 2
        Me.cmdReturn.Text = "戻る"
        '
        'CmdNew
        '
        Me.CmdNew.BackColor = System.Drawing.SystemColors.Control
        Me.CmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdNew.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdNew.Location = New System.Drawing.Point(528, 458)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdNew.Size = New System.Drawing.Size(97, 30)
        Me.CmdNew.TabIndex = 1
        Me.CmdNew.Text = "新規"
        '
        'grdList
        '
        Me.grdList.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.grdList.Location = New System.Drawing.Point(16, 37)
        Me.grdList.Name = "grdList"
        Me.grdList.Rows.DefaultSize = 16
        Me.grdList.Size = New System.Drawing.Size(817, 407)
        Me.grdList.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(144, 22)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "購入者情報一覧"
        '
        'K_List
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(848, 501)
        Me.Controls.Add(Me.CmdPrint)
        Me.Controls.Add(Me.CmdDetail)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.CmdNew)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(311, 295)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "K_List"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "総括表作成支援システム　～購入者情報一覧～"
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CmdPrint As System.Windows.Forms.Button
    Public WithEvents CmdDetail As System.Windows.Forms.Button
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents grdList As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents CmdNew As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	'** メモ: 次の宣言は Windows フォーム デザイナで必要です。
	'総括表作成支援システム　～購入者情報一覧～
	' 修正履歴
	'
	' DllMain.bas 関連
	' <V0.1>	ｿｰｽに変更なし
	'   2005/02/24
	'
	' Form/K_List.frm
	'InitializeComponent() の定義箇所を変更
	' <V0.2>	ｿｰｽに変更なし
	'   2005.12.14
	'   雛形作成
	'
	' Form/K_List.frm
	'変数の定義箇所を変更
	' <V0.3>	ｿｰｽに変更なし
	'   2006.01.25
	'   ベース側を作成
	' <V1.0>ｿｰｽに変更なし
	'1.0.0
	'修正日：2017.3.28
	' <V1.1>ｿｰｽに変更なし
	'1.1.0
	'修正日：2023.3.1
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
