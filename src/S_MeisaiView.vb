' Shows a MeisaiHyo1 report in an ActiveReports viewer and swaps most stock toolbar buttons for
' three custom ones. Viewer1_Load tags them with Ids 601 to 603, and Viewer1_ToolClick dispatches
' on those same Ids, so the two must change together. 601 prints four labelled copies and then
' puts an unlabelled report back on screen, 602 prints what is displayed, and 603 closes the form.
Option Strict Off
Option Explicit On

Partial Public Class S_MeisaiView

    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Viewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer1.Load
        Dim buttonPrint As New DataDynamics.ActiveReports.Toolbar.Button
        Dim buttonPrintConf As New DataDynamics.ActiveReports.Toolbar.Button
        Dim buttonPrintClose As New DataDynamics.ActiveReports.Toolbar.Button
        ' ツールバーから不要なボタンを削除します
        Me.Viewer1.Toolbar.Tools.RemoveAt(23)
        ' Removal runs from the highest index down so each RemoveAt leaves the positions still to
        ' be removed unchanged; starting at 0 would shift every later index by one. It needs at
        ' least 24 stock tools.
        Me.Viewer1.Toolbar.Tools.RemoveAt(22)
        Me.Viewer1.Toolbar.Tools.RemoveAt(21)
        Me.Viewer1.Toolbar.Tools.RemoveAt(20)
        Me.Viewer1.Toolbar.Tools.RemoveAt(7)
        Me.Viewer1.Toolbar.Tools.RemoveAt(6)
        Me.Viewer1.Toolbar.Tools.RemoveAt(5)
        Me.Viewer1.Toolbar.Tools.RemoveAt(4)
        Me.Viewer1.Toolbar.Tools.RemoveAt(2)
        Me.Viewer1.Toolbar.Tools.RemoveAt(1)
        Me.Viewer1.Toolbar.Tools.RemoveAt(0)

        '印刷ボタン
        With buttonPrint
            .Caption = "印刷【４枚複写】"
            .ToolTip = "プリンタの設定はWindowsの基本設定に依存していますので変更する場合はWindowsのプリンタの設定を変更してください。"
            .ImageIndex = 1
            .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.ImageAndText
            ' Viewer1_ToolClick compares against this Id, so every custom button needs a distinct
            ' value.
            .Id = 601
            ' Add the button to the end of the Toolbar.Tools collection
            Me.Viewer1.Toolbar.Tools.Insert(Me.Viewer1.Toolbar.Tools.Count, buttonPrint)
        End With

        '通常印刷
        With buttonPrintConf
            .Caption = "印刷【確認用】"
            .ToolTip = "印刷【確認用】"
            .ImageIndex = 1
            .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.ImageAndText
            .Id = 602
            ' Add the button to the end of the Toolbar.Tools collection
            Me.Viewer1.Toolbar.Tools.Insert(Me.Viewer1.Toolbar.Tools.Count, buttonPrintConf)
        End With

        '戻る
        With buttonPrintClose
            .Caption = "一覧表に戻る"
            .ToolTip = "一覧表に戻る"
            .ImageIndex = 1
            .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.ImageAndText
            .Id = 603
            ' Add the button to the end of the Toolbar.Tools collection
            Me.Viewer1.Toolbar.Tools.Insert(Me.Viewer1.Toolbar.Tools.Count, buttonPrintClose)
        End With
    End Sub

    Private Sub S_MeisaiView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oReport As New MeisaiHyo1

        ' The viewer is bound to the report's document before Run, so it shows the pages as they
        ' render.
        Viewer1.Document = oReport.Document
        oReport.Run()

        Viewer1.ReportViewer.Zoom = -2
    End Sub

    Private Sub Viewer1_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles Viewer1.ToolClick
        '印刷【４枚複写】ボタンの時
        If e.Tool.Id = 601 Then
            ' Four instances carry a copy label for printing; the fifth, oReportPrintBase, is the
            ' one left on screen afterwards.
            Dim oReportPrintBase As New MeisaiHyo1
            Dim oReportPreview_Zen As New MeisaiHyo1
            Dim oReportPreview_Ken As New MeisaiHyo1
            Dim oReportPreview_Kami As New MeisaiHyo1
            Dim oReportPreview_Himo As New MeisaiHyo1

            ' The label must be set in the header's tboxType box before Run, since Run renders the
            ' pages with whatever text the box holds then.
            CType(oReportPreview_Zen.Sections("PageHeader").Controls("tboxType"), DataDynamics.ActiveReports.TextBox).Text = "（全石協控）"
            CType(oReportPreview_Ken.Sections("PageHeader").Controls("tboxType"), DataDynamics.ActiveReports.TextBox).Text = "（県石協控）"
            CType(oReportPreview_Kami.Sections("PageHeader").Controls("tboxType"), DataDynamics.ActiveReports.TextBox).Text = "（元売会社控）"
            CType(oReportPreview_Himo.Sections("PageHeader").Controls("tboxType"), DataDynamics.ActiveReports.TextBox).Text = "（販売業者控）"
            oReportPreview_Zen.Run(False)
            oReportPreview_Ken.Run(False)
            oReportPreview_Kami.Run(False)
            oReportPreview_Himo.Run(False)

            ' Each copy is loaded into the viewer and printed in turn, so the printer gets them in
            ' the order 全石協, 県石協, 元売会社, 販売業者; the 601 tooltip tells users that printer settings
            ' come from Windows.
            Viewer1.Document = oReportPreview_Zen.Document
            Viewer1.Document.Print(False, False, False)

            Viewer1.Document = oReportPreview_Ken.Document
            Viewer1.Document.Print(False, False, False)

            Viewer1.Document = oReportPreview_Kami.Document
            Viewer1.Document.Print(False, False, False)

            Viewer1.Document = oReportPreview_Himo.Document
            Viewer1.Document.Print(False, False, False)

            ' Without this step the viewer would keep showing the 販売業者 copy, so a fresh report
            ' with an empty label replaces it.
            CType(oReportPrintBase.Sections("PageHeader").Controls("tboxType"), DataDynamics.ActiveReports.TextBox).Text = ""
            oReportPrintBase.Run()
            Viewer1.Document = oReportPrintBase.Document

            MsgBox("印刷が完了しました。", MsgBoxStyle.OkOnly, "印刷の完了")
        End If
        '印刷【確認用】ボタンの時
        If e.Tool.Id = 602 Then
            ' This prints the document currently displayed, which after a 601 print is the
            ' unlabelled base report.
            Viewer1.Document.Print()
        End If
        '戻る ボタンの時
        If e.Tool.Id = 603 Then
            Me.Close()
        End If
    End Sub

End Class
