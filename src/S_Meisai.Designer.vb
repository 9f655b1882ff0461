Partial Class S_Meisai
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CmdKounyu As System.Windows.Forms.Button
    Public WithEvents CmdPrint As System.Windows.Forms.Button
    Public WithEvents CmdInsert As System.Windows.Forms.Button
    Public WithEvents CmdDelete As System.Windows.Forms.Button
    Public WithEvents CmdAll As System.Windows.Forms.Button
    Public WithEvents CmdReturn As System.Windows.Forms.Button
    Public WithEvents CmdSave As System.Windows.Forms.Button
    Public WithEvents LblTouroku As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents LblKei As System.Windows.Forms.Label
    Public WithEvents btnGroup As System.Windows.Forms.Button
    Public WithEvents CmbGroup As System.Windows.Forms.ComboBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdList As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents tboxGyousya As System.Windows.Forms.TextBox
    Friend WithEvents tboxAddr As System.Windows.Forms.TextBox
    Public WithEvents lblSoukatukei As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblTable As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblTourokuKensuu As System.Windows.Forms.Label
    Public WithEvents CmdMeisaiDelete As System.Windows.Forms.Button
    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblTouroku = New System.Windows.Forms.Label
        Me.LblKei = New System.Windows.Forms.Label
        Me.lblSoukatukei = New System.Windows.Forms.Label
        Me.lblTable = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTourokuKensuu = New System.Windows.Forms.Label
        Me.CmdKounyu = New System.Windows.Forms.Button
        Me.CmdPrint = New System.Windows.Forms.Button
        Me.CmdInsert = New System.Windows.Forms.Button
        Me.CmdDelete = New System.Windows.Forms.Button
        Me.CmdAll = New System.Windows.Forms.Button
        Me.grdList = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.CmdReturn = New System.Windows.Forms.Button
        Me.CmdSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnGroup = New System.Windows.Forms.Button
        Me.CmbGroup = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tboxGyousya = New System.Windows.Forms.TextBox
        Me.tboxAddr = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmdMeisaiDelete = New System.Windows.Forms.Button
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblTouroku
        '
        Me.LblTouroku.BackColor = System.Drawing.SystemColors.ControlLight
        Me.LblTouroku.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblTouroku.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTouroku.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblTouroku.ForeColor = System.Drawing.SystemColors.Desktop
        Me.LblTouroku.Location = New System.Drawing.Point(136, 36)
        Me.LblTouroku.Name = "LblTouroku"
        Me.LblTouroku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTouroku.Size = New System.Drawing.Size(176, 22)
        Me.LblTouroku.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.LblTouroku, "修正はできません。修正する場合は購入者情報から修正してください。")
        Me.LblTouroku.Visible = False
        '
        'LblKei
        '
        Me.LblKei.BackColor = System.Drawing.SystemColors.ControlLight
        Me.LblKei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblKei.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblKei.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblKei.Location = New System.Drawing.Point(652, 376)
        Me.LblKei.Name = "LblKei"
        Me.LblKei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblKei.Size = New System.Drawing.Size(124, 21)
        Me.LblKei.TabIndex = 23
        Me.LblKei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LblKei, "購入数量の合計を表示します")
        '
        'lblSoukatukei
        '
        Me.lblSoukatukei.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblSoukatukei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoukatukei.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoukatukei.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSoukatukei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoukatukei.Location = New System.Drawing.Point(652, 404)
        Me.lblSoukatukei.Name = "lblSoukatukei"
        Me.lblSoukatukei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSoukatukei.Size = New System.Drawing.Size(124, 21)
        Me.lblSoukatukei.TabIndex = 36
        Me.lblSoukatukei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSoukatukei, "総括表に記入されている購入数量を表示します")
        '
        'lblTable
        '
        Me.lblTable.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTable.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTable.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTable.Location = New System.Drawing.Point(136, 60)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTable.Size = New System.Drawing.Size(176, 22)
        Me.lblTable.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.lblTable, "修正はできません。修正する場合は購入者情報から修正してください。")
        Me.lblTable.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(416, 380)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(72, 19)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "登録件数"
        Me.ToolTip1.SetToolTip(Me.Label4, "購入数量まで入力のあったものの件数を表示します")
        '
        'lblTourokuKensuu
        '
        Me.lblTourokuKensuu.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTourokuKensuu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTourokuKensuu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTourokuKensuu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTourokuKensuu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTourokuKensuu.Location = New System.Drawing.Point(492, 376)
        Me.lblTourokuKensuu.Name = "lblTourokuKensuu"
        Me.lblTourokuKensuu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTourokuKensuu.Size = New System.Drawing.Size(64, 21)
        Me.lblTourokuKensuu.TabIndex = 42
        Me.lblTourokuKensuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTourokuKensuu, "購入数量まで入力のあったものの件数を表示します")
        '
        'CmdKounyu
        '
        Me.CmdKounyu.BackColor = System.Drawing.SystemColors.Control
        Me.CmdKounyu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdKounyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdKounyu.ForeColor = System.Drawing.SystemColors.Desktop
        Me.CmdKounyu.Location = New System.Drawing.Point(168, 404)
        Me.CmdKounyu.Name = "CmdKounyu"
        Me.CmdKounyu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdKounyu.Size = New System.Drawing.Size(160, 31)
        Me.CmdKounyu.TabIndex = 5
        Me.CmdKounyu.Text = "購入者情報新規入力"
        Me.CmdKounyu.Visible = False
        '
        'CmdPrint
        '
        Me.CmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.CmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdPrint.Location = New System.Drawing.Point(504, 444)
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
        'grdList
        '
        Me.grdList.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.grdList.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.grdList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.grdList.Location = New System.Drawing.Point(8, 88)
        Me.grdList.Name = "grdList"
        Me.grdList.Rows.DefaultSize = 16
        Me.grdList.Size = New System.Drawing.Size(769, 281)
        Me.grdList.TabIndex = 1
        '
        'CmdReturn
        '
        Me.CmdReturn.BackColor = System.Drawing.SystemColors.Control
        Me.CmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdReturn.Location = New System.Drawing.Point(696, 444)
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
        Me.CmdSave.Location = New System.Drawing.Point(600, 444)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSave.Size = New System.Drawing.Size(81, 31)
        Me.CmdSave.TabIndex = 7
        Me.CmdSave.Text = "保　存"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(16, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 22)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "明細の作成"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(336, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(121, 19)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "販売業者　氏名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(564, 380)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(88, 19)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "購入数量計"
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(420, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(39, 19)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "住所"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tboxGyousya
        '
        Me.tboxGyousya.ImeMode = System.Windows.Forms.ImeMode.On
        Me.tboxGyousya.Location = New System.Drawing.Point(464, 36)
        Me.tboxGyousya.Name = "tboxGyousya"
        Me.tboxGyousya.Size = New System.Drawing.Size(312, 19)
        Me.tboxGyousya.TabIndex = 33
        Me.tboxGyousya.Text = "TextBox1"
        '
        'tboxAddr
        '
        Me.tboxAddr.ImeMode = System.Windows.Forms.ImeMode.On
        Me.tboxAddr.Location = New System.Drawing.Point(464, 64)
        Me.tboxAddr.Name = "tboxAddr"
        Me.tboxAddr.Size = New System.Drawing.Size(312, 19)
        Me.tboxAddr.TabIndex = 34
        Me.tboxAddr.Text = "TextBox2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(528, 408)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(121, 19)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "総括表記入数量"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate.Location = New System.Drawing.Point(524, 12)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(244, 20)
        Me.lblDate.TabIndex = 38
        Me.lblDate.Text = "総括表日付　平成２０年１０月１０日"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label7.Location = New System.Drawing.Point(8, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(121, 19)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "保存テーブル名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label9.Location = New System.Drawing.Point(8, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(72, 19)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "登録番号"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Visible = False
        '
        'CmdMeisaiDelete
        '
        Me.CmdMeisaiDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CmdMeisaiDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdMeisaiDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdMeisaiDelete.ForeColor = System.Drawing.SystemColors.Desktop
        Me.CmdMeisaiDelete.Location = New System.Drawing.Point(380, 444)
        Me.CmdMeisaiDelete.Name = "CmdMeisaiDelete"
        Me.CmdMeisaiDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdMeisaiDelete.Size = New System.Drawing.Size(108, 31)
        Me.CmdMeisaiDelete.TabIndex = 44
        Me.CmdMeisaiDelete.Text = "明細表の削除"
        '
        'S_Meisai
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(785, 486)
        Me.Controls.Add(Me.CmdMeisaiDelete)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tboxAddr)
        Me.Controls.Add(Me.tboxGyousya)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTourokuKensuu)
        Me.Controls.Add(Me.lblTable)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblSoukatukei)
        Me.Controls.Add(Me.CmbGroup)
        Me.Controls.Add(Me.btnGroup)
        Me.Controls.Add(Me.LblKei)
        Me.Controls.Add(Me.CmdKounyu)
        Me.Controls.Add(Me.CmdPrint)
        Me.Controls.Add(Me.CmdInsert)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.CmdAll)
        Me.Controls.Add(Me.CmdReturn)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.LblTouroku)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(311, 295)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "S_Meisai"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "総括表作成支援システム　～明細の作成～"
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 

End Class
