' Stands in for DataDynamics ActiveReports 3's Document: the pages a report run laid out (texts
' and lines in inches, kept readable for tests) and printing them to the default printer.
Imports System.Drawing.Printing

Namespace DataDynamics.ActiveReports.Document

    Public Class PageText
        Public ReadOnly Property Name As String
        Public ReadOnly Property Text As String
        Public ReadOnly Property Bounds As RectangleF
        Public ReadOnly Property Font As Font
        Public ReadOnly Property Alignment As TextAlignment
        Public ReadOnly Property Visible As Boolean

        Friend Sub New(ByVal name As String, ByVal text As String, ByVal bounds As RectangleF, ByVal font As Font, ByVal alignment As TextAlignment, ByVal visible As Boolean)
            Me.Name = name : Me.Text = text : Me.Bounds = bounds : Me.Font = font : Me.Alignment = alignment : Me.Visible = visible
        End Sub
    End Class

    Public Class PageLine
        Public ReadOnly Property Name As String
        Public ReadOnly Property X1 As Single
        Public ReadOnly Property Y1 As Single
        Public ReadOnly Property X2 As Single
        Public ReadOnly Property Y2 As Single
        Public ReadOnly Property LineWeight As Single

        Friend Sub New(ByVal name As String, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal weight As Single)
            Me.Name = name : Me.X1 = x1 : Me.Y1 = y1 : Me.X2 = x2 : Me.Y2 = y2 : LineWeight = weight
        End Sub
    End Class

    ' One laid-out page; Width and Height are the paper's, in inches.
    Public Class Page
        Public ReadOnly Property Width As Single
        Public ReadOnly Property Height As Single
        Public ReadOnly Property Texts As New List(Of PageText)
        Public ReadOnly Property Lines As New List(Of PageLine)

        Friend Sub New(ByVal width As Single, ByVal height As Single)
            Me.Width = width : Me.Height = height
        End Sub

        ' Draws the page with its top-left corner at (x, y), scale in drawing units per inch.
        Friend Sub Draw(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal scale As Single)
            For Each l In Lines
                Using pen As New Pen(Color.Black, l.LineWeight * scale / 72)
                    g.DrawLine(pen, x + l.X1 * scale, y + l.Y1 * scale, x + l.X2 * scale, y + l.Y2 * scale)
                End Using
            Next
            For Each t In Texts
                If Not t.Visible OrElse t.Text = "" Then Continue For
                Using f As New Font(t.Font.FontFamily, t.Font.SizeInPoints * scale / 72, t.Font.Style, GraphicsUnit.World),
                      sf As New StringFormat()
                    sf.Alignment = CType(t.Alignment, StringAlignment)
                    sf.LineAlignment = StringAlignment.Center
                    Dim b = t.Bounds
                    g.DrawString(t.Text, f, Brushes.Black, New RectangleF(x + b.X * scale, y + b.Y * scale, b.Width * scale, b.Height * scale), sf)
                End Using
            Next
        End Sub
    End Class

    Public Class PagesCollection
        Friend ReadOnly List As New List(Of Page)
        Private ReadOnly owner As Document

        Friend Sub New(ByVal owner As Document)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Page
            Get
                Return List(index)
            End Get
        End Property

        Public Sub Clear()
            List.Clear()
            owner.OnChanged()
        End Sub
    End Class

    Public Class Document
        Private ReadOnly name As String
        Public ReadOnly Property Pages As PagesCollection
        Friend Event Changed()

        Public Sub New(ByVal name As String)
            Me.name = name
            Pages = New PagesCollection(Me)
        End Sub

        Friend Sub OnChanged()
            RaiseEvent Changed()
        End Sub

        Public Sub Print()
            Print(False, False, False)
        End Sub

        ' Always one synchronous job to the default printer, without dialogs.
        Public Sub Print(ByVal showPrintDialog As Boolean, ByVal showPrintProgressDialog As Boolean, ByVal usePrintingThread As Boolean)
            If Pages.Count = 0 Then Return
            Dim i = 0
            Using pd As New PrintDocument()
                pd.DocumentName = name
                pd.PrintController = New StandardPrintController()
                AddHandler pd.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        ' Drawn through a bitmap on portrait paper, landscape pages turned: Mono's
                        ' printer graphics drop text laid out in rectangles and keep landscape only
                        ' on the first page.
                        Dim p = Pages(i)
                        ' Each page is printed as a raster at 200 per inch rather than sent to the
                        ' printer as drawing, as ActiveReports does. For example, an 8.5 by 11
                        ' inch page becomes a 1700 by 2200 bitmap. It is drawn at half that size
                        ' in Display units (hundredths of an inch on a printer), so it comes out
                        ' at 8.5 by 11 inches.
                        Using bmp As New Bitmap(CInt(p.Width * 200), CInt(p.Height * 200))
                            Using g = Graphics.FromImage(bmp)
                                g.Clear(Color.White)
                                p.Draw(g, 0, 0, 200)
                            End Using
                            If p.Width > p.Height Then bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            e.Graphics.ResetTransform()
                            e.Graphics.PageUnit = GraphicsUnit.Display
                            e.Graphics.DrawImage(bmp, -e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY, bmp.Width / 2.0!, bmp.Height / 2.0!)
                        End Using
                        i += 1
                        e.HasMorePages = i < Pages.Count
                    End Sub
                pd.Print()
            End Using
        End Sub
    End Class

End Namespace
