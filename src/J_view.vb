' Shows the ListJigyousyo report in an ActiveReports viewer, trims the viewer's stock toolbar and
' adds a button that closes the form. On form load the report runs into the viewer; the toolbar
' setup and the click handler are linked only by the custom tool Id 601.
Option Strict On
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toolbar
Imports DataDynamics.ActiveReports.Viewer

Public Class J_view
#Region "フォームロード"


    Private Sub J_view_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ReportRun As New ListJigyousyo


        Me.Viewer1.Document.Pages.Clear()
        ' The viewer takes the report's document before Run fills it.
        Me.Viewer1.Document = ReportRun.Document
        ReportRun.Run()

        Viewer1.ReportViewer.Zoom = -2

    End Sub
#End Region

#Region "ツールバー"


    Private Sub Viewer1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Viewer1.Load
        Dim Tool As New DataDynamics.ActiveReports.Toolbar.Button

        'セパレートの削除(n個のTool削除した後、部品削除)
        Viewer1.Toolbar.Tools.RemoveAt(23)
        ' Removals go from the highest index down, so each RemoveAt leaves the lower target
        ' indices where they were; removing 0 first would shift every later target.
        Viewer1.Toolbar.Tools.RemoveAt(22)
        Viewer1.Toolbar.Tools.RemoveAt(21)
        Viewer1.Toolbar.Tools.RemoveAt(20)
        Viewer1.Toolbar.Tools.RemoveAt(7)
        Viewer1.Toolbar.Tools.RemoveAt(6)
        Viewer1.Toolbar.Tools.RemoveAt(5)
        Viewer1.Toolbar.Tools.RemoveAt(4)
        Viewer1.Toolbar.Tools.RemoveAt(1)
        Viewer1.Toolbar.Tools.RemoveAt(0)

        Tool.Caption = "一覧表に戻る"
        Tool.ToolTip = "一覧表に戻る"
        Tool.ImageIndex = 1
        Tool.ButtonStyle = ButtonStyle.DropDownRight
        Tool.Id = 601
        ' Inserting at Count puts the new button after all remaining tools.
        Viewer1.Toolbar.Tools.Insert(Viewer1.Toolbar.Tools.Count, Tool)

    End Sub

    Private Sub Viewer1_ToolClick(ByVal sender As System.Object, ByVal e As ToolClickEventArgs) Handles Viewer1.ToolClick
        'Toolのカスタム
        '前画面へ
        If (e.Tool.Id = 601) Then

            ' Only the Id 601 button closes the form; other tool clicks do nothing in this
            ' handler.
            Me.Close()

        End If


    End Sub
#End Region


End Class
