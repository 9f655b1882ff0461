' Shows the SoukatsuHyo1 report in Viewer1 with a trimmed toolbar and up to four custom buttons.
' The form's Load event runs the report for display, and Viewer1_Load rebuilds the toolbar.
' Viewer1_ToolClick acts on button Ids: 601 prints four labelled copies, 602 prints the current
' view, 603 opens S_print2 as a modal dialog, and 604 closes the form. The 603 button exists only
' when myMeisai is nonzero, so its case is reachable only then.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Toolbar
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Viewer

Public Class S_view2

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' ちょっと汚いかもでちゅ~
    ''' </summary>
    Private Sub Viewer1_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles Viewer1.ToolClick
        ' Each Case must match an Id assigned in Viewer1_Load. Any other Id falls through with no
        ' action.
        Select Case e.Tool.Id
            '４枚複写用印刷処理
            Case 601
                'ツールバーに渡すドキュメントは1枚にする必要があります
                Dim rptDoc As New SoukatsuHyo1
                ' Four instances let each copy carry its own header label at the same time. rptDoc
                ' is kept for the unlabelled view shown after printing.
                Dim rptDocP1 As New SoukatsuHyo1
                Dim rptDocP2 As New SoukatsuHyo1
                Dim rptDocP3 As New SoukatsuHyo1
                Dim rptDocP4 As New SoukatsuHyo1
                'タイトルに（全石協控）（県石協控）（元売会社控）（販売業者控）をいれる
                rptDocP1.Sections("PageHeader").Controls("tboxType").Text = "（全石協控）"
                rptDocP2.Sections("PageHeader").Controls("tboxType").Text = "（県石協控）"
                rptDocP3.Sections("PageHeader").Controls("tboxType").Text = "（元売会社控）"
                rptDocP4.Sections("PageHeader").Controls("tboxType").Text = "（販売業者控）"
                '1枚業者分
                rptDocP1.Run(False)
                ' Every copy is run before any is printed, so an exception in a run leaves nothing
                ' half printed.
                rptDocP2.Run(False)
                rptDocP3.Run(False)
                rptDocP4.Run(False)
                '印刷処理
                Viewer1.Document = rptDocP1.Document
                ' The viewer's Document is swapped before each Print. When the loop of swaps ends,
                ' the viewer displays the fourth copy.
                Viewer1.Document.Print(False, False, False)
                Viewer1.Document = rptDocP2.Document
                Viewer1.Document.Print(False, False, False)
                Viewer1.Document = rptDocP3.Document
                Viewer1.Document.Print(False, False, False)
                Viewer1.Document = rptDocP4.Document
                Viewer1.Document.Print(False, False, False)
                'リセット処理
                rptDoc.Sections("PageHeader").Controls("tboxType").Text = ""

                ' The screen is rebuilt from a fresh report with a blank label, because the viewer
                ' would otherwise keep showing rptDocP4 and its label.
                rptDoc.Run()
                '描画し終わったら再度表示しないと文字が描画されないらしい。
                Viewer1.Document = rptDoc.Document
                '印刷完了メッセージ
                MsgBox("印刷が完了しました。", , "印刷の完了")

            ' Uses Print's defaults on the current Document, so it prints exactly what the viewer
            ' shows.
            Case 602
                '標準プリンターで印刷を行なう
                Viewer1.Document.Print()

            Case 603
                ' ShowDialog blocks until S_print2 closes, and Dispose then releases it. This form
                ' stays open behind it.
                Dim frm As New S_print2
                frm.ShowDialog()
                frm.Dispose()

            Case 604
                Me.Close()
        End Select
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
        ' The removal order runs from the high indices down to the low ones, so each index still
        ' refers to its original stock tool when it is removed. This needs at least 24 stock
        ' tools.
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
            ' Appending at Count places each custom button after the surviving stock tools.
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

        '明細ボタンの追加
        If myMeisai = 0 Then
        Else
            ' This branch is reached only when myMeisai is nonzero, which is the only time Id 603
            ' can appear on the toolbar. The close button keeps Id 604 either way.
            With button3
                .Caption = "明細を表示"
                .ToolTip = "明細を表示"
                .ImageIndex = 1
                .ButtonStyle = ButtonStyle.PushButton
                .Id = 603
                Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, button3)
            End With
        End If

        'プレビューから一覧に戻るボタン
        With button4
            .Caption = "一覧表に戻る"
            .ToolTip = "一覧表に戻る"
            .ImageIndex = 1
            .ButtonStyle = ButtonStyle.PushButton
            .Id = 604
            ' Id 604 is fixed whether or not the detail button was added, so the ToolClick cases
            ' never depend on myMeisai.
            Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, button4)
        End With
    End Sub

    Private Sub S_view2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Report As New SoukatsuHyo1
        ' Assigning the Document before Run means the viewer displays the very object that Run
        ' populates.
        Viewer1.Document = Report.Document
        Report.Run()
        '表示倍率をページ幅に　ページ単位でないとこまる。
        Viewer1.ReportViewer.Zoom = &HFFFFFFFE

    End Sub
End Class
