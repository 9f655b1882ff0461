Partial Class S_Meisai2
#Region "Windows フォーム デザイナによって生成されたコード "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso Not components Is Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._Txtdetail_4 = New System.Windows.Forms.TextBox
		Me._Txtdetail_3 = New System.Windows.Forms.TextBox
		Me._Txtdetail_2 = New System.Windows.Forms.TextBox
		Me.LblYear = New System.Windows.Forms.Label
		Me.LblMonth = New System.Windows.Forms.Label
		Me.CmbSinki = New System.Windows.Forms.Button
		Me.CmdDelete = New System.Windows.Forms.Button
		Me._Txtdetail_0 = New System.Windows.Forms.TextBox
		Me.CmdInsert = New System.Windows.Forms.Button
		Me.CmbKounyu = New System.Windows.Forms.ComboBox
		Me.grdList = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.cmdReturn = New System.Windows.Forms.Button
		Me.CmdSave = New System.Windows.Forms.Button
		Me._Label1_9 = New System.Windows.Forms.Label
		Me.LblKei = New System.Windows.Forms.Label
		Me._Label1_3 = New System.Windows.Forms.Label
		Me._Label1_5 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me._Label1_2 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Txtdetail = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.CmbGroup = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me._Label1_6 = New System.Windows.Forms.Label
		Me._Label1_7 = New System.Windows.Forms.Label
		Me._Label1_4 = New System.Windows.Forms.Label
		CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Txtdetail, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_Txtdetail_4
		'
		Me._Txtdetail_4.AcceptsReturn = True
		Me._Txtdetail_4.AutoSize = False
		Me._Txtdetail_4.BackColor = System.Drawing.SystemColors.Window
		Me._Txtdetail_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Txtdetail_4.Enabled = False
		Me._Txtdetail_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Txtdetail_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Txtdetail.SetIndex(Me._Txtdetail_4, CType(4, Short))
		Me._Txtdetail_4.Location = New System.Drawing.Point(80, 156)
		Me._Txtdetail_4.MaxLength = 0
		Me._Txtdetail_4.Name = "_Txtdetail_4"
		Me._Txtdetail_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Txtdetail_4.Size = New System.Drawing.Size(396, 23)
		Me._Txtdetail_4.TabIndex = 7
		Me._Txtdetail_4.Text = ""
		Me.ToolTip1.SetToolTip(Me._Txtdetail_4, "修正はできません。修正する場合は購入者情報から修正してください。")
		'
		'_Txtdetail_3
		'
		Me._Txtdetail_3.AcceptsReturn = True
		Me._Txtdetail_3.AutoSize = False
		Me._Txtdetail_3.BackColor = System.Drawing.SystemColors.Window
		Me._Txtdetail_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Txtdetail_3.Enabled = False
		Me._Txtdetail_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Txtdetail_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Txtdetail.SetIndex(Me._Txtdetail_3, CType(3, Short))
		Me._Txtdetail_3.Location = New System.Drawing.Point(80, 128)
		Me._Txtdetail_3.MaxLength = 0
		Me._Txtdetail_3.Name = "_Txtdetail_3"
		Me._Txtdetail_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Txtdetail_3.Size = New System.Drawing.Size(209, 23)
		Me._Txtdetail_3.TabIndex = 5
		Me._Txtdetail_3.Text = ""
		Me.ToolTip1.SetToolTip(Me._Txtdetail_3, "修正はできません。修正する場合は購入者情報から修正してください。")
		'
		'_Txtdetail_2
		'
		Me._Txtdetail_2.AcceptsReturn = True
		Me._Txtdetail_2.AutoSize = False
		Me._Txtdetail_2.BackColor = System.Drawing.SystemColors.Window
		Me._Txtdetail_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Txtdetail_2.Enabled = False
		Me._Txtdetail_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Txtdetail_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Txtdetail.SetIndex(Me._Txtdetail_2, CType(2, Short))
		Me._Txtdetail_2.Location = New System.Drawing.Point(80, 100)
		Me._Txtdetail_2.MaxLength = 0
		Me._Txtdetail_2.Name = "_Txtdetail_2"
		Me._Txtdetail_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Txtdetail_2.Size = New System.Drawing.Size(396, 23)
		Me._Txtdetail_2.TabIndex = 1
		Me._Txtdetail_2.Text = ""
		Me.ToolTip1.SetToolTip(Me._Txtdetail_2, "修正はできません。修正する場合は購入者情報から修正してください。")
		'
		'LblYear
		'
		Me.LblYear.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblYear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblYear.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblYear.Location = New System.Drawing.Point(312, 7)
		Me.LblYear.Name = "LblYear"
		Me.LblYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblYear.Size = New System.Drawing.Size(63, 22)
		Me.LblYear.TabIndex = 17
		Me.ToolTip1.SetToolTip(Me.LblYear, "修正はできません。修正する場合は購入者情報から修正してください。")
		Me.LblYear.Visible = False
		'
		'LblMonth
		'
		Me.LblMonth.BackColor = System.Drawing.SystemColors.ControlLight
		Me.LblMonth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblMonth.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblMonth.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblMonth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblMonth.Location = New System.Drawing.Point(400, 7)
		Me.LblMonth.Name = "LblMonth"
		Me.LblMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblMonth.Size = New System.Drawing.Size(63, 22)
		Me.LblMonth.TabIndex = 16
		Me.ToolTip1.SetToolTip(Me.LblMonth, "修正はできません。修正する場合は購入者情報から修正してください。")
		Me.LblMonth.Visible = False
		'
		'CmbSinki
		'
		Me.CmbSinki.BackColor = System.Drawing.SystemColors.Control
		Me.CmbSinki.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbSinki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmbSinki.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmbSinki.Location = New System.Drawing.Point(292, 56)
		Me.CmbSinki.Name = "CmbSinki"
		Me.CmbSinki.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbSinki.Size = New System.Drawing.Size(184, 32)
		Me.CmbSinki.TabIndex = 23
		Me.CmbSinki.Text = "購入者情報の新規入力"
		Me.CmbSinki.Visible = False
		'
		'CmdDelete
		'
		Me.CmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.CmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdDelete.Location = New System.Drawing.Point(96, 443)
		Me.CmdDelete.Name = "CmdDelete"
		Me.CmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdDelete.Size = New System.Drawing.Size(81, 31)
		Me.CmdDelete.TabIndex = 15
		Me.CmdDelete.Text = "行の削除"
		'
		'_Txtdetail_0
		'
		Me._Txtdetail_0.AcceptsReturn = True
		Me._Txtdetail_0.AutoSize = False
		Me._Txtdetail_0.BackColor = System.Drawing.SystemColors.Window
		Me._Txtdetail_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._Txtdetail_0.Enabled = False
		Me._Txtdetail_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Txtdetail_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Txtdetail.SetIndex(Me._Txtdetail_0, CType(0, Short))
		Me._Txtdetail_0.Location = New System.Drawing.Point(116, 8)
		Me._Txtdetail_0.MaxLength = 0
		Me._Txtdetail_0.Name = "_Txtdetail_0"
		Me._Txtdetail_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Txtdetail_0.Size = New System.Drawing.Size(81, 24)
		Me._Txtdetail_0.TabIndex = 14
		Me._Txtdetail_0.Text = ""
		Me._Txtdetail_0.Visible = False
		'
		'CmdInsert
		'
		Me.CmdInsert.BackColor = System.Drawing.SystemColors.Control
		Me.CmdInsert.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdInsert.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdInsert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdInsert.Location = New System.Drawing.Point(8, 443)
		Me.CmdInsert.Name = "CmdInsert"
		Me.CmdInsert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdInsert.Size = New System.Drawing.Size(81, 31)
		Me.CmdInsert.TabIndex = 13
		Me.CmdInsert.Text = "行の挿入"
		'
		'CmbKounyu
		'
		Me.CmbKounyu.BackColor = System.Drawing.SystemColors.Window
		Me.CmbKounyu.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbKounyu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmbKounyu.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmbKounyu.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CmbKounyu.Location = New System.Drawing.Point(80, 72)
		Me.CmbKounyu.Name = "CmbKounyu"
		Me.CmbKounyu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbKounyu.Size = New System.Drawing.Size(193, 23)
		Me.CmbKounyu.TabIndex = 11
		'
		'grdList
		'
		Me.grdList.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.grdList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.grdList.Location = New System.Drawing.Point(8, 214)
		Me.grdList.Name = "grdList"
		Me.grdList.Rows.DefaultSize = 16
		Me.grdList.Size = New System.Drawing.Size(473, 171)
		Me.grdList.TabIndex = 10
		'
		'cmdReturn
		'
		Me.cmdReturn.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReturn.Location = New System.Drawing.Point(400, 443)
		Me.cmdReturn.Name = "cmdReturn"
		Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReturn.Size = New System.Drawing.Size(83, 31)
		Me.cmdReturn.TabIndex = 4
		Me.cmdReturn.Text = "戻　　る"
		'
		'CmdSave
		'
		Me.CmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.CmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdSave.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdSave.Location = New System.Drawing.Point(312, 443)
		Me.CmdSave.Name = "CmdSave"
		Me.CmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdSave.Size = New System.Drawing.Size(81, 31)
		Me.CmdSave.TabIndex = 3
		Me.CmdSave.Text = "作　成"
		'
		'_Label1_9
		'
		Me._Label1_9.AutoSize = True
		Me._Label1_9.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_9, CType(9, Short))
		Me._Label1_9.Location = New System.Drawing.Point(280, 406)
		Me._Label1_9.Name = "_Label1_9"
		Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_9.Size = New System.Drawing.Size(83, 18)
		Me._Label1_9.TabIndex = 22
		Me._Label1_9.Text = "購入数量計"
		'
		'LblKei
		'
		Me.LblKei.BackColor = System.Drawing.SystemColors.Window
		Me.LblKei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblKei.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblKei.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblKei.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblKei.Location = New System.Drawing.Point(368, 399)
		Me.LblKei.Name = "LblKei"
		Me.LblKei.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblKei.Size = New System.Drawing.Size(112, 25)
		Me.LblKei.TabIndex = 21
		Me.LblKei.Text = "12,345,678"
		Me.LblKei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'_Label1_3
		'
		Me._Label1_3.AutoSize = True
		Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
		Me._Label1_3.Location = New System.Drawing.Point(8, 192)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(83, 18)
		Me._Label1_3.TabIndex = 12
		Me._Label1_3.Text = "購入リスト"
		'
		'_Label1_5
		'
		Me._Label1_5.AutoSize = True
		Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
		Me._Label1_5.Location = New System.Drawing.Point(8, 160)
		Me._Label1_5.Name = "_Label1_5"
		Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_5.Size = New System.Drawing.Size(67, 18)
		Me._Label1_5.TabIndex = 9
		Me._Label1_5.Text = "所属組合"
		'
		'_Label1_1
		'
		Me._Label1_1.AutoSize = True
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(8, 76)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(52, 18)
		Me._Label1_1.TabIndex = 8
		Me._Label1_1.Text = "購入者"
		'
		'_Label1_2
		'
		Me._Label1_2.AutoSize = True
		Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
		Me._Label1_2.Location = New System.Drawing.Point(8, 132)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(52, 18)
		Me._Label1_2.TabIndex = 6
		Me._Label1_2.Text = "ＴＥＬ"
		'
		'_Label1_0
		'
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(8, 104)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(52, 18)
		Me._Label1_0.TabIndex = 2
		Me._Label1_0.Text = "住　所"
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
		Me.Label2.Size = New System.Drawing.Size(85, 22)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "一括入力"
		'
		'CmbGroup
		'
		Me.CmbGroup.BackColor = System.Drawing.SystemColors.Window
		Me.CmbGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmbGroup.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CmbGroup.Location = New System.Drawing.Point(80, 44)
		Me.CmbGroup.Name = "CmbGroup"
		Me.CmbGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmbGroup.Size = New System.Drawing.Size(193, 23)
		Me.CmbGroup.TabIndex = 25
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 48)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(67, 18)
		Me.Label3.TabIndex = 24
		Me.Label3.Text = "グループ"
		'
		'_Label1_6
		'
		Me._Label1_6.AutoSize = True
		Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_6.Location = New System.Drawing.Point(376, 15)
		Me._Label1_6.Name = "_Label1_6"
		Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_6.Size = New System.Drawing.Size(21, 18)
		Me._Label1_6.TabIndex = 19
		Me._Label1_6.Text = "年"
		Me._Label1_6.Visible = False
		'
		'_Label1_7
		'
		Me._Label1_7.AutoSize = True
		Me._Label1_7.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_7.Location = New System.Drawing.Point(256, 8)
		Me._Label1_7.Name = "_Label1_7"
		Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_7.Size = New System.Drawing.Size(55, 19)
		Me._Label1_7.TabIndex = 20
		Me._Label1_7.Text = "作成月"
		Me._Label1_7.Visible = False
		'
		'_Label1_4
		'
		Me._Label1_4.AutoSize = True
		Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_4.Location = New System.Drawing.Point(464, 15)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(21, 18)
		Me._Label1_4.TabIndex = 18
		Me._Label1_4.Text = "月"
		Me._Label1_4.Visible = False
		'
		'S_Meisai2
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(493, 480)
		Me.Controls.Add(Me.CmbGroup)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.CmbSinki)
		Me.Controls.Add(Me.CmdDelete)
		Me.Controls.Add(Me._Txtdetail_0)
		Me.Controls.Add(Me.CmdInsert)
		Me.Controls.Add(Me.CmbKounyu)
		Me.Controls.Add(Me.grdList)
		Me.Controls.Add(Me._Txtdetail_4)
		Me.Controls.Add(Me._Txtdetail_3)
		Me.Controls.Add(Me.cmdReturn)
		Me.Controls.Add(Me.CmdSave)
		Me.Controls.Add(Me._Txtdetail_2)
		Me.Controls.Add(Me._Label1_9)
		Me.Controls.Add(Me.LblKei)
		Me.Controls.Add(Me._Label1_7)
		Me.Controls.Add(Me._Label1_6)
		Me.Controls.Add(Me._Label1_4)
		Me.Controls.Add(Me.LblYear)
		Me.Controls.Add(Me.LblMonth)
		Me.Controls.Add(Me._Label1_3)
		Me.Controls.Add(Me._Label1_5)
		Me.Controls.Add(Me._Label1_1)
		Me.Controls.Add(Me._Label1_2)
		Me.Controls.Add(Me._Label1_0)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(311, 295)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "S_Meisai2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "総括表作成支援システム　～明細の作成（一括入力）～"
		CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Txtdetail, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents CmbSinki As System.Windows.Forms.Button
	Public WithEvents CmdDelete As System.Windows.Forms.Button
	Public WithEvents _Txtdetail_0 As System.Windows.Forms.TextBox
	Public WithEvents CmdInsert As System.Windows.Forms.Button
	Public WithEvents CmbKounyu As System.Windows.Forms.ComboBox
	Public WithEvents grdList As C1.Win.C1FlexGrid.C1FlexGrid
	Public WithEvents _Txtdetail_4 As System.Windows.Forms.TextBox
	Public WithEvents _Txtdetail_3 As System.Windows.Forms.TextBox
	Public WithEvents cmdReturn As System.Windows.Forms.Button
	Public WithEvents CmdSave As System.Windows.Forms.Button
	Public WithEvents _Txtdetail_2 As System.Windows.Forms.TextBox
	Public WithEvents _Label1_9 As System.Windows.Forms.Label
	Public WithEvents LblKei As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Txtdetail As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents CmbGroup As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents _Label1_6 As System.Windows.Forms.Label
	Public WithEvents _Label1_7 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents LblYear As System.Windows.Forms.Label
	Public WithEvents LblMonth As System.Windows.Forms.Label
#End Region 
End Class
