' Shows the purchaser list report in a viewer form. On form load, it creates a ListKounyusya
' report, binds that report's document to Viewer1 and runs it. The viewer's own load removes ten
' toolbar tools and appends a toggle button with Id 601. The tool-click handler closes the form
' when that Id arrives.
Partial Public Class K_view
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    '*****************************************************************
    'プレビュー画面上の不要なボタンを削除
    Private Sub Viewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer1.Load

        'レポートボタンを作成
        Dim Bt As New DataDynamics.ActiveReports.Toolbar.Button

        ' Indices are removed from highest to lowest, so each RemoveAt still hits the tool's
        ' original position; removing 0 first would shift tool 23 down to 22.
        Viewer1.Toolbar.Tools.RemoveAt(23)
        Viewer1.Toolbar.Tools.RemoveAt(22)
        Viewer1.Toolbar.Tools.RemoveAt(21)
        Viewer1.Toolbar.Tools.RemoveAt(20)
        Viewer1.Toolbar.Tools.RemoveAt(7)
        Viewer1.Toolbar.Tools.RemoveAt(6)
        Viewer1.Toolbar.Tools.RemoveAt(5)
        Viewer1.Toolbar.Tools.RemoveAt(4)
        Viewer1.Toolbar.Tools.RemoveAt(1)
        Viewer1.Toolbar.Tools.RemoveAt(0)

        'This fragment defines the properties for the Back button
        'プロパティを設定する
        Bt.Caption = "一覧表に戻る"
        Bt.ToolTip = "一覧表に戻る"
        Bt.ImageIndex = 1
        Bt.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.ToggleButton
        ' This Id must match the check in Viewer1_ToolClick.
        Bt.Id = 601

        'ボタンを追加
        Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, Bt)

    End Sub

    '*****************************************************************
    'プレビュー画面のボタンクリックの処理
    Private Sub Viewer1_ToolClick(ByVal sender As Object, _
    ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles Viewer1.ToolClick

        If e.Tool.Id = 601 Then
            'プレビューフォームを閉じる
            Me.Close()
        End If

    End Sub

    '*****************************************************************
    '購入者一覧表クラスのRUNメソッドを呼ぶ
    Private Sub K_view_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '購入者一覧表クラスのインスタンスを生成
        Dim Rep As New ListKounyusya

        'プレビューフォームに一覧表を表示
        '一覧表の定義をクリア
        Viewer1.Document.Pages.Clear()

        'ビューアに一覧表を設定
        Viewer1.Document = Rep.Document
        ' Run renders pages into Rep.Document, the same object the viewer now displays.
        Rep.Run()

        'ビューアの幅に合せて表示
        Viewer1.ReportViewer.Zoom = -2.0!

    End Sub

End Class
