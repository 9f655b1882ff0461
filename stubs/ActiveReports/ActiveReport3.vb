' Stands in for DataDynamics ActiveReports 3 (ActiveReports3.dll): the report base class, its
' sections and controls. Sizes and positions are in inches, fonts in points, as in AR's designer.
Namespace DataDynamics.ActiveReports

    Public Enum TextAlignment
        Left
        Center
        Right
    End Enum

    ' PageCount+All = page number, PageCount+None = page count; GrandTotal = sum of DataField
    ' over all rows.
    Public Enum SummaryType
        None
        GrandTotal
        PageCount
    End Enum

    Public Enum SummaryRunning
        None
        All
    End Enum

    Public Enum PageOrientation
        Portrait
        Landscape
    End Enum

    Public Class Margins
        Public Property Left As Single = 1
        Public Property Right As Single = 1
        Public Property Top As Single = 1
        Public Property Bottom As Single = 1
    End Class

    ' Paper is A4.
    Public Class PageSettings
        Public Property Orientation As PageOrientation = PageOrientation.Portrait
        Public ReadOnly Property Margins As New Margins
    End Class

    Public MustInherit Class ARControl
        Public Property Name As String = ""
        Public Property Visible As Boolean = True
    End Class

    Public Class Label
        Inherits ARControl
        Public Property Location As PointF
        Public Property Size As SizeF
        Public Property Text As String = ""
        Public Property Font As Font = New Font("ＭＳ ゴシック", 9.0!)
        Public Property Alignment As TextAlignment = TextAlignment.Left
    End Class

    Public Class TextBox
        Inherits Label
        Public Property DataField As String = ""
        Public Property OutputFormat As String = ""
        Public Property SummaryType As SummaryType = SummaryType.None
        Public Property SummaryRunning As SummaryRunning = SummaryRunning.None

        Friend Sub SetValue(ByVal v As Object)
            If v Is Nothing OrElse IsDBNull(v) Then
                Text = ""
            ElseIf OutputFormat <> "" AndAlso IsNumeric(v) Then
                Text = Format(CDbl(v), OutputFormat)
            Else
                Text = CStr(v)
            End If
        End Sub
    End Class

    Public Class Line
        Inherits ARControl
        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1
    End Class

    Public Class ControlCollection
        Friend ReadOnly List As New List(Of ARControl)

        Public Sub AddRange(ByVal controls() As ARControl)
            List.AddRange(controls)
        End Sub

        ' Object, so that callers can set .Text late-bound.
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return List.Find(Function(c) c.Name = name)
            End Get
        End Property
    End Class

    Public MustInherit Class Section
        Public Property Name As String = ""
        Public Property Height As Single
        Public ReadOnly Property Controls As New ControlCollection
        Public Event BeforePrint(ByVal sender As Object, ByVal e As EventArgs)

        ' Fires BeforePrint, then lays the section's controls out on the page at (x, y).
        Friend Sub Emit(ByVal page As Document.Page, ByVal x As Single, ByVal y As Single)
            RaiseEvent BeforePrint(Me, EventArgs.Empty)
            For Each c In Controls.List
                If TypeOf c Is Line Then
                    Dim l = DirectCast(c, Line)
                    If l.Visible Then page.Lines.Add(New Document.PageLine(l.Name, x + l.X1, y + l.Y1, x + l.X2, y + l.Y2, l.LineWeight))
                Else
                    Dim t = DirectCast(c, Label)
                    page.Texts.Add(New Document.PageText(t.Name, t.Text, New RectangleF(x + t.Location.X, y + t.Location.Y, t.Size.Width, t.Size.Height), t.Font, t.Alignment, t.Visible))
                End If
            Next
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class SectionCollection
        Friend ReadOnly List As New List(Of Section)

        Public Sub Add(ByVal section As Section)
            List.Add(section)
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Section
            Get
                Return List.Find(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class ActiveReport3
        Inherits System.ComponentModel.Component

        Private ReadOnly doc As New Global.DataDynamics.ActiveReports.Document.Document("ARNet Document")
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property PageSettings As New PageSettings
        Public Property DataSource As Object
        Public Event ReportStart(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return doc
            End Get
        End Property

        Public Sub Run()
            Run(True)
        End Sub

        ' Always synchronous: the Document holds every page when Run returns.
        Public Sub Run(ByVal syncDocument As Boolean)
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            Dim rows As New List(Of Dictionary(Of String, Object))
            ' Rows come only from an OleDBDataSource in this stub; any other DataSource, such as a
            ' DataSet or DataTable, which ActiveReports can bind to, leaves the list empty and
            ' prints no detail rows.
            Dim ds = TryCast(DataSource, DataSources.OleDBDataSource)
            If ds IsNot Nothing Then rows = ds.ReadRows()

            Dim header As Section = Nothing, detail As Section = Nothing, footer As Section = Nothing
            Dim boxes As New List(Of TextBox)
            For Each s In Sections.List
                If TypeOf s Is PageHeader Then header = s
                If TypeOf s Is Detail Then detail = s
                If TypeOf s Is PageFooter Then footer = s
                For Each c In s.Controls.List
                    If TypeOf c Is TextBox Then boxes.Add(DirectCast(c, TextBox))
                Next
            Next
            Dim m = PageSettings.Margins
            Dim w As Single = 8.27!, h As Single = 11.69!
            If PageSettings.Orientation = PageOrientation.Landscape Then w = 11.69! : h = 8.27!
            Dim headH = If(header Is Nothing, 0, header.Height)
            Dim footH = If(footer Is Nothing, 0, footer.Height)
            Dim perPage = rows.Count + 1
            If detail IsNot Nothing AndAlso detail.Height > 0 Then
                perPage = Math.Max(1, CInt(Math.Floor((h - m.Top - m.Bottom - headH - footH) / detail.Height + 0.001)))
            End If
            Dim pageCount = Math.Max(1, CInt(Math.Ceiling(rows.Count / perPage)))

            For Each b In boxes
                If b.SummaryType = SummaryType.GrandTotal Then
                    Dim sum As Double = 0
                    For Each r In rows
                        If r.ContainsKey(b.DataField) AndAlso IsNumeric(r(b.DataField)) Then sum += CDbl(r(b.DataField))
                    Next
                    b.SetValue(sum)
                End If
            Next

            doc.Pages.List.Clear()
            For p = 0 To pageCount - 1
                Dim page As New Document.Page(w, h)
                For Each b In boxes
                    If b.SummaryType = SummaryType.PageCount Then
                        b.SetValue(If(b.SummaryRunning = SummaryRunning.All, p + 1, pageCount))
                    End If
                Next
                Dim y = m.Top
                If header IsNot Nothing Then header.Emit(page, m.Left, y)
                y += headH
                If detail IsNot Nothing Then
                    For i = p * perPage To Math.Min(rows.Count, (p + 1) * perPage) - 1
                        For Each c In detail.Controls.List
                            Dim b = TryCast(c, TextBox)
                            If b IsNot Nothing AndAlso b.DataField <> "" AndAlso b.SummaryType = SummaryType.None Then
                                b.SetValue(If(rows(i).ContainsKey(b.DataField), rows(i)(b.DataField), Nothing))
                            End If
                        Next
                        detail.Emit(page, m.Left, y)
                        y += detail.Height
                    Next
                End If
                If footer IsNot Nothing Then footer.Emit(page, m.Left, h - m.Bottom - footH)
                doc.Pages.List.Add(page)
            Next
            doc.OnChanged()
        End Sub
    End Class

End Namespace
