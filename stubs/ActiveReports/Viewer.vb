' Stands in for DataDynamics ActiveReports 3's Viewer control: shows a Document page by page under
' a toolbar whose first 24 tools are the viewer's own (index 2 prints the document).
Namespace DataDynamics.ActiveReports.Viewer

    Public Enum ViewType
        Normal
    End Enum

    ' Zoom: a factor (1 = 100%), -1 fits the page width, -2 the whole page.
    Public Class ReportViewer
        Private ReadOnly owner As Viewer
        Private zoomValue As Single = 1
        Friend pageValue As Integer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        Public Property ViewType As ViewType

        Friend Sub New(ByVal owner As Viewer)
            Me.owner = owner
        End Sub

        Public Property Zoom As Single
            Get
                Return zoomValue
            End Get
            Set(ByVal value As Single)
                zoomValue = value
                owner.UpdateView()
            End Set
        End Property

        Public Property CurrentPage As Integer
            Get
                Return pageValue
            End Get
            Set(ByVal value As Integer)
                pageValue = value
                owner.UpdateView()
            End Set
        End Property
    End Class

    Public Class TableOfContents
        Public Property Text As String = ""
        Public Property Width As Integer
    End Class

    Public Class Viewer
        Inherits UserControl

        Private docValue As Global.DataDynamics.ActiveReports.Document.Document
        Private ReadOnly area As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
        Private WithEvents canvas As New PictureBox With {.BackColor = Color.White}
        Private WithEvents bar As New Global.DataDynamics.ActiveReports.Toolbar.ViewerToolbar
        Private ReadOnly actions As New Dictionary(Of Global.DataDynamics.ActiveReports.Toolbar.Tool, Action)
        Private pxPerInch As Single
        Public ReadOnly Property ReportViewer As ReportViewer
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public Property TabTitleLength As Integer
        Public Event ToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

        Public Sub New()
            ReportViewer = New ReportViewer(Me)
            area.Controls.Add(canvas)
            Controls.Add(area)
            Controls.Add(bar)
            AddHandler area.Resize, Sub() UpdateView()
            ' The print tool sends the document straight to the default printer through
            ' Document.Print(), with no print dialog. The real ActiveReports viewer's print button
            ' asks for a printer first.
            Dim own As New Dictionary(Of Integer, Action) From {
                {2, Sub() If docValue IsNot Nothing Then docValue.Print()},
                {8, Sub() ReportViewer.CurrentPage = 0},
                {9, Sub() ReportViewer.CurrentPage -= 1},
                {10, Sub() ReportViewer.CurrentPage += 1},
                {11, Sub() ReportViewer.CurrentPage = Integer.MaxValue},
                {13, Sub() ReportViewer.Zoom = Math.Max(0.25!, pxPerInch / 96 / 1.25!)},
                {14, Sub() ReportViewer.Zoom = Math.Min(4, pxPerInch / 96 * 1.25!)},
                {15, Sub() ReportViewer.Zoom = -1},
                {16, Sub() ReportViewer.Zoom = -2}}
            Dim captions = New String() {"", "", "印刷", "", "", "", "", "", "先頭ページ", "前のページ", "次のページ", "最後のページ", "", "縮小", "拡大", "ページ幅", "ページ全体"}
            ' Only the nine indexes in own get a captioned Button and an action. Every other index
            ' gets a bare Tool with no caption or behaviour, which only keeps the positions and
            ' Ids (i + 1) in place. In the real viewer, those slots hold working tools such as
            ' copy and find.
            For i = 0 To 23
                Dim t As New Global.DataDynamics.ActiveReports.Toolbar.Tool
                If own.ContainsKey(i) Then
                    t = New Global.DataDynamics.ActiveReports.Toolbar.Button With {.Caption = captions(i), .ToolTip = captions(i)}
                    actions(t) = own(i)
                End If
                t.Id = i + 1
                bar.Tools.Insert(i, t)
            Next
        End Sub

        Public ReadOnly Property Toolbar As Global.DataDynamics.ActiveReports.Toolbar.ViewerToolbar
            Get
                Return bar
            End Get
        End Property

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return docValue
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                If docValue IsNot Nothing Then RemoveHandler docValue.Changed, AddressOf UpdateView
                docValue = value
                If value IsNot Nothing Then AddHandler value.Changed, AddressOf UpdateView
                ReportViewer.CurrentPage = 0
            End Set
        End Property

        Private Sub Bar_ToolClicked(ByVal tool As Global.DataDynamics.ActiveReports.Toolbar.Tool) Handles bar.ToolClicked
            If actions.ContainsKey(tool) Then actions(tool)()
            RaiseEvent ToolClick(Me, New Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs(tool))
        End Sub

        ' Sizes the canvas for the current page at the current zoom and repaints it.
        Friend Sub UpdateView()
            If docValue Is Nothing OrElse docValue.Pages.Count = 0 Then
                canvas.Visible = False
                Return
            End If
            ReportViewer.pageValue = Math.Max(0, Math.Min(ReportViewer.pageValue, docValue.Pages.Count - 1))
            Dim page = docValue.Pages(ReportViewer.pageValue)
            Dim z = ReportViewer.Zoom
            Dim w = Math.Max(1, area.ClientSize.Width - 20), h = Math.Max(1, area.ClientSize.Height - 20)
            pxPerInch = If(z = -1, (w - SystemInformation.VerticalScrollBarWidth) / page.Width, If(z = -2, Math.Min(w / page.Width, h / page.Height), 96 * If(z > 0, z, 1)))
            area.AutoScrollPosition = New Point(0, 0)
            canvas.SetBounds(10, 10, CInt(page.Width * pxPerInch), CInt(page.Height * pxPerInch))
            canvas.Visible = True
            canvas.Invalidate()
        End Sub

        Private Sub Canvas_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles canvas.Paint
            If docValue Is Nothing OrElse docValue.Pages.Count = 0 Then Return
            docValue.Pages(ReportViewer.pageValue).Draw(e.Graphics, 0, 0, pxPerInch)
        End Sub
    End Class

End Namespace
