' Stand-in for ComponentOne's C1Excel (C1.C1Excel): a workbook of cells with values, number formats and
' print header/footer, only the members the program calls, handing the real work to ClosedXML. Not the maker's code.
Imports ClosedXML.Excel

Namespace C1.C1Excel

    Public Class XLStyle
        Public Property Format As String
    End Class

    Public Class XLCell
        Public Property Value As Object
        Public Property Style As XLStyle
    End Class

    Public Class XLPrintSettings
        ''' <summary>Excel's header and footer text, with its codes (&amp;D, &amp;P, &amp;N, &amp;R ...).</summary>
        Public Property Header As String
        Public Property Footer As String
    End Class

    Public Class XLSheet
        Friend ReadOnly Zellen As New Dictionary(Of Point, XLCell)
        Public Property Name As String
        Public ReadOnly Property PrintSettings As New XLPrintSettings

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As XLCell
            Get
                Dim Stelle As New Point(col, row)
                If Not Zellen.ContainsKey(Stelle) Then Zellen(Stelle) = New XLCell
                Return Zellen(Stelle)
            End Get
        End Property
    End Class

    Public Class XLSheetCollection
        Friend ReadOnly Liste As New List(Of XLSheet) From {New XLSheet With {.Name = "Tabelle1"}}

        Default Public ReadOnly Property Item(ByVal index As Integer) As XLSheet
            Get
                Return Liste(index)
            End Get
        End Property
    End Class

    Public Class C1XLBook
        Public ReadOnly Property Sheets As New XLSheetCollection

        ''' <summary>Writes the book as an .xlsx file; rows and columns count from 0.</summary>
        Public Sub Save(ByVal fileName As String)
            Using Mappe As New XLWorkbook
                For Each Blatt As XLSheet In Sheets.Liste
                    Dim Ziel As IXLWorksheet = Mappe.Worksheets.Add(Blatt.Name)
                    For Each Eintrag As KeyValuePair(Of Point, XLCell) In Blatt.Zellen
                        Dim Zelle As IXLCell = Ziel.Cell(Eintrag.Key.Y + 1, Eintrag.Key.X + 1)
                        Dim Wert As Object = Eintrag.Value.Value
                        If TypeOf Wert Is Double OrElse TypeOf Wert Is Integer OrElse TypeOf Wert Is Decimal OrElse TypeOf Wert Is Single Then
                            Zelle.Value = CDbl(Wert)
                        ElseIf Wert IsNot Nothing Then
                            Zelle.Value = Wert.ToString()
                        End If
                        If Eintrag.Value.Style IsNot Nothing AndAlso Eintrag.Value.Style.Format <> "" Then
                            Zelle.Style.NumberFormat.Format = Eintrag.Value.Style.Format
                        End If
                    Next
                    If Blatt.PrintSettings.Header <> "" Then Ziel.PageSetup.Header.Center.AddText(Blatt.PrintSettings.Header)
                    If Blatt.PrintSettings.Footer <> "" Then Ziel.PageSetup.Footer.Center.AddText(Blatt.PrintSettings.Footer)
                Next
                Mappe.SaveAs(fileName)
            End Using
        End Sub
    End Class

End Namespace
