' Displays the MeisaiHyo1 report in Viewer1 with a trimmed toolbar and three custom buttons. The
' form's Load event runs the report, and Viewer1_Load reshapes the toolbar. Viewer1_ToolClick
' reacts to Id 601 (four labelled copies), Id 602 (print the current view) and Id 604 (close). Id
' 603 is never assigned here.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Toolbar
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Viewer

Public Class S_view3

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub S_view3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The viewer is handed the Document before Run, so it shows the object that Run fills.
        Dim Report As New MeisaiHyo1
        Viewer1.Document = Report.Document
        Report.Run()
        '表示倍率をページ幅に　ページ単位でないとこまる。
        Viewer1.ReportViewer.Zoom = &HFFFFFFFE

    End Sub

    Private Sub Viewer1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer1.Load
        Dim button1 As New DataDynamics.ActiveReports.Toolbar.Button
        Dim button2 As New DataDynamics.ActiveReports.Toolbar.Button
        Dim button3 As New DataDynamics.ActiveReports.Toolbar.Button
        Dim button4 As New DataDynamics.ActiveReports.Toolbar.Button

        '不要ボタン削除
        Viewer1.Toolbar.Tools.RemoveAt(23)
        Viewer1.Toolbar.Tools.RemoveAt(22)
        Viewer1.Toolbar.Tools.RemoveAt(21)
        Viewer1.Toolbar.Tools.RemoveAt(20)
        ' Removal goes from high index to low, so each remaining index still points at its
        ' original stock tool. At least 24 stock tools must exist.
        Viewer1.Toolbar.Tools.RemoveAt(7)
        Viewer1.Toolbar.Tools.RemoveAt(6)
        Viewer1.Toolbar.Tools.RemoveAt(5)
        Viewer1.Toolbar.Tools.RemoveAt(4)
        Viewer1.Toolbar.Tools.RemoveAt(2)
        Viewer1.Toolbar.Tools.RemoveAt(1)
        Viewer1.Toolbar.Tools.RemoveAt(0)

        '印刷ボタンの追加
        With button1
            .Caption = "印刷【４枚複写】"
            .ToolTip = "プリンタの設定はWindowsの基本設定に依存していますので変更する場合はWindowsのプリンタの設定を変更してください。"
            .ImageIndex = 1
            .ButtonStyle = ButtonStyle.PushButton
            .Id = 601
            ' Inserting at Count appends each button after the remaining stock tools.
            Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, button1)
        End With
        With button2
            .Caption = "印刷【確認用】"
            .ToolTip = "印刷【確認用】"
            .ImageIndex = 1
            .ButtonStyle = ButtonStyle.PushButton
            .Id = 602
            Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, button2)
        End With

        ' The close button takes Id 604, and that Id is what Case 604 in Viewer1_ToolClick checks
        ' for.
        With button4
            .Caption = "閉じる"
            .ToolTip = "閉じる"
            .ImageIndex = 1
            .ButtonStyle = ButtonStyle.PushButton
            .Id = 604
            Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, button4)
        End With
    End Sub
    Private Sub Viewer1_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles Viewer1.ToolClick
        ' Ids without a Case here, including those of stock tools, are ignored by this handler.
        Select Case e.Tool.Id
            '４枚複写用印刷処理
            Case 601
                'ツールバーに渡すドキュメントは1枚にする必要があります
                Dim rptDoc As New MeisaiHyo1
                ' Each labelled copy needs its own MeisaiHyo1 instance, so four documents with
                ' different header labels exist together. rptDoc is held back for the unlabelled
                ' view.
                Dim rptDocP1 As New MeisaiHyo1
                Dim rptDocP2 As New MeisaiHyo1
                Dim rptDocP3 As New MeisaiHyo1
                Dim rptDocP4 As New MeisaiHyo1
                'タイトルに（全石協控）（県石協控）（元売会社控）（販売業者控）をいれる
                rptDocP1.Sections("PageHeader").Controls("tboxType").Text = "（全石協控）"
                rptDocP2.Sections("PageHeader").Controls("tboxType").Text = "（県石協控）"
                rptDocP3.Sections("PageHeader").Controls("tboxType").Text = "（元売会社控）"
                rptDocP4.Sections("PageHeader").Controls("tboxType").Text = "（販売業者控）"
                '1枚業者分
                rptDocP1.Run(False)
                ' All runs finish before printing starts, so an exception in any run stops the
                ' handler before a single copy prints.
                rptDocP2.Run(False)
                rptDocP3.Run(False)
                rptDocP4.Run(False)
                '印刷処理
                Viewer1.Document = rptDocP1.Document
                ' Printing goes through the viewer, so each copy is made its Document first. The
                ' viewer ends up on rptDocP4.
                Viewer1.Document.Print(False, False, False)
                Viewer1.Document = rptDocP2.Document
                Viewer1.Document.Print(False, False, False)
                Viewer1.Document = rptDocP3.Document
                Viewer1.Document.Print(False, False, False)
                Viewer1.Document = rptDocP4.Document
                Viewer1.Document.Print(False, False, False)
                'リセット処理
                rptDoc.Sections("PageHeader").Controls("tboxType").Text = ""

                ' A new, unlabelled run replaces the fourth copy on screen once printing is done.
                rptDoc.Run()
                '描画し終わったら再度表示しないと文字が描画されないらしい。
                Viewer1.Document = rptDoc.Document
                '印刷完了メッセージ
                MsgBox("印刷が完了しました。", , "印刷の完了")
            ' Prints the viewer's current Document using Print's default settings.
            Case 602
                '標準プリンターで印刷を行なう
                Viewer1.Document.Print()
            Case 604
                ' Closing is the only way this form's toolbar leaves the view.
                Me.Close()
        End Select
    End Sub

End Class
