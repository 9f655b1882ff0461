Partial Public Class ListKounyusya
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxName As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxKana As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxAddress As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxTEL As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxKumiai As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    Private WithEvents Line12 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line14 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxPage As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxSouPage As DataDynamics.ActiveReports.TextBox

    'メモ: 以下のプロシージャはデザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.tboxNo = New DataDynamics.ActiveReports.TextBox
        Me.tboxName = New DataDynamics.ActiveReports.TextBox
        Me.tboxKana = New DataDynamics.ActiveReports.TextBox
        Me.tboxAddress = New DataDynamics.ActiveReports.TextBox
        Me.tboxTEL = New DataDynamics.ActiveReports.TextBox
        Me.tboxKumiai = New DataDynamics.ActiveReports.TextBox
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.tboxPage = New DataDynamics.ActiveReports.TextBox
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.tboxSouPage = New DataDynamics.ActiveReports.TextBox
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox1, Me.Line1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10})
        Me.PageHeader.Height = 0.95!
        Me.PageHeader.Name = "PageHeader"
        '
        'TextBox1
        '
        Me.TextBox1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox1.Font = New System.Drawing.Font("ＭＳ 明朝", 16.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.Location = New System.Drawing.PointF(3.45!, 0.0!)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.SizeF(4.0!, 0.4!)
        Me.TextBox1.Text = "購入者一覧"
        '
        'Line1
        '
        Me.Line1.LineWeight = 1.5!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 4.2!
        Me.Line1.X2 = 6.7!
        Me.Line1.Y1 = 0.42!
        Me.Line1.Y2 = 0.42!
        '
        'Label1
        '
        Me.Label1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.Label1.Location = New System.Drawing.PointF(0.0!, 0.6!)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.6!, 0.35!)
        Me.Label1.Text = "No"
        '
        'Label2
        '
        Me.Label2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label2.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.Label2.Location = New System.Drawing.PointF(0.6!, 0.6!)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(2.6!, 0.35!)
        Me.Label2.Text = "氏名"
        '
        'Label3
        '
        Me.Label3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.Label3.Location = New System.Drawing.PointF(3.2!, 0.6!)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(2.2!, 0.35!)
        Me.Label3.Text = "フリガナ"
        '
        'Label4
        '
        Me.Label4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.Label4.Location = New System.Drawing.PointF(5.4!, 0.6!)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(2.9!, 0.35!)
        Me.Label4.Text = "所在地"
        '
        'Label5
        '
        Me.Label5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label5.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.Label5.Location = New System.Drawing.PointF(8.3!, 0.6!)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(1.1!, 0.35!)
        Me.Label5.Text = "電話番号"
        '
        'Label6
        '
        Me.Label6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label6.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.Label6.Location = New System.Drawing.PointF(9.4!, 0.6!)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(1.5!, 0.35!)
        Me.Label6.Text = "所属農林漁協等組合名"
        '
        'Line2
        '
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 10.9!
        Me.Line2.Y1 = 0.6!
        Me.Line2.Y2 = 0.6!
        '
        'Line3
        '
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 10.9!
        Me.Line3.Y1 = 0.95!
        Me.Line3.Y2 = 0.95!
        '
        'Line4
        '
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.0!
        Me.Line4.X2 = 0.0!
        Me.Line4.Y1 = 0.6!
        Me.Line4.Y2 = 0.95!
        '
        'Line5
        '
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 0.6!
        Me.Line5.X2 = 0.6!
        Me.Line5.Y1 = 0.6!
        Me.Line5.Y2 = 0.95!
        '
        'Line6
        '
        Me.Line6.Name = "Line6"
        Me.Line6.X1 = 3.2!
        Me.Line6.X2 = 3.2!
        Me.Line6.Y1 = 0.6!
        Me.Line6.Y2 = 0.95!
        '
        'Line7
        '
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 5.4!
        Me.Line7.X2 = 5.4!
        Me.Line7.Y1 = 0.6!
        Me.Line7.Y2 = 0.95!
        '
        'Line8
        '
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 8.3!
        Me.Line8.X2 = 8.3!
        Me.Line8.Y1 = 0.6!
        Me.Line8.Y2 = 0.95!
        '
        'Line9
        '
        Me.Line9.Name = "Line9"
        Me.Line9.X1 = 9.4!
        Me.Line9.X2 = 9.4!
        Me.Line9.Y1 = 0.6!
        Me.Line9.Y2 = 0.95!
        '
        'Line10
        '
        Me.Line10.Name = "Line10"
        Me.Line10.X1 = 10.9!
        Me.Line10.X2 = 10.9!
        Me.Line10.Y1 = 0.6!
        Me.Line10.Y2 = 0.95!
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.tboxNo, Me.tboxName, Me.tboxKana, Me.tboxAddress, Me.tboxTEL, Me.tboxKumiai, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Line16, Me.Line17, Me.Line18})
        Me.Detail.Height = 0.32!
        Me.Detail.Name = "Detail"
        '
        'tboxNo
        '
        Me.tboxNo.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxNo.DataField = "SEQ_購入者"
        Me.tboxNo.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.tboxNo.Location = New System.Drawing.PointF(0.04!, 0.0!)
        Me.tboxNo.Name = "tboxNo"
        Me.tboxNo.Size = New System.Drawing.SizeF(0.52!, 0.32!)
        '
        'tboxName
        '
        Me.tboxName.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxName.DataField = "氏名"
        Me.tboxName.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.tboxName.Location = New System.Drawing.PointF(0.64!, 0.0!)
        Me.tboxName.Name = "tboxName"
        Me.tboxName.Size = New System.Drawing.SizeF(2.52!, 0.32!)
        '
        'tboxKana
        '
        Me.tboxKana.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxKana.DataField = "フリガナ"
        Me.tboxKana.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.tboxKana.Location = New System.Drawing.PointF(3.24!, 0.0!)
        Me.tboxKana.Name = "tboxKana"
        Me.tboxKana.Size = New System.Drawing.SizeF(2.12!, 0.32!)
        '
        'tboxAddress
        '
        Me.tboxAddress.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxAddress.DataField = "所在地"
        Me.tboxAddress.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.tboxAddress.Location = New System.Drawing.PointF(5.44!, 0.0!)
        Me.tboxAddress.Name = "tboxAddress"
        Me.tboxAddress.Size = New System.Drawing.SizeF(2.82!, 0.32!)
        '
        'tboxTEL
        '
        Me.tboxTEL.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.tboxTEL.DataField = "電話番号"
        Me.tboxTEL.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.tboxTEL.Location = New System.Drawing.PointF(8.34!, 0.0!)
        Me.tboxTEL.Name = "tboxTEL"
        Me.tboxTEL.Size = New System.Drawing.SizeF(1.02!, 0.32!)
        '
        'tboxKumiai
        '
        Me.tboxKumiai.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxKumiai.DataField = "所属農林漁協等組合名"
        Me.tboxKumiai.Font = New System.Drawing.Font("ＭＳ 明朝", 8.0!)
        Me.tboxKumiai.Location = New System.Drawing.PointF(9.44!, 0.0!)
        Me.tboxKumiai.Name = "tboxKumiai"
        Me.tboxKumiai.Size = New System.Drawing.SizeF(1.42!, 0.32!)
        '
        'Line11
        '
        Me.Line11.Name = "Line11"
        Me.Line11.X1 = 0.0!
        Me.Line11.X2 = 0.0!
        Me.Line11.Y1 = 0.0!
        Me.Line11.Y2 = 0.32!
        '
        'Line12
        '
        Me.Line12.Name = "Line12"
        Me.Line12.X1 = 0.6!
        Me.Line12.X2 = 0.6!
        Me.Line12.Y1 = 0.0!
        Me.Line12.Y2 = 0.32!
        '
        'Line13
        '
        Me.Line13.Name = "Line13"
        Me.Line13.X1 = 3.2!
        Me.Line13.X2 = 3.2!
        Me.Line13.Y1 = 0.0!
        Me.Line13.Y2 = 0.32!
        '
        'Line14
        '
        Me.Line14.Name = "Line14"
        Me.Line14.X1 = 5.4!
        Me.Line14.X2 = 5.4!
        Me.Line14.Y1 = 0.0!
        Me.Line14.Y2 = 0.32!
        '
        'Line15
        '
        Me.Line15.Name = "Line15"
        Me.Line15.X1 = 8.3!
        Me.Line15.X2 = 8.3!
        Me.Line15.Y1 = 0.0!
        Me.Line15.Y2 = 0.32!
        '
        'Line16
        '
        Me.Line16.Name = "Line16"
        Me.Line16.X1 = 9.4!
        Me.Line16.X2 = 9.4!
        Me.Line16.Y1 = 0.0!
        Me.Line16.Y2 = 0.32!
        '
        'Line17
        '
        Me.Line17.Name = "Line17"
        Me.Line17.X1 = 10.9!
        Me.Line17.X2 = 10.9!
        Me.Line17.Y1 = 0.0!
        Me.Line17.Y2 = 0.32!
        '
        'Line18
        '
        Me.Line18.Name = "Line18"
        Me.Line18.X1 = 0.0!
        Me.Line18.X2 = 10.9!
        Me.Line18.Y1 = 0.32!
        Me.Line18.Y2 = 0.32!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.tboxPage, Me.TextBox2, Me.tboxSouPage})
        Me.PageFooter.Height = 0.4!
        Me.PageFooter.Name = "PageFooter"
        '
        'tboxPage
        '
        Me.tboxPage.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.tboxPage.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxPage.Location = New System.Drawing.PointF(4.75!, 0.1!)
        Me.tboxPage.Name = "tboxPage"
        Me.tboxPage.Size = New System.Drawing.SizeF(0.6!, 0.25!)
        Me.tboxPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.tboxPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'TextBox2
        '
        Me.TextBox2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.TextBox2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.TextBox2.Location = New System.Drawing.PointF(5.35!, 0.1!)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.SizeF(0.2!, 0.25!)
        Me.TextBox2.Text = "／"
        '
        'tboxSouPage
        '
        Me.tboxSouPage.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        Me.tboxSouPage.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.tboxSouPage.Location = New System.Drawing.PointF(5.55!, 0.1!)
        Me.tboxSouPage.Name = "tboxSouPage"
        Me.tboxSouPage.Size = New System.Drawing.SizeF(0.6!, 0.25!)
        Me.tboxSouPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'ListKounyusya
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
