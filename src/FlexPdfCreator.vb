Imports C1.C1Pdf
Imports C1.Win.C1FlexGrid

''' <summary>
''' Schreibt die sichtbaren Zeilen und Spalten eines Grids, wie angezeigt, als Tabelle in eine PDF-Datei:
''' Kopf oben und Fuß unten auf jeder Seite, neue Seite vor jeder Zeile und Spalte mit UserData "*".
''' </summary>
Public Class FlexPdfCreator
    ''' <summary>
    ''' Grid read on each call to Save; all row and column sizes come from it through Höhe and
    ''' Breite.
    ''' </summary>
    Private ReadOnly fg As C1FlexGrid
    Private ReadOnly Kopf, Fuß As String
    Private ReadOnly Querformat As Boolean
    ''' <summary>
    ''' Margin on all four sides of the page, in the same units as pdf.PageRectangle; the header,
    ''' footer and table are all placed inside it.
    ''' </summary>
    Private Const Rand As Single = 28

    ''' <summary>
    ''' Only stores the values; nothing is read from the grid or drawn until Save.
    ''' </summary>
    Public Sub New(ByVal grid As C1FlexGrid, ByVal Kopf As String, ByVal Fuß As String, ByVal Querformat As Boolean)
        fg = grid
        Me.Kopf = Kopf
        Me.Fuß = Fuß
        Me.Querformat = Querformat
    End Sub

    ''' <summary>Fragt nach der Zieldatei und schreibt das PDF; Seite ist die Nummer der ersten Seite.</summary>
    Public Sub Save(ByVal Seite As Integer)
        Dim Dialog As New SaveFileDialog
        Dialog.Filter = "(*.pdf)|*.pdf"
        ' If the user cancels, Save returns before any layout work and writes no file.
        If Dialog.ShowDialog <> DialogResult.OK Then Exit Sub

        Dim Zeilen As New List(Of Integer)
        Dim Kopfzeilen As New List(Of Integer)
        ' Rows with height 0 are skipped. Fixed rows become header rows that are repeated at the
        ' top of every page.
        For r As Integer = 0 To fg.Rows.Count - 1
            If Höhe(r) > 0 Then
                If r < fg.Rows.Fixed Then Kopfzeilen.Add(r) Else Zeilen.Add(r)
            End If
        Next
        ' Spaltengruppen: vor jeder mit "*" markierten Spalte beginnt eine neue Gruppe.
        Dim Gruppen As New List(Of List(Of Integer)) From {New List(Of Integer)}
        For c As Integer = 0 To fg.Cols.Count - 1
            If Breite(c) > 0 Then
                ' The Count check keeps the first group from being empty when the first visible
                ' column is already marked "*".
                If fg.Cols(c).UserData = "*" AndAlso Gruppen(Gruppen.Count - 1).Count > 0 Then Gruppen.Add(New List(Of Integer))
                Gruppen(Gruppen.Count - 1).Add(c)
            End If
        Next

        Dim pdf As New C1PdfDocument
        pdf.Landscape = Querformat
        pdf.NewPage()
        Dim Seitenfeld As RectangleF = pdf.PageRectangle
        Dim Kopfschrift As New Font("Tahoma", 12, FontStyle.Bold)
        Dim Fußschrift As New Font("Tahoma", 8)
        Dim Kopftexte() As String = Split(Kopf, vbLf)
        ' Tabs become spaces and CR becomes LF, so "A" & vbCr & "B" & vbTab & vbLf & "C" splits
        ' into three footer lines: "A", "B " and "C".
        Dim Fußtexte() As String = Split(Replace(Replace(Fuß, vbTab, " "), vbCr, vbLf), vbLf)
        ' Each header line takes 16 and each footer line takes 11, plus a gap of 8. For example,
        ' two header lines give Oben = 28 + 32 + 8 = 68.
        Dim Oben As Single = Rand + Kopftexte.Length * 16 + 8
        Dim Unten As Single = Seitenfeld.Height - Rand - Fußtexte.Length * 11 - 8

        ' Maßstab: die breiteste Spaltengruppe und der längste Block zwischen zwei Umbrüchen passen auf eine Seite.
        Dim Maßstab As Single = 1
        For Each Gruppe As List(Of Integer) In Gruppen
            Dim Summe As Single = 0
            For Each c As Integer In Gruppe
                Summe += Breite(c)
            Next
            ' For example, a usable width of 600 - 56 = 544 and a group width of 680 give a scale
            ' of 0.8. The scale is never enlarged above 1.
            If Summe > 0 Then Maßstab = Math.Min(Maßstab, (Seitenfeld.Width - 2 * Rand) / Summe)
        Next
        Dim Kopfhöhe As Single = 0
        For Each r As Integer In Kopfzeilen
            Kopfhöhe += Höhe(r)
        Next
        Dim Block As Single = 0
        For Each r As Integer In Zeilen
            ' A "*" row starts a new page, so only the rows since the last mark must fit together
            ' with the header rows.
            If fg.Rows(r).UserData = "*" Then Block = 0
            Block += Höhe(r)
            Maßstab = Math.Min(Maßstab, (Unten - Oben) / (Kopfhöhe + Block))
        Next
        ' The cell font shrinks by the same factor as the cell sizes.
        Dim Zellschrift As New Font("Tahoma", 8.25F * Maßstab)

        ' The first page was already created before PageRectangle was read, so only later pages
        ' call NewPage.
        Dim Erste As Boolean = True
        For Each Gruppe As List(Of Integer) In Gruppen
            Dim y As Single = 0
            Dim i As Integer = 0
            ' Every column group runs through all data rows again, starting from i = 0. Because
            ' this is a Do loop, a grid with no data rows still gets one page per group.
            Do
                If Not Erste Then pdf.NewPage()
                Erste = False
                Rahmen_zeichnen(pdf, Seitenfeld, Kopftexte, Fußtexte, Kopfschrift, Fußschrift, Seite)
                Seite += 1
                y = Oben
                For Each r As Integer In Kopfzeilen
                    y = Zeile_zeichnen(pdf, r, Gruppe, y, Maßstab, Zellschrift)
                Next
                Dim AufSeite As Integer = 0
                While i < Zeilen.Count
                    ' A page breaks at a "*" row or when the next row would pass Unten. AufSeite >
                    ' 0 puts at least one row on each page, so the loop never stalls on a row that
                    ' is taller than the usable area.
                    If AufSeite > 0 AndAlso (fg.Rows(Zeilen(i)).UserData = "*" OrElse y + Höhe(Zeilen(i)) * Maßstab > Unten) Then Exit While
                    y = Zeile_zeichnen(pdf, Zeilen(i), Gruppe, y, Maßstab, Zellschrift)
                    AufSeite += 1
                    i += 1
                End While
            Loop While i < Zeilen.Count
        Next
        pdf.Save(Dialog.FileName)
    End Sub

    Private Sub Rahmen_zeichnen(ByVal pdf As C1PdfDocument, ByVal Seitenfeld As RectangleF, ByVal Kopftexte() As String, ByVal Fußtexte() As String, ByVal Kopfschrift As Font, ByVal Fußschrift As Font, ByVal Seite As Integer)
        Dim y As Single = Rand
        For Each Text As String In Kopftexte
            pdf.DrawString(Text, Kopfschrift, Color.Black, New RectangleF(Rand, y, Seitenfeld.Width - 2 * Rand, 16), Nothing)
            y += 16
        Next
        ' The footer is aligned to the bottom margin. The page number goes right-aligned on the
        ' last footer line, one step back from the end of the loop.
        y = Seitenfeld.Height - Rand - Fußtexte.Length * 11
        For Each Text As String In Fußtexte
            pdf.DrawString(Text, Fußschrift, Color.Black, New RectangleF(Rand, y, Seitenfeld.Width - 2 * Rand, 11), Nothing)
            y += 11
        Next
        Dim Rechts As New StringFormat With {.Alignment = StringAlignment.Far}
        pdf.DrawString("Seite " & Seite, Fußschrift, Color.Black, New RectangleF(Rand, y - 11, Seitenfeld.Width - 2 * Rand, 11), Rechts)
    End Sub

    ''' <summary>Zeichnet eine Zeile; in Zeilen mit AllowMerging werden Nachbarzellen gleichen Textes zusammengefasst.</summary>
    Private Function Zeile_zeichnen(ByVal pdf As C1PdfDocument, ByVal r As Integer, ByVal Spalten As List(Of Integer), ByVal y As Single, ByVal Maßstab As Single, ByVal Schrift As Font) As Single
        Dim h As Single = Höhe(r) * Maßstab
        Dim x As Single = Rand
        Dim k As Integer = 0
        While k < Spalten.Count
            Dim Text As String = fg.GetDataDisplay(r, Spalten(k))
            Dim w As Single = Breite(Spalten(k)) * Maßstab
            ' Numeric values that are not strings are right-aligned, and all other text is
            ' left-aligned. Header cells are centred.
            Dim Zahl As Boolean = IsNumeric(fg(r, Spalten(k))) AndAlso Not TypeOf fg(r, Spalten(k)) Is String
            k += 1
            ' Merging only joins cells within the current group, and empty text is never merged.
            While fg.Rows(r).AllowMerging AndAlso Text <> "" AndAlso k < Spalten.Count AndAlso fg.GetDataDisplay(r, Spalten(k)) = Text
                w += Breite(Spalten(k)) * Maßstab
                k += 1
            End While
            Dim Feld As New RectangleF(x, y, w, h)
            pdf.DrawRectangle(Color.Gray, Feld)
            Dim Format As New StringFormat
            If r < fg.Rows.Fixed Then
                Format.Alignment = StringAlignment.Center
            ElseIf Zahl Then
                Format.Alignment = StringAlignment.Far
            End If
            pdf.DrawString(Text, Schrift, Color.Black, RectangleF.Inflate(Feld, -2, 0), Format)
            x += w
        End While
        Return y + h
    End Function

    Private Function Höhe(ByVal r As Integer) As Integer
        ' A negative height means the row uses the grid's default size. Breite does the same for
        ' column width.
        Return If(fg.Rows(r).Height < 0, fg.Rows.DefaultSize, fg.Rows(r).Height)
    End Function

    Private Function Breite(ByVal c As Integer) As Integer
        Return If(fg.Cols(c).Width < 0, fg.Cols.DefaultSize, fg.Cols(c).Width)
    End Function
End Class
