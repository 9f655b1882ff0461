Partial Class J_syusei
#Region "Windows フォーム デザイナ生成コード "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._TxtDetail_10 = New System.Windows.Forms.TextBox
        Me._TxtDetail_9 = New System.Windows.Forms.TextBox
        Me.CmdUpdate = New System.Windows.Forms.Button
        Me._TxtDetail_8 = New System.Windows.Forms.TextBox
        Me._TxtDetail_7 = New System.Windows.Forms.TextBox
        Me._TxtDetail_1 = New System.Windows.Forms.TextBox
        Me._TxtDetail_5 = New System.Windows.Forms.TextBox
        Me._TxtDetail_4 = New System.Windows.Forms.TextBox
        Me._TxtDetail_3 = New System.Windows.Forms.TextBox
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.CmdDelete = New System.Windows.Forms.Button
        Me._TxtDetail_2 = New System.Windows.Forms.TextBox
        Me._Label1_14 = New System.Windows.Forms.Label
        Me._Label1_11 = New System.Windows.Forms.Label
        Me._Label1_10 = New System.Windows.Forms.Label
        Me._Label1_9 = New System.Windows.Forms.Label
        Me._Label1_8 = New System.Windows.Forms.Label
        Me._Label1_7 = New System.Windows.Forms.Label
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label1_5 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.TxtDetail = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me._TxtDetail_6 = New System.Windows.Forms.TextBox
        Me._Label1_13 = New System.Windows.Forms.Label
        Me._Label1_12 = New System.Windows.Forms.Label
        Me._TxtDetail_11 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_TxtDetail_10
        '
        Me._TxtDetail_10.AcceptsReturn = True
        Me._TxtDetail_10.AutoSize = False
        Me._TxtDetail_10.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDetail.SetIndex(Me._TxtDetail_10, CType(10, Short))
        Me._TxtDetail_10.Location = New System.Drawing.Point(316, 184)
        Me._TxtDetail_10.MaxLength = 0
        Me._TxtDetail_10.Name = "_TxtDetail_10"
        Me._TxtDetail_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_10.Size = New System.Drawing.Size(65, 23)
        Me._TxtDetail_10.TabIndex = 8
        Me._TxtDetail_10.Text = "Text1"
        '
        '_TxtDetail_9
        '
        Me._TxtDetail_9.AcceptsReturn = True
        Me._TxtDetail_9.AutoSize = False
        Me._TxtDetail_9.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDetail.SetIndex(Me._TxtDetail_9, CType(9, Short))
        Me._TxtDetail_9.Location = New System.Drawing.Point(220, 184)
        Me._TxtDetail_9.MaxLength = 0
        Me._TxtDetail_9.Name = "_TxtDetail_9"
        Me._TxtDetail_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_9.Size = New System.Drawing.Size(65, 23)
        Me._TxtDetail_9.TabIndex = 7
        Me._TxtDetail_9.Text = "Text1"
        '
        'CmdUpdate
        '
        Me.CmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.CmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdUpdate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdUpdate.Location = New System.Drawing.Point(360, 392)
        Me.CmdUpdate.Name = "CmdUpdate"
        Me.CmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdUpdate.Size = New System.Drawing.Size(97, 30)
        Me.CmdUpdate.TabIndex = 11
        Me.CmdUpdate.Text = "修　正"
        '
        '_TxtDetail_8
        '
        Me._TxtDetail_8.AcceptsReturn = True
        Me._TxtDetail_8.AutoSize = False
        Me._TxtDetail_8.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_8.Enabled = False
        Me._TxtDetail_8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDetail.SetIndex(Me._TxtDetail_8, CType(8, Short))
        Me._TxtDetail_8.Location = New System.Drawing.Point(316, 37)
        Me._TxtDetail_8.MaxLength = 0
        Me._TxtDetail_8.Name = "_TxtDetail_8"
        Me._TxtDetail_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_8.Size = New System.Drawing.Size(72, 23)
        Me._TxtDetail_8.TabIndex = 3
        Me._TxtDetail_8.Text = "Text1"
        '
        '_TxtDetail_7
        '
        Me._TxtDetail_7.AcceptsReturn = True
        Me._TxtDetail_7.AutoSize = False
        Me._TxtDetail_7.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_7.Enabled = False
        Me._TxtDetail_7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDetail.SetIndex(Me._TxtDetail_7, CType(7, Short))
        Me._TxtDetail_7.Location = New System.Drawing.Point(220, 37)
        Me._TxtDetail_7.MaxLength = 0
        Me._TxtDetail_7.Name = "_TxtDetail_7"
        Me._TxtDetail_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_7.Size = New System.Drawing.Size(65, 23)
        Me._TxtDetail_7.TabIndex = 2
        Me._TxtDetail_7.Text = "Text1"
        '
        '_TxtDetail_1
        '
        Me._TxtDetail_1.AcceptsReturn = True
        Me._TxtDetail_1.AutoSize = False
        Me._TxtDetail_1.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_1.Enabled = False
        Me._TxtDetail_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDetail.SetIndex(Me._TxtDetail_1, CType(1, Short))
        Me._TxtDetail_1.Location = New System.Drawing.Point(124, 37)
        Me._TxtDetail_1.MaxLength = 0
        Me._TxtDetail_1.Name = "_TxtDetail_1"
        Me._TxtDetail_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_1.Size = New System.Drawing.Size(65, 23)
        Me._TxtDetail_1.TabIndex = 1
        Me._TxtDetail_1.Text = "Text1"
        '
        '_TxtDetail_5
        '
        Me._TxtDetail_5.AcceptsReturn = True
        Me._TxtDetail_5.AutoSize = False
        Me._TxtDetail_5.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_5.Enabled = False
        Me._TxtDetail_5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtDetail.SetIndex(Me._TxtDetail_5, CType(5, Short))
        Me._TxtDetail_5.Location = New System.Drawing.Point(124, 88)
        Me._TxtDetail_5.MaxLength = 0
        Me._TxtDetail_5.Name = "_TxtDetail_5"
        Me._TxtDetail_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_5.Size = New System.Drawing.Size(177, 23)
        Me._TxtDetail_5.TabIndex = 14
        Me._TxtDetail_5.Text = "Text1"
        '
        '_TxtDetail_4
        '
        Me._TxtDetail_4.AcceptsReturn = True
        Me._TxtDetail_4.AutoSize = False
        Me._TxtDetail_4.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtDetail.SetIndex(Me._TxtDetail_4, CType(4, Short))
        Me._TxtDetail_4.Location = New System.Drawing.Point(124, 184)
        Me._TxtDetail_4.MaxLength = 0
        Me._TxtDetail_4.Name = "_TxtDetail_4"
        Me._TxtDetail_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_4.Size = New System.Drawing.Size(65, 23)
        Me._TxtDetail_4.TabIndex = 6
        Me._TxtDetail_4.Text = "Text1"
        '
        '_TxtDetail_3
        '
        Me._TxtDetail_3.AcceptsReturn = True
        Me._TxtDetail_3.AutoSize = False
        Me._TxtDetail_3.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtDetail.SetIndex(Me._TxtDetail_3, CType(3, Short))
        Me._TxtDetail_3.Location = New System.Drawing.Point(124, 152)
        Me._TxtDetail_3.MaxLength = 0
        Me._TxtDetail_3.Name = "_TxtDetail_3"
        Me._TxtDetail_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_3.Size = New System.Drawing.Size(473, 23)
        Me._TxtDetail_3.TabIndex = 5
        Me._TxtDetail_3.Text = "Text1"
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(584, 392)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(99, 31)
        Me.cmdReturn.TabIndex = 13
        Me.cmdReturn.Text = "戻　　る"
        '
        'CmdDelete
        '
        Me.CmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDelete.Location = New System.Drawing.Point(472, 392)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDelete.Size = New System.Drawing.Size(97, 30)
        Me.CmdDelete.TabIndex = 12
        Me.CmdDelete.Text = "削　除"
        '
        '_TxtDetail_2
        '
        Me._TxtDetail_2.AcceptsReturn = True
        Me._TxtDetail_2.AutoSize = False
        Me._TxtDetail_2.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtDetail.SetIndex(Me._TxtDetail_2, CType(2, Short))
        Me._TxtDetail_2.Location = New System.Drawing.Point(124, 120)
        Me._TxtDetail_2.MaxLength = 0
        Me._TxtDetail_2.Name = "_TxtDetail_2"
        Me._TxtDetail_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_2.Size = New System.Drawing.Size(473, 23)
        Me._TxtDetail_2.TabIndex = 4
        Me._TxtDetail_2.Text = "Text1"
        '
        '_Label1_14
        '
        Me._Label1_14.AutoSize = True
        Me._Label1_14.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_14, CType(14, Short))
        Me._Label1_14.Location = New System.Drawing.Point(20, 220)
        Me._Label1_14.Name = "_Label1_14"
        Me._Label1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_14.Size = New System.Drawing.Size(98, 18)
        Me._Label1_14.TabIndex = 29
        Me._Label1_14.Text = "二者三者四者"
        '
        '_Label1_11
        '
        Me._Label1_11.AutoSize = True
        Me._Label1_11.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_11, CType(11, Short))
        Me._Label1_11.Location = New System.Drawing.Point(292, 188)
        Me._Label1_11.Name = "_Label1_11"
        Me._Label1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_11.Size = New System.Drawing.Size(21, 18)
        Me._Label1_11.TabIndex = 26
        Me._Label1_11.Text = "－"
        '
        '_Label1_10
        '
        Me._Label1_10.AutoSize = True
        Me._Label1_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_10, CType(10, Short))
        Me._Label1_10.Location = New System.Drawing.Point(196, 188)
        Me._Label1_10.Name = "_Label1_10"
        Me._Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_10.Size = New System.Drawing.Size(21, 18)
        Me._Label1_10.TabIndex = 25
        Me._Label1_10.Text = "－"
        '
        '_Label1_9
        '
        Me._Label1_9.AutoSize = True
        Me._Label1_9.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_9, CType(9, Short))
        Me._Label1_9.Location = New System.Drawing.Point(324, 66)
        Me._Label1_9.Name = "_Label1_9"
        Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_9.Size = New System.Drawing.Size(91, 15)
        Me._Label1_9.TabIndex = 24
        Me._Label1_9.Text = "（元売コード）"
        '
        '_Label1_8
        '
        Me._Label1_8.AutoSize = True
        Me._Label1_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_8, CType(8, Short))
        Me._Label1_8.Location = New System.Drawing.Point(236, 66)
        Me._Label1_8.Name = "_Label1_8"
        Me._Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_8.Size = New System.Drawing.Size(79, 15)
        Me._Label1_8.TabIndex = 23
        Me._Label1_8.Text = "（業者番号）"
        '
        '_Label1_7
        '
        Me._Label1_7.AutoSize = True
        Me._Label1_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_7, CType(7, Short))
        Me._Label1_7.Location = New System.Drawing.Point(140, 66)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(79, 15)
        Me._Label1_7.TabIndex = 22
        Me._Label1_7.Text = "（県コード）"
        '
        '_Label1_6
        '
        Me._Label1_6.AutoSize = True
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(292, 40)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(21, 18)
        Me._Label1_6.TabIndex = 21
        Me._Label1_6.Text = "－"
        '
        '_Label1_5
        '
        Me._Label1_5.AutoSize = True
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(196, 40)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(21, 18)
        Me._Label1_5.TabIndex = 20
        Me._Label1_5.Text = "－"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(20, 40)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(67, 18)
        Me._Label1_1.TabIndex = 19
        Me._Label1_1.Text = "登録番号"
        '
        '_Label1_4
        '
        Me._Label1_4.AutoSize = True
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
        Me._Label1_4.Location = New System.Drawing.Point(20, 92)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(52, 18)
        Me._Label1_4.TabIndex = 18
        Me._Label1_4.Text = "系列名"
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(20, 188)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(67, 18)
        Me._Label1_3.TabIndex = 17
        Me._Label1_3.Text = "電話番号"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(20, 156)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(52, 18)
        Me._Label1_2.TabIndex = 16
        Me._Label1_2.Text = "所在地"
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(20, 124)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(52, 18)
        Me._Label1_0.TabIndex = 15
        Me._Label1_0.Text = "名　称"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 22)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "事業所情報"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(124, 212)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(476, 108)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(8, 76)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(48, 24)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "四者"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(48, 24)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "三者"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(48, 24)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "二者"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(48, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(412, 24)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "（四者とは、三者から購入している販売店）"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(48, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(412, 24)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "（三者とは、二者から購入している、副特約店、販売店）"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(48, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(412, 24)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "（二者とは、元売から直接購入している、いわゆる特約店）"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_TxtDetail_6
        '
        Me._TxtDetail_6.AcceptsReturn = True
        Me._TxtDetail_6.AutoSize = False
        Me._TxtDetail_6.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me._TxtDetail_6.Location = New System.Drawing.Point(124, 328)
        Me.TxtDetail.SetIndex(Me._TxtDetail_6, CType(6, Short))
        Me._TxtDetail_6.MaxLength = 0
        Me._TxtDetail_6.Name = "_TxtDetail_6"
        Me._TxtDetail_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_6.Size = New System.Drawing.Size(265, 23)
        Me._TxtDetail_6.TabIndex = 33
        Me._TxtDetail_6.Text = "Text1"
        '
        '_Label1_13
        '
        Me._Label1_13.AutoSize = True
        Me._Label1_13.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_13.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_13.Location = New System.Drawing.Point(20, 344)
        Me._Label1_13.Name = "_Label1_13"
        Me._Label1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_13.Size = New System.Drawing.Size(52, 18)
        Me._Label1_13.TabIndex = 35
        Me._Label1_13.Text = "会社名"
        '
        '_Label1_12
        '
        Me._Label1_12.AutoSize = True
        Me._Label1_12.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_12.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_12.Location = New System.Drawing.Point(20, 328)
        Me._Label1_12.Name = "_Label1_12"
        Me._Label1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_12.Size = New System.Drawing.Size(83, 18)
        Me._Label1_12.TabIndex = 34
        Me._Label1_12.Text = "直近供給先"
        '
        '_TxtDetail_11
        '
        Me._TxtDetail_11.AcceptsReturn = True
        Me._TxtDetail_11.AutoSize = False
        Me._TxtDetail_11.BackColor = System.Drawing.SystemColors.Window
        Me._TxtDetail_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._TxtDetail_11.Enabled = False
        Me._TxtDetail_11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TxtDetail_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._TxtDetail_11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TxtDetail_11.Location = New System.Drawing.Point(420, 36)
        Me._TxtDetail_11.MaxLength = 0
        Me._TxtDetail_11.Name = "_TxtDetail_11"
        Me._TxtDetail_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TxtDetail_11.Size = New System.Drawing.Size(72, 23)
        Me._TxtDetail_11.TabIndex = 36
        Me._TxtDetail_11.Text = "Text1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(396, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(21, 18)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "－"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(432, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(140, 15)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "（二者三者四者コード）"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(84, 244)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(36, 18)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "の別"
        '
        'J_syusei
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(690, 431)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me._TxtDetail_11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me._TxtDetail_6)
        Me.Controls.Add(Me._Label1_13)
        Me.Controls.Add(Me._Label1_12)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me._TxtDetail_10)
        Me.Controls.Add(Me._TxtDetail_9)
        Me.Controls.Add(Me.CmdUpdate)
        Me.Controls.Add(Me._TxtDetail_8)
        Me.Controls.Add(Me._TxtDetail_7)
        Me.Controls.Add(Me._TxtDetail_1)
        Me.Controls.Add(Me._TxtDetail_5)
        Me.Controls.Add(Me._TxtDetail_4)
        Me.Controls.Add(Me._TxtDetail_3)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me._TxtDetail_2)
        Me.Controls.Add(Me._Label1_14)
        Me.Controls.Add(Me._Label1_11)
        Me.Controls.Add(Me._Label1_10)
        Me.Controls.Add(Me._Label1_9)
        Me.Controls.Add(Me._Label1_8)
        Me.Controls.Add(Me._Label1_7)
        Me.Controls.Add(Me._Label1_6)
        Me.Controls.Add(Me._Label1_5)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._Label1_4)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(311, 295)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "J_syusei"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "総括表作成支援システム　～事業所情報　修正／削除～"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _TxtDetail_10 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_9 As System.Windows.Forms.TextBox
    Public WithEvents CmdUpdate As System.Windows.Forms.Button
    Public WithEvents _TxtDetail_8 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_7 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_1 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_5 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_4 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_3 As System.Windows.Forms.TextBox
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents CmdDelete As System.Windows.Forms.Button
    Public WithEvents _TxtDetail_2 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_6 As System.Windows.Forms.TextBox
    Public WithEvents _TxtDetail_11 As System.Windows.Forms.TextBox
    Public WithEvents _Label1_14 As System.Windows.Forms.Label
    Public WithEvents _Label1_13 As System.Windows.Forms.Label
    Public WithEvents _Label1_12 As System.Windows.Forms.Label
    Public WithEvents _Label1_11 As System.Windows.Forms.Label
    Public WithEvents _Label1_10 As System.Windows.Forms.Label
    Public WithEvents _Label1_9 As System.Windows.Forms.Label
    Public WithEvents _Label1_8 As System.Windows.Forms.Label
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents TxtDetail As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
#End Region
End Class
