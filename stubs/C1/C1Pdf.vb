' Stand-in for ComponentOne's C1Pdf (C1.C1Pdf): a PDF document with pages to draw text and boxes on,
' only the members the program calls, handing the real work to PdfSharpCore. Not the maker's code.
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

Namespace C1.C1Pdf

    ''' <summary>
    ''' The stub reads only format.Alignment and always centres text vertically, ignoring
    ''' format.LineAlignment, whereas the real C1PdfDocument.DrawString applies the StringFormat's
    ''' line alignment as given.
    ''' </summary>
    Public Class C1PdfDocument
        Private Dokument As New PdfDocument
        Private Seite As PdfPage
        Private Grafik As XGraphics

        ''' <summary>Orientation of the pages that NewPage adds (A4).</summary>
        Public Property Landscape As Boolean

        ''' <summary>The current page's area in points.</summary>
        Public ReadOnly Property PageRectangle As RectangleF
            Get
                Return New RectangleF(0, 0, CSng(Seite.Width.Point), CSng(Seite.Height.Point))
            End Get
        End Property

        Public Sub NewPage()
            If Grafik IsNot Nothing Then Grafik.Dispose()
            Seite = Dokument.AddPage()
            Seite.Size = PdfSharpCore.PageSize.A4
            Seite.Orientation = If(Landscape, PdfSharpCore.PageOrientation.Landscape, PdfSharpCore.PageOrientation.Portrait)
            Grafik = XGraphics.FromPdfPage(Seite)
        End Sub

        Public Sub DrawString(ByVal text As String, ByVal font As Font, ByVal farbe As Color, ByVal rect As RectangleF, ByVal format As StringFormat)
            Dim Stil As XFontStyle = If(font.Bold, XFontStyle.Bold, XFontStyle.Regular)
            Dim Schrift As XFont
            Try
                Schrift = New XFont(font.Name, font.SizeInPoints, Stil)
            Catch
                Schrift = New XFont("DejaVu Sans", font.SizeInPoints, Stil)
            End Try
            Dim Ausrichtung As New XStringFormat With {.LineAlignment = XLineAlignment.Center}
            If format IsNot Nothing AndAlso format.Alignment = StringAlignment.Far Then
                Ausrichtung.Alignment = XStringAlignment.Far
            ElseIf format IsNot Nothing AndAlso format.Alignment = StringAlignment.Center Then
                Ausrichtung.Alignment = XStringAlignment.Center
            End If
            Grafik.DrawString(text, Schrift, New XSolidBrush(XColor.FromArgb(farbe.ToArgb())), New XRect(rect.X, rect.Y, rect.Width, rect.Height), Ausrichtung)
        End Sub

        Public Sub FillRectangle(ByVal farbe As Color, ByVal rect As RectangleF)
            Grafik.DrawRectangle(New XSolidBrush(XColor.FromArgb(farbe.ToArgb())), rect.X, rect.Y, rect.Width, rect.Height)
        End Sub

        Public Sub DrawRectangle(ByVal farbe As Color, ByVal rect As RectangleF)
            Grafik.DrawRectangle(New XPen(XColor.FromArgb(farbe.ToArgb()), 0.5), rect.X, rect.Y, rect.Width, rect.Height)
        End Sub

        Public Sub Save(ByVal fileName As String)
            If Grafik IsNot Nothing Then Grafik.Dispose()
            Grafik = Nothing
            Dokument.Save(fileName)
            Dokument = New PdfDocument
        End Sub
    End Class

End Namespace
