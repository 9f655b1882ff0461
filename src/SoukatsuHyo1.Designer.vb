Partial Public Class SoukatsuHyo1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents TextBox6 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox23 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox9 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox10 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxPage As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents TextBox7 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxSouPage As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox11 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox12 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox13 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox14 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxMotouri As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxCOffice As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxHAddress As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxHName As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox15 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line12 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox16 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox17 As DataDynamics.ActiveReports.TextBox

    'メモ: 以下のプロシージャはデザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.TextBox15 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.tboxType = New DataDynamics.ActiveReports.TextBox
        Me.tboxMonth = New DataDynamics.ActiveReports.TextBox
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox
        Me.tboxKenCode = New DataDynamics.ActiveReports.TextBox
        Me.tboxGyouCode = New DataDynamics.ActiveReports.TextBox
        Me.tboxMotoCode = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.tboxMotouri = New DataDynamics.ActiveReports.TextBox
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.tboxCOffice = New DataDynamics.ActiveReports.TextBox
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.TextBox6 = New DataDynamics.ActiveReports.TextBox
        Me.tboxHAddress = New DataDynamics.ActiveReports.TextBox
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.TextBox7 = New DataDynamics.ActiveReports.TextBox
        Me.tboxHName = New DataDynamics.ActiveReports.TextBox
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.TextBox9 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox10 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox11 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox12 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox13 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox14 = New DataDynamics.ActiveReports.TextBox
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.TextBox17 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox18 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox19 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox22 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox23 = New DataDynamics.ActiveReports.TextBox
        Me.tboxDay = New DataDynamics.ActiveReports.TextBox
        Me.tboxName = New DataDynamics.ActiveReports.TextBox
        Me.tboxAddress = New DataDynamics.ActiveReports.TextBox
        Me.tboxTEL = New DataDynamics.ActiveReports.TextBox
        Me.tboxKounyu = New DataDynamics.ActiveReports.TextBox
        Me.tboxSuu = New DataDynamics.ActiveReports.TextBox
        Me.TextBox31 = New DataDynamics.ActiveReports.TextBox
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.tboxSoukei = New DataDynamics.ActiveReports.TextBox
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.tboxPage = New DataDynamics.ActiveReports.TextBox
        Me.TextBox16 = New DataDynamics.ActiveReports.TextBox
        Me.tboxSouPage = New DataDynamics.ActiveReports.TextBox
        Me.TextBox32 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox33 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox34 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox36 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox37 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox38 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox39 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox40 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox41 = New DataDynamics.ActiveReports.TextBox
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox15, Me.TextBox1, Me.Line1, Me.tboxType, Me.tboxMonth, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.tboxKenCode, Me.tboxGyouCode, Me.tboxMotoCode, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Label1, Me.tboxMotouri, Me.Line9, Me.Label2, Me.tboxCOffice, Me.Line10, Me.TextBox6, Me.tboxHAddress, Me.Line11, Me.TextBox7, Me.tboxHName, Me.Line12, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.TextBox12, Me.TextBox13, Me.TextBox14, Me.Line15, Me.Line25, Me.Line26, Me.Line27, Me.Line28, Me.Line29, Me.Line30, Me.Line13, Me.Line14, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.TextBox22, Me.TextBox23})
        Me.PageHeader.Height = 2.5!
        Me.PageHeader.Name = "PageHeader"
        '
        'TextBox15
        '
        Me.TextBox15.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox15.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.TextBox15.Location = New System.Drawing.PointF(3.45!, 0.0!)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.SizeF(4.0!, 0.22!)
        Me.TextBox15.Text = "農林漁業用国産Ａ重油"
        '
        'TextBox1
        '
        Me.TextBox1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ 明朝", 20.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.Location = New System.Drawing.PointF(3.45!, 0.2!)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.SizeF(4.0!, 0.45!)
        Me.TextBox1.Text = "総　括　表"
        '
        'Line1
        '
        Me.Line1.LineWeight = 1.5!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 4.2!
        Me.Line1.X2 = 6.7!
        Me.Line1.Y1 = 0.67!
        Me.Line1.Y2 = 0.67!
        '
        'tboxType
        '
        Me.tboxType.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxType.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!)
        Me.tboxType.Location = New System.Drawing.PointF(7.6!, 0.25!)
        Me.tboxType.Name = "tboxType"
        Me.tboxType.Size = New System.Drawing.SizeF(2.2!, 0.35!)
        Me.tboxType.Text = ""
        '
        'tboxMonth
        '
        Me.tboxMonth.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxMonth.Font = New System.Drawing.Font("ＭＳ 明朝", 11.0!)
        Me.tboxMonth.Location = New System.Drawing.PointF(3.45!, 0.7!)
        Me.tboxMonth.Name = "tboxMonth"
        Me.tboxMonth.Size = New System.Drawing.SizeF(4.0!, 0.25!)
        '
        'TextBox3
        '
        Me.TextBox3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox3.Location = New System.Drawing.PointF(0.0!, 0.85!)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.SizeF(1.1!, 0.25!)
        Me.TextBox3.Text = "県コード"
        '
        'TextBox4
        '
        Me.TextBox4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox4.Location = New System.Drawing.PointF(1.1!, 0.85!)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.SizeF(1.1!, 0.25!)
        Me.TextBox4.Text = "業者番号"
        '
        'TextBox5
        '
        Me.TextBox5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox5.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox5.Location = New System.Drawing.PointF(2.2!, 0.85!)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.SizeF(1.1!, 0.25!)
        Me.TextBox5.Text = "元売コード"
        '
        'tboxKenCode
        '
        Me.tboxKenCode.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxKenCode.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!)
        Me.tboxKenCode.Location = New System.Drawing.PointF(0.0!, 1.1!)
        Me.tboxKenCode.Name = "tboxKenCode"
        Me.tboxKenCode.Size = New System.Drawing.SizeF(1.1!, 0.35!)
        '
        'tboxGyouCode
        '
        Me.tboxGyouCode.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxGyouCode.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!)
        Me.tboxGyouCode.Location = New System.Drawing.PointF(1.1!, 1.1!)
        Me.tboxGyouCode.Name = "tboxGyouCode"
        Me.tboxGyouCode.Size = New System.Drawing.SizeF(1.1!, 0.35!)
        '
        'tboxMotoCode
        '
        Me.tboxMotoCode.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxMotoCode.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!)
        Me.tboxMotoCode.Location = New System.Drawing.PointF(2.2!, 1.1!)
        Me.tboxMotoCode.Name = "tboxMotoCode"
        Me.tboxMotoCode.Size = New System.Drawing.SizeF(1.1!, 0.35!)
        '
        'Line2
        '
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 3.3!
        Me.Line2.Y1 = 0.85!
        Me.Line2.Y2 = 0.85!
        '
        'Line3
        '
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 3.3!
        Me.Line3.Y1 = 1.1!
        Me.Line3.Y2 = 1.1!
        '
        'Line4
        '
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.0!
        Me.Line4.X2 = 3.3!
        Me.Line4.Y1 = 1.45!
        Me.Line4.Y2 = 1.45!
        '
        'Line5
        '
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 0.0!
        Me.Line5.X2 = 0.0!
        Me.Line5.Y1 = 0.85!
        Me.Line5.Y2 = 1.45!
        '
        'Line6
        '
        Me.Line6.Name = "Line6"
        Me.Line6.X1 = 1.1!
        Me.Line6.X2 = 1.1!
        Me.Line6.Y1 = 0.85!
        Me.Line6.Y2 = 1.45!
        '
        'Line7
        '
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 2.2!
        Me.Line7.X2 = 2.2!
        Me.Line7.Y1 = 0.85!
        Me.Line7.Y2 = 1.45!
        '
        'Line8
        '
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 3.3!
        Me.Line8.X2 = 3.3!
        Me.Line8.Y1 = 0.85!
        Me.Line8.Y2 = 1.45!
        '
        'Label1
        '
        Me.Label1.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.Label1.Location = New System.Drawing.PointF(5.2!, 1.0!)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(1.3!, 0.27!)
        Me.Label1.Text = "元売"
        '
        'tboxMotouri
        '
        Me.tboxMotouri.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxMotouri.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.tboxMotouri.Location = New System.Drawing.PointF(6.5!, 1.0!)
        Me.tboxMotouri.Name = "tboxMotouri"
        Me.tboxMotouri.Size = New System.Drawing.SizeF(4.4!, 0.27!)
        '
        'Line9
        '
        Me.Line9.Name = "Line9"
        Me.Line9.X1 = 5.2!
        Me.Line9.X2 = 10.9!
        Me.Line9.Y1 = 1.27!
        Me.Line9.Y2 = 1.27!
        '
        'Label2
        '
        Me.Label2.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.Label2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.Label2.Location = New System.Drawing.PointF(5.2!, 1.27!)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(1.3!, 0.27!)
        Me.Label2.Text = "直近供給先"
        '
        'tboxCOffice
        '
        Me.tboxCOffice.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxCOffice.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.tboxCOffice.Location = New System.Drawing.PointF(6.5!, 1.27!)
        Me.tboxCOffice.Name = "tboxCOffice"
        Me.tboxCOffice.Size = New System.Drawing.SizeF(4.4!, 0.27!)
        '
        'Line10
        '
        Me.Line10.Name = "Line10"
        Me.Line10.X1 = 5.2!
        Me.Line10.X2 = 10.9!
        Me.Line10.Y1 = 1.54!
        Me.Line10.Y2 = 1.54!
        '
        'TextBox6
        '
        Me.TextBox6.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.TextBox6.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox6.Location = New System.Drawing.PointF(5.2!, 1.54!)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.SizeF(1.3!, 0.27!)
        Me.TextBox6.Text = "販売業者住所"
        '
        'tboxHAddress
        '
        Me.tboxHAddress.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxHAddress.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.tboxHAddress.Location = New System.Drawing.PointF(6.5!, 1.54!)
        Me.tboxHAddress.Name = "tboxHAddress"
        Me.tboxHAddress.Size = New System.Drawing.SizeF(4.4!, 0.27!)
        '
        'Line11
        '
        Me.Line11.Name = "Line11"
        Me.Line11.X1 = 5.2!
        Me.Line11.X2 = 10.9!
        Me.Line11.Y1 = 1.81!
        Me.Line11.Y2 = 1.81!
        '
        'TextBox7
        '
        Me.TextBox7.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.TextBox7.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox7.Location = New System.Drawing.PointF(5.2!, 1.81!)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.SizeF(1.3!, 0.27!)
        Me.TextBox7.Text = "販売業者氏名"
        '
        'tboxHName
        '
        Me.tboxHName.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxHName.Font = New System.Drawing.Font("ＭＳ 明朝", 11.0!)
        Me.tboxHName.Location = New System.Drawing.PointF(6.5!, 1.81!)
        Me.tboxHName.Name = "tboxHName"
        Me.tboxHName.Size = New System.Drawing.SizeF(4.4!, 0.27!)
        '
        'Line12
        '
        Me.Line12.Name = "Line12"
        Me.Line12.X1 = 5.2!
        Me.Line12.X2 = 10.9!
        Me.Line12.Y1 = 2.08!
        Me.Line12.Y2 = 2.08!
        '
        'TextBox9
        '
        Me.TextBox9.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox9.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox9.Location = New System.Drawing.PointF(0.0!, 2.15!)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.SizeF(0.5!, 0.35!)
        Me.TextBox9.Text = "日付"
        '
        'TextBox10
        '
        Me.TextBox10.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox10.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox10.Location = New System.Drawing.PointF(0.5!, 2.15!)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.SizeF(2.2!, 0.35!)
        Me.TextBox10.Text = "氏名"
        '
        'TextBox11
        '
        Me.TextBox11.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox11.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox11.Location = New System.Drawing.PointF(2.7!, 2.15!)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.SizeF(3.6!, 0.35!)
        Me.TextBox11.Text = "所在地"
        '
        'TextBox12
        '
        Me.TextBox12.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox12.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox12.Location = New System.Drawing.PointF(6.3!, 2.15!)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.SizeF(1.3!, 0.35!)
        Me.TextBox12.Text = "電話番号"
        '
        'TextBox13
        '
        Me.TextBox13.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox13.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox13.Location = New System.Drawing.PointF(7.6!, 2.15!)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.SizeF(2.0!, 0.35!)
        Me.TextBox13.Text = "所属農林漁協等組合名"
        '
        'TextBox14
        '
        Me.TextBox14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox14.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox14.Location = New System.Drawing.PointF(9.6!, 2.15!)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.SizeF(1.3!, 0.35!)
        Me.TextBox14.Text = "購入数量（㍑）"
        '
        'Line15
        '
        Me.Line15.Name = "Line15"
        Me.Line15.X1 = 0.0!
        Me.Line15.X2 = 0.0!
        Me.Line15.Y1 = 2.15!
        Me.Line15.Y2 = 2.5!
        '
        'Line25
        '
        Me.Line25.Name = "Line25"
        Me.Line25.X1 = 0.5!
        Me.Line25.X2 = 0.5!
        Me.Line25.Y1 = 2.15!
        Me.Line25.Y2 = 2.5!
        '
        'Line26
        '
        Me.Line26.Name = "Line26"
        Me.Line26.X1 = 2.7!
        Me.Line26.X2 = 2.7!
        Me.Line26.Y1 = 2.15!
        Me.Line26.Y2 = 2.5!
        '
        'Line27
        '
        Me.Line27.Name = "Line27"
        Me.Line27.X1 = 6.3!
        Me.Line27.X2 = 6.3!
        Me.Line27.Y1 = 2.15!
        Me.Line27.Y2 = 2.5!
        '
        'Line28
        '
        Me.Line28.Name = "Line28"
        Me.Line28.X1 = 7.6!
        Me.Line28.X2 = 7.6!
        Me.Line28.Y1 = 2.15!
        Me.Line28.Y2 = 2.5!
        '
        'Line29
        '
        Me.Line29.Name = "Line29"
        Me.Line29.X1 = 9.6!
        Me.Line29.X2 = 9.6!
        Me.Line29.Y1 = 2.15!
        Me.Line29.Y2 = 2.5!
        '
        'Line30
        '
        Me.Line30.Name = "Line30"
        Me.Line30.X1 = 10.9!
        Me.Line30.X2 = 10.9!
        Me.Line30.Y1 = 2.15!
        Me.Line30.Y2 = 2.5!
        '
        'Line13
        '
        Me.Line13.Name = "Line13"
        Me.Line13.X1 = 0.0!
        Me.Line13.X2 = 10.9!
        Me.Line13.Y1 = 2.15!
        Me.Line13.Y2 = 2.15!
        '
        'Line14
        '
        Me.Line14.Name = "Line14"
        Me.Line14.X1 = 0.0!
        Me.Line14.X2 = 10.9!
        Me.Line14.Y1 = 2.5!
        Me.Line14.Y2 = 2.5!
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.PointF(0.0!, 1.6!)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.PointF(0.6!, 1.6!)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.PointF(1.2!, 1.6!)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.PointF(1.8!, 1.6!)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.PointF(2.4!, 1.6!)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.tboxDay, Me.tboxName, Me.tboxAddress, Me.tboxTEL, Me.tboxKounyu, Me.tboxSuu, Me.TextBox31, Me.Line16, Me.Line17, Me.Line18, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23})
        Me.Detail.Height = 0.4!
        Me.Detail.Name = "Detail"
        '
        'tboxDay
        '
        Me.tboxDay.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxDay.DataField = "日付"
        Me.tboxDay.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxDay.Location = New System.Drawing.PointF(0.05!, 0.0!)
        Me.tboxDay.Name = "tboxDay"
        Me.tboxDay.Size = New System.Drawing.SizeF(0.4!, 0.4!)
        '
        'tboxName
        '
        Me.tboxName.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxName.DataField = "氏名"
        Me.tboxName.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxName.Location = New System.Drawing.PointF(0.55!, 0.0!)
        Me.tboxName.Name = "tboxName"
        Me.tboxName.Size = New System.Drawing.SizeF(2.1!, 0.4!)
        '
        'tboxAddress
        '
        Me.tboxAddress.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxAddress.DataField = "所在地"
        Me.tboxAddress.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxAddress.Location = New System.Drawing.PointF(2.75!, 0.0!)
        Me.tboxAddress.Name = "tboxAddress"
        Me.tboxAddress.Size = New System.Drawing.SizeF(3.5!, 0.4!)
        '
        'tboxTEL
        '
        Me.tboxTEL.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxTEL.DataField = "電話番号"
        Me.tboxTEL.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxTEL.Location = New System.Drawing.PointF(6.35!, 0.0!)
        Me.tboxTEL.Name = "tboxTEL"
        Me.tboxTEL.Size = New System.Drawing.SizeF(1.2!, 0.4!)
        '
        'tboxKounyu
        '
        Me.tboxKounyu.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxKounyu.DataField = "所属農林漁協等組合名"
        Me.tboxKounyu.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxKounyu.Location = New System.Drawing.PointF(7.65!, 0.0!)
        Me.tboxKounyu.Name = "tboxKounyu"
        Me.tboxKounyu.Size = New System.Drawing.SizeF(1.9!, 0.4!)
        '
        'tboxSuu
        '
        Me.tboxSuu.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.tboxSuu.DataField = "購入数量"
        Me.tboxSuu.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxSuu.Location = New System.Drawing.PointF(9.65!, 0.0!)
        Me.tboxSuu.Name = "tboxSuu"
        Me.tboxSuu.OutputFormat = "#,##0"
        Me.tboxSuu.Size = New System.Drawing.SizeF(1.2!, 0.4!)
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.PointF(0.05!, 0.02!)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.SizeF(0.4!, 0.1!)
        '
        'Line16
        '
        Me.Line16.Name = "Line16"
        Me.Line16.X1 = 0.0!
        Me.Line16.X2 = 0.0!
        Me.Line16.Y1 = 0.0!
        Me.Line16.Y2 = 0.4!
        '
        'Line17
        '
        Me.Line17.Name = "Line17"
        Me.Line17.X1 = 0.5!
        Me.Line17.X2 = 0.5!
        Me.Line17.Y1 = 0.0!
        Me.Line17.Y2 = 0.4!
        '
        'Line18
        '
        Me.Line18.Name = "Line18"
        Me.Line18.X1 = 2.7!
        Me.Line18.X2 = 2.7!
        Me.Line18.Y1 = 0.0!
        Me.Line18.Y2 = 0.4!
        '
        'Line19
        '
        Me.Line19.Name = "Line19"
        Me.Line19.X1 = 6.3!
        Me.Line19.X2 = 6.3!
        Me.Line19.Y1 = 0.0!
        Me.Line19.Y2 = 0.4!
        '
        'Line20
        '
        Me.Line20.Name = "Line20"
        Me.Line20.X1 = 7.6!
        Me.Line20.X2 = 7.6!
        Me.Line20.Y1 = 0.0!
        Me.Line20.Y2 = 0.4!
        '
        'Line21
        '
        Me.Line21.Name = "Line21"
        Me.Line21.X1 = 9.6!
        Me.Line21.X2 = 9.6!
        Me.Line21.Y1 = 0.0!
        Me.Line21.Y2 = 0.4!
        '
        'Line22
        '
        Me.Line22.Name = "Line22"
        Me.Line22.X1 = 10.9!
        Me.Line22.X2 = 10.9!
        Me.Line22.Y1 = 0.0!
        Me.Line22.Y2 = 0.4!
        '
        'Line23
        '
        Me.Line23.Name = "Line23"
        Me.Line23.X1 = 0.0!
        Me.Line23.X2 = 10.9!
        Me.Line23.Y1 = 0.4!
        Me.Line23.Y2 = 0.4!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox2, Me.tboxSoukei, Me.Line24, Me.tboxPage, Me.TextBox16, Me.tboxSouPage, Me.TextBox32, Me.TextBox33, Me.TextBox34, Me.TextBox36, Me.TextBox37, Me.TextBox38, Me.TextBox39, Me.TextBox40, Me.TextBox41})
        Me.PageFooter.Height = 0.55!
        Me.PageFooter.Name = "PageFooter"
        '
        'TextBox2
        '
        Me.TextBox2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.TextBox2.Location = New System.Drawing.PointF(7.6!, 0.0!)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.SizeF(2.0!, 0.3!)
        Me.TextBox2.Text = "総計"
        '
        'tboxSoukei
        '
        Me.tboxSoukei.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.tboxSoukei.DataField = "購入数量"
        Me.tboxSoukei.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.tboxSoukei.Location = New System.Drawing.PointF(9.65!, 0.0!)
        Me.tboxSoukei.Name = "tboxSoukei"
        Me.tboxSoukei.OutputFormat = "#,##0"
        Me.tboxSoukei.Size = New System.Drawing.SizeF(1.2!, 0.3!)
        Me.tboxSoukei.SummaryType = DataDynamics.ActiveReports.SummaryType.GrandTotal
        '
        'Line24
        '
        Me.Line24.Name = "Line24"
        Me.Line24.X1 = 7.6!
        Me.Line24.X2 = 10.9!
        Me.Line24.Y1 = 0.3!
        Me.Line24.Y2 = 0.3!
        '
        'tboxPage
        '
        Me.tboxPage.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.tboxPage.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.tboxPage.Location = New System.Drawing.PointF(4.75!, 0.2!)
        Me.tboxPage.Name = "tboxPage"
        Me.tboxPage.Size = New System.Drawing.SizeF(0.6!, 0.3!)
        Me.tboxPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.tboxPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'TextBox16
        '
        Me.TextBox16.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox16.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.TextBox16.Location = New System.Drawing.PointF(5.35!, 0.2!)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.SizeF(0.2!, 0.3!)
        Me.TextBox16.Text = "／"
        '
        'tboxSouPage
        '
        Me.tboxSouPage.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxSouPage.Font = New System.Drawing.Font("ＭＳ 明朝", 10.0!)
        Me.tboxSouPage.Location = New System.Drawing.PointF(5.55!, 0.2!)
        Me.tboxSouPage.Name = "tboxSouPage"
        Me.tboxSouPage.Size = New System.Drawing.SizeF(0.6!, 0.3!)
        Me.tboxSouPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.PointF(0.0!, 0.3!)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.PointF(0.6!, 0.3!)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.PointF(1.2!, 0.3!)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.PointF(1.8!, 0.3!)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.PointF(2.4!, 0.3!)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.PointF(3.0!, 0.3!)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.PointF(3.6!, 0.3!)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.PointF(4.2!, 0.3!)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.PointF(4.8!, 0.3!)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.SizeF(0.5!, 0.2!)
        '
        'SoukatsuHyo1
        '
        Me.PageSettings.Margins.Bottom = 0.3!
        Me.PageSettings.Margins.Left = 0.4!
        Me.PageSettings.Margins.Right = 0.39!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.PageOrientation.Landscape
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
    End Sub
End Class
