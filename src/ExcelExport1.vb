Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

Module ExcelExport1
    ''' <summary>
    ''' Schreibt die sichtbaren Zellen des Grids in das erste Blatt einer neuen Mappe (Zahlen als Zahlen,
    ''' Text als Text), mit Kopfzeile und Fußzeile als Druckkopf und -fuß, speichert sie unter Speicherort
    ''' und öffnet sie, wenn anzeigen True ist.
    ''' </summary>
    Public Sub Excel_Export(ByVal fg As C1FlexGrid, ByVal Speicherort As String, ByVal anzeigen As Boolean)
        Dim Buch As New C1XLBook
        Dim Blatt As XLSheet = Buch.Sheets(0)
        Dim Zahl As New XLStyle With {.Format = "#,##0.00"}
        Dim Zeile As Integer = 0
        For r As Integer = 0 To fg.Rows.Count - 1
            If fg.Rows(r).Height = 0 Then Continue For
            Dim Spalte As Integer = 0
            For c As Integer = 0 To fg.Cols.Count - 1
                If fg.Cols(c).Width = 0 Then Continue For
                Dim Wert As Object = fg(r, c)
                If IsNumeric(Wert) AndAlso Not TypeOf Wert Is String Then
                    Blatt(Zeile, Spalte).Value = CDbl(Wert)
                    Blatt(Zeile, Spalte).Style = Zahl
                Else
                    Blatt(Zeile, Spalte).Value = fg.GetDataDisplay(r, c)
                End If
                Spalte += 1
            Next
            Zeile += 1
        Next
        Blatt.PrintSettings.Header = Kopfzeile
        Blatt.PrintSettings.Footer = Fußzeile
        Buch.Save(Speicherort)
        If Not anzeigen Then Return
        ' Monos Process.Start übergibt ein Dokument nicht der Dateizuordnung ("Access denied"): unter Unix öffnet xdg-open es.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", """" & Speicherort & """")
        Else
            System.Diagnostics.Process.Start(Speicherort)
        End If
    End Sub
End Module
