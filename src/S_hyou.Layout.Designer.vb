Partial Class S_hyou
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.LblInputer = New System.Windows.Forms.Label
		Me.LblMonth = New System.Windows.Forms.Label
		Me.LblYear = New System.Windows.Forms.Label
		Me.LblTouroku = New System.Windows.Forms.Label
		Me.LblJigyousyo = New System.Windows.Forms.Label
		Me.LblMotouri = New System.Windows.Forms.Label
		Me.LblKei = New System.Windows.Forms.Label
		Me.lblAdr = New System.Windows.Forms.Label
		Me.lblCyokukin = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.lblTourokuKensuu = New System.Windows.Forms.Label
		Me.CmdKounyu = New System.Windows.Forms.Button
		Me.CmdPrint = New System.Windows.Forms.Button
		Me.CmdInsert = New System.Windows.Forms.Button
		Me.CmdDelete = New System.Windows.Forms.Button
		Me.CmdAll = New System.Windows.Forms.Button
		Me.CmdReturn = New System.Windows.Forms.Button
		Me.CmdSave = New System.Windows.Forms.Button
		Me._Label1_5 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Label1_3 = New System.Windows.Forms.Label
		Me._Label1_2 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.btnGroup = New System.Windows.Forms.Button
		Me.CmbGroup = New System.Windows.Forms.ComboBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.grdList = New C1.Win.C1FlexGrid.C1FlexGrid
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'LblInputer
		'
		Me.LblInputer.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblInputer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblInputer.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblInputer.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblInputer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblInputer.Location = New System.Drawing.Point(340, 60)
		Me.LblInputer.Name = "LblInputer"
		Me.LblInputer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblInputer.Size = New System.Drawing.Size(176, 22)
		Me.LblInputer.TabIndex = 14
		Me.ToolTip1.SetToolTip(Me.LblInputer, "修正はできません。修正する場合は事業者情報から修正してください。")
		'
		'LblMonth
		'
		Me.LblMonth.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblMonth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblMonth.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblMonth.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblMonth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblMonth.Location = New System.Drawing.Point(428, 32)
		Me.LblMonth.Name = "LblMonth"
		Me.LblMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblMonth.Size = New System.Drawing.Size(63, 21)
		Me.LblMonth.TabIndex = 13
		Me.LblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ToolTip1.SetToolTip(Me.LblMonth, "修正はできません。")
		'
		'LblYear
		'
		Me.LblYear.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblYear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblYear.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblYear.Location = New System.Drawing.Point(340, 32)
		Me.LblYear.Name = "LblYear"
		Me.LblYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblYear.Size = New System.Drawing.Size(63, 21)
		Me.LblYear.TabIndex = 12
		Me.LblYear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ToolTip1.SetToolTip(Me.LblYear, "修正はできません。")
		'
		'LblTouroku
		'
		Me.LblTouroku.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblTouroku.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblTouroku.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblTouroku.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblTouroku.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblTouroku.Location = New System.Drawing.Point(340, 4)
		Me.LblTouroku.Name = "LblTouroku"
		Me.LblTouroku.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblTouroku.Size = New System.Drawing.Size(176, 22)
		Me.LblTouroku.TabIndex = 11
		Me.LblTouroku.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ToolTip1.SetToolTip(Me.LblTouroku, "修正はできません。修正する場合は新たに事業者情報を作成してください。")
		'
		'LblJigyousyo
		'
		Me.LblJigyousyo.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblJigyousyo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblJigyousyo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblJigyousyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblJigyousyo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblJigyousyo.Location = New System.Drawing.Point(544, 32)
		Me.LblJigyousyo.Name = "LblJigyousyo"
		Me.LblJigyousyo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblJigyousyo.Size = New System.Drawing.Size(272, 22)
		Me.LblJigyousyo.TabIndex = 20
		Me.ToolTip1.SetToolTip(Me.LblJigyousyo, "修正はできません。修正する場合は事業者情報から修正してください。")
		'
		'LblMotouri
		'
		Me.LblMotouri.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblMotouri.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblMotouri.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblMotouri.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblMotouri.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblMotouri.Location = New System.Drawing.Point(584, 60)
		Me.LblMotouri.Name = "LblMotouri"
		Me.LblMotouri.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblMotouri.Size = New System.Drawing.Size(232, 22)
		Me.LblMotouri.TabIndex = 21
		Me.ToolTip1.SetToolTip(Me.LblMotouri, "修正はできません。修正する場合は事業者情報から修正してください。")
		'
		'LblKei
		'
		Me.LblKei.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblKei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblKei.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblKei.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblKei.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblKei.Location = New System.Drawing.Point(692, 376)
		Me.LblKei.Name = "LblKei"
		Me.LblKei.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblKei.Size = New System.Drawing.Size(124, 21)
		Me.LblKei.TabIndex = 23
		Me.LblKei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.LblKei, "購入数量の合計を表示します")
		'
		'lblAdr
		'
		Me.lblAdr.BackColor = System.Drawing.SystemColors.ControlLight
		Me.lblAdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAdr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAdr.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblAdr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAdr.Location = New System.Drawing.Point(12, 60)
		Me.lblAdr.Name = "lblAdr"
		Me.lblAdr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAdr.Size = New System.Drawing.Size(232, 22)
		Me.lblAdr.TabIndex = 29
		Me.ToolTip1.SetToolTip(Me.lblAdr, "修正はできません。修正する場合は事業者情報から修正してください。")
		Me.lblAdr.Visible = False
		'
		'lblCyokukin
		'
		Me.lblCyokukin.BackColor = System.Drawing.SystemColors.ControlLight
		Me.lblCyokukin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCyokukin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCyokukin.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblCyokukin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCyokukin.Location = New System.Drawing.Point(12, 32)
		Me.lblCyokukin.Name = "lblCyokukin"
		Me.lblCyokukin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCyokukin.Size = New System.Drawing.Size(232, 22)
		Me.lblCyokukin.TabIndex = 30
		Me.ToolTip1.SetToolTip(Me.lblCyokukin, "修正はできません。修正する場合は事業者情報から修正してください。")
		Me.lblCyokukin.Visible = False
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(604, 380)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(88, 19)
		Me.Label6.TabIndex = 24
		Me.Label6.Text = "購入数量計"
		Me.ToolTip1.SetToolTip(Me.Label6, "購入数量の合計を表示します")
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(456, 380)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(72, 19)
		Me.Label7.TabIndex = 32
		Me.Label7.Text = "登録件数"
		Me.ToolTip1.SetToolTip(Me.Label7, "購入数量まで入力のあったものの件数を表示します")
		'
		'lblTourokuKensuu
		'
		Me.lblTourokuKensuu.BackColor = System.Drawing.SystemColors.ControlLight
		Me.lblTourokuKensuu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTourokuKensuu.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTourokuKensuu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblTourokuKensuu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTourokuKensuu.Location = New System.Drawing.Point(532, 376)
		Me.lblTourokuKensuu.Name = "lblTourokuKensuu"
		Me.lblTourokuKensuu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTourokuKensuu.Size = New System.Drawing.Size(64, 21)
		Me.lblTourokuKensuu.TabIndex = 31
		Me.lblTourokuKensuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.lblTourokuKensuu, "購入数量まで入力のあったものの件数を表示します")
		'
		'CmdKounyu
		'
		Me.CmdKounyu.BackColor = System.Drawing.SystemColors.Control
		Me.CmdKounyu.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdKounyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdKounyu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdKounyu.Location = New System.Drawing.Point(296, 444)
		Me.CmdKounyu.Name = "CmdKounyu"
		Me.CmdKounyu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdKounyu.Size = New System.Drawing.Size(153, 31)
		Me.CmdKounyu.TabIndex = 5
		Me.CmdKounyu.Text = "購入者情報新規入力"
		'
		'CmdPrint
		'
		Me.CmdPrint.BackColor = System.Drawing.SystemColors.Control
		Me.CmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdPrint.Location = New System.Drawing.Point(536, 444)
		Me.CmdPrint.Name = "CmdPrint"
		Me.CmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdPrint.Size = New System.Drawing.Size(81, 31)
		Me.CmdPrint.TabIndex = 6
		Me.CmdPrint.Text = "印　刷"
		'
		'CmdInsert
		'
		Me.CmdInsert.BackColor = System.Drawing.SystemColors.Control
		Me.CmdInsert.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdInsert.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdInsert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdInsert.Location = New System.Drawing.Point(104, 444)
		Me.CmdInsert.Name = "CmdInsert"
		Me.CmdInsert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdInsert.Size = New System.Drawing.Size(81, 31)
		Me.CmdInsert.TabIndex = 3
		Me.CmdInsert.Text = "行の挿入"
		'
		'CmdDelete
		'
		Me.CmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.CmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdDelete.Location = New System.Drawing.Point(200, 444)
		Me.CmdDelete.Name = "CmdDelete"
		Me.CmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdDelete.Size = New System.Drawing.Size(81, 31)
		Me.CmdDelete.TabIndex = 4
		Me.CmdDelete.Text = "行の削除"
		'
		'CmdAll
		'
		Me.CmdAll.BackColor = System.Drawing.SystemColors.Control
		Me.CmdAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdAll.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdAll.Location = New System.Drawing.Point(8, 444)
		Me.CmdAll.Name = "CmdAll"
		Me.CmdAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdAll.Size = New System.Drawing.Size(81, 31)
		Me.CmdAll.TabIndex = 2
		Me.CmdAll.Text = "一括入力"
		'
		'CmdReturn
		'
		Me.CmdReturn.BackColor = System.Drawing.SystemColors.Control
		Me.CmdReturn.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdReturn.Location = New System.Drawing.Point(728, 444)
		Me.CmdReturn.Name = "CmdReturn"
		Me.CmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdReturn.Size = New System.Drawing.Size(83, 31)
		Me.CmdReturn.TabIndex = 0
		Me.CmdReturn.Text = "戻　　る"
		'
		'CmdSave
		'
		Me.CmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.CmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdSave.Location = New System.Drawing.Point(632, 444)
		Me.CmdSave.Name = "CmdSave"
		Me.CmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdSave.Size = New System.Drawing.Size(81, 31)
		Me.CmdSave.TabIndex = 7
		Me.CmdSave.Text = "保　存"
		'
		'_Label1_5
		'
		Me._Label1_5.AutoSize = True
		Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
		Me._Label1_5.Location = New System.Drawing.Point(252, 64)
		Me._Label1_5.Name = "_Label1_5"
		Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_5.Size = New System.Drawing.Size(88, 19)
		Me._Label1_5.TabIndex = 7
		Me._Label1_5.Text = "入力担当者"
		'
		'_Label1_1
		'
		Me._Label1_1.AutoSize = True
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(252, 4)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(72, 19)
		Me._Label1_1.TabIndex = 6
		Me._Label1_1.Text = "登録番号"
		'
		'_Label1_3
		'
		Me._Label1_3.AutoSize = True
		Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
		Me._Label1_3.Location = New System.Drawing.Point(492, 36)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(21, 18)
		Me._Label1_3.TabIndex = 5
		Me._Label1_3.Text = "月"
		'
		'_Label1_2
		'
		Me._Label1_2.AutoSize = True
		Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
		Me._Label1_2.Location = New System.Drawing.Point(404, 36)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(21, 18)
		Me._Label1_2.TabIndex = 4
		Me._Label1_2.Text = "年"
		'
		'_Label1_0
		'
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(252, 36)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(55, 19)
		Me._Label1_0.TabIndex = 1
		Me._Label1_0.Text = "作成月"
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
		Me.Label2.Size = New System.Drawing.Size(125, 22)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "総括表の作成"
		'
		'Label1
		'
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(528, 8)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(105, 19)
		Me.Label3.TabIndex = 18
		Me.Label3.Text = "登録事業所名"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(528, 64)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(55, 19)
		Me.Label4.TabIndex = 19
		Me.Label4.Text = "元売名"
		'
		'btnGroup
		'
		Me.btnGroup.BackColor = System.Drawing.SystemColors.Control
		Me.btnGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnGroup.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.btnGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnGroup.Location = New System.Drawing.Point(8, 404)
		Me.btnGroup.Name = "btnGroup"
		Me.btnGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnGroup.Size = New System.Drawing.Size(140, 31)
		Me.btnGroup.TabIndex = 26
		Me.btnGroup.Text = "グループ一括登録"
		'
		'CmbGroup
		'
		Me.CmbGroup.BackColor = System.Drawing.SystemColors.Window
		Me.CmbGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmbGroup.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CmbGroup.Location = New System.Drawing.Point(112, 376)
		Me.CmbGroup.Name = "CmbGroup"
		Me.CmbGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbGroup.Size = New System.Drawing.Size(216, 23)
		Me.CmbGroup.TabIndex = 28
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(12, 380)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(98, 18)
		Me.Label5.TabIndex = 27
		Me.Label5.Text = "グループ選択"
		'
		'grdList
		'
		Me.grdList.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.grdList.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.grdList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.grdList.Location = New System.Drawing.Point(8, 92)
		Me.grdList.Name = "grdList"
		Me.grdList.Rows.DefaultSize = 16
		Me.grdList.Size = New System.Drawing.Size(808, 276)
		Me.grdList.TabIndex = 33
		'
		'S_hyou
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(830, 485)
		Me.Controls.Add(Me.grdList)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.lblTourokuKensuu)
		Me.Controls.Add(Me.lblCyokukin)
		Me.Controls.Add(Me.lblAdr)
		Me.Controls.Add(Me.CmbGroup)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me._Label1_5)
		Me.Controls.Add(Me._Label1_1)
		Me.Controls.Add(Me._Label1_3)
		Me.Controls.Add(Me._Label1_2)
		Me.Controls.Add(Me._Label1_0)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.btnGroup)
		Me.Controls.Add(Me.LblKei)
		Me.Controls.Add(Me.LblMotouri)
		Me.Controls.Add(Me.LblJigyousyo)
		Me.Controls.Add(Me.CmdKounyu)
		Me.Controls.Add(Me.CmdPrint)
		Me.Controls.Add(Me.CmdInsert)
		Me.Controls.Add(Me.CmdDelete)
		Me.Controls.Add(Me.CmdAll)
		Me.Controls.Add(Me.CmdReturn)
		Me.Controls.Add(Me.CmdSave)
		Me.Controls.Add(Me.LblInputer)
		Me.Controls.Add(Me.LblMonth)
		Me.Controls.Add(Me.LblYear)
		Me.Controls.Add(Me.LblTouroku)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(311, 295)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "S_hyou"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "総括表作成支援システム　～総括表の作成～"
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
