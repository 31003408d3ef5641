Imports System.Drawing.Printing

Public Class AusgabeTests
    Inherits MitForm1

    ''' <summary>
    ''' Programm runs an external tool without the shell and returns all it wrote to standard
    ''' output, decoded as UTF-8; the output is read to its end before WaitForExit, because waiting
    ''' first can block once the tool fills the pipe.
    ''' </summary>
    Private Shared Function Programm(name As String, args As String) As String
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo(name, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    Private Shared Function Seiten(pdf As String) As Integer
        ' Seiten needs pdfinfo on the path; it takes the first line starting with "Pages:" and
        ' drops those six characters, so "Pages:   1" gives 1, and First throws when no such line
        ' exists.
        Dim zeile = Programm("pdfinfo", """" & pdf & """").Split({vbLf}, StringSplitOptions.None).First(Function(z) z.StartsWith("Pages:"))
        Return CInt(zeile.Substring(6).Trim())
    End Function

    <Fact>
    Public Sub J9_Drucken_mit_Vorschau()
        Beispiel()
        Berechnen()
        Using d As New Dialoge(Dialoge.Überschrift("Mandant Müller"), Dialoge.Schließen)
            ' With the heading answered and the closing answer supplied, every prepared answer
            ' must be used and one seen caption must start with toolname & Programmname.
            f.ToolStripDrucken.PerformButtonClick()
            Assert.True(d.Alle_beantwortet)
            Assert.Contains(d.Gesehen, Function(s) s.StartsWith(toolname & Programmname))
        End Using
        Assert.Equal("Mandant Müller" & vbLf & toolname & Programmname, Kopfzeile)
        Assert.Equal(Fußtext & vbLf & Format(Date.Now, "d") & vbLf, Fußzeile)
        ' PreviewPrintController renders pages in memory instead of sending them to a printer, so
        ' the page count can be checked; the example result must fit on one page.
        Dim vorschau As New PreviewPrintController
        Dim dokument = f.fgK.PrintParameters.PrintDocument
        dokument.PrintController = vorschau
        dokument.Print()
        Assert.Single(vorschau.GetPreviewPageInfo())
        ' Eine leere Überschrift behält die letzte.
        Using d As New Dialoge(Dialoge.Überschrift(""), Dialoge.Schließen)
            f.AbfindungstabelleToolStripMenuItem3.PerformClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.StartsWith("Mandant Müller" & vbLf, Kopfzeile)
    End Sub

    <Fact>
    Public Sub J10_Pdf_Export()
        Beispiel()
        Berechnen()
        Dim kurz = Path.Combine(Ordner, "k.pdf")
        Using d As New Dialoge(Dialoge.Überschrift("Mandant Müller"), Dialoge.Datei(kurz))
            f.Export.PerformButtonClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.Equal(1, Seiten(kurz))
        Dim text = Programm("pdftotext", """" & kurz & """ -")
        Assert.Contains("Mandant Müller", text)
        Assert.Contains(toolname, text)
        ' GetDataDisplay gives the cell as displayed, so the PDF must hold the formatted value,
        ' not the raw number.
        Assert.Contains(f.fgK.GetDataDisplay(18, 2), text)
        f.Abfindung.Value = 100000
        Berechnen()
        Dim tabelle = Path.Combine(Ordner, "t.pdf")
        Using d As New Dialoge(Dialoge.Überschrift(""), Dialoge.Datei(tabelle))
            f.AbfindungstabelleToolStripMenuItem.PerformClick()
        End Using
        ' The table PDF is expected to carry 40 grid rows per page: 81 rows, for example, give
        ' Ceiling(81 / 40) = 3 pages.
        Assert.Equal(Math.Ceiling(f.fg.Rows.Count / 40), Seiten(tabelle))
    End Sub

    <Fact>
    Public Sub J11_Excel_Export()
        Beispiel()
        Berechnen()
        ' Excel_Speicherort is set beforehand and only a heading answer is prepared, so the export
        ' must not ask for a file name.
        Excel_Speicherort = Path.Combine(Ordner, "k.xlsx")
        Using d As New Dialoge(Dialoge.Überschrift("Mandant Müller"))
            f.ToolStripExcel.PerformButtonClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Using mappe As New ClosedXML.Excel.XLWorkbook(Excel_Speicherort)
            Dim blatt = mappe.Worksheet(1)
            ' The row is located by its label text among all used cells rather than by a fixed
            ' address; column 2 of that row must then match fgK(18, 2) to two decimals.
            Dim zeile = blatt.CellsUsed().First(Function(z) z.GetString() = "h) Summe Steuern (e+f+g)").Address.RowNumber
            Assert.Equal(CDbl(f.fgK(18, 2)), blatt.Cell(zeile, 2).GetDouble(), 2)
            Assert.Contains("Mandant Müller", blatt.PageSetup.Header.Center.GetText(ClosedXML.Excel.XLHFOccurrence.OddPages))
            Assert.Contains(Fußtext, blatt.PageSetup.Footer.Center.GetText(ClosedXML.Excel.XLHFOccurrence.OddPages))
        End Using
    End Sub
End Class
