' Stand-in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid): a grid that holds, draws, prints and
' saves its cells, with only the members the program calls, written from its callers. Not the maker's code.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace C1.Win.C1FlexGrid

    Public Enum AllowMergingEnum
        None = 0
        Free = 1
    End Enum

    Public Enum TextAlignEnum
        General = 0
        CenterCenter = 1
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        Flat = 1
    End Enum

    Public Enum FileFormatEnum
        TextComma = 0
    End Enum

    <Flags()> Public Enum FileFlags
        None = 0
        AsDisplayed = 1
    End Enum

    <Flags()> Public Enum PrintGridFlags
        None = 0
        ShowPreviewDialog = 1
    End Enum

    Public Class CellBorder
        Public Property Style As BorderStyleEnum
    End Class

    Public Class CellStyle
        Public Property Name As String
        Public Property Format As String = ""
        Public Property DataType As Type
        Public Property BackColor As Color = Color.Empty
        Public Property TextAlign As TextAlignEnum
        Public Property WordWrap As Boolean
        Public ReadOnly Property Border As New CellBorder
    End Class

    Public Class CellStyleCollection
        Private ReadOnly Liste As New List(Of CellStyle)
        Public ReadOnly Property Normal As New CellStyle With {.Name = "Normal"}

        Public Function Add(ByVal name As String) As CellStyle
            Dim Stil As New CellStyle With {.Name = name}
            Liste.Add(Stil)
            Return Stil
        End Function

        ''' <summary>Finds a style by name without regard to case ("yellow" and "Yellow").</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                ' Only styles created by Add are searched, so a built-in name such as Normal gives
                ' Nothing here. C1FlexGrid's collection also returns its built-in styles by name.
                Return Liste.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class Row
        Public Property Height As Integer = -1
        Public Property AllowMerging As Boolean
        Public Property UserData As Object
    End Class

    Public Class Column
        Public Property Width As Integer = -1
        Public Property UserData As Object
    End Class

    ''' <summary>Rows or columns of the grid; changing Count keeps the cells that still fit.</summary>
    Public Class RowColCollection(Of T As New)
        Private ReadOnly Grid As C1FlexGrid
        Friend ReadOnly Liste As New List(Of T)
        Public Property Fixed As Integer = 1
        Public Property DefaultSize As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal anzahl As Integer, ByVal groesse As Integer)
            Me.Grid = grid
            DefaultSize = groesse
            Count = anzahl
        End Sub

        Public Property Count As Integer
            Get
                Return Liste.Count
            End Get
            Set(ByVal wert As Integer)
                While Liste.Count < wert
                    Liste.Add(New T)
                End While
                If Liste.Count > wert Then Liste.RemoveRange(wert, Liste.Count - wert)
                Grid.Neuaufbau()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return Liste(index)
            End Get
        End Property
    End Class

    ''' <summary>A block of cells; Data and Style set every cell of it.</summary>
    Public Class CellRange
        Private ReadOnly Grid As C1FlexGrid
        Private ReadOnly r1, c1, r2, c2 As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Me.Grid = grid
            Me.r1 = Math.Min(r1, r2) : Me.r2 = Math.Max(r1, r2)
            Me.c1 = Math.Min(c1, c2) : Me.c2 = Math.Max(c1, c2)
        End Sub

        Public WriteOnly Property Data As Object
            Set(ByVal wert As Object)
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        Grid(r, c) = wert
                    Next
                Next
            End Set
        End Property

        Public WriteOnly Property Style As CellStyle
            Set(ByVal wert As CellStyle)
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        Grid.Zellstil(r, c) = wert
                    Next
                Next
                Grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class GridPrinter
        Public ReadOnly Property PrintDocument As New PrintDocument
        Public ReadOnly Property PrintPreviewDialog As New PrintPreviewDialog
        Public Property HeaderFont As Font
    End Class

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private Werte(,) As Object = New Object(-1, -1) {}
        Private Stile(,) As CellStyle = New CellStyle(-1, -1) {}
        Private ReadOnly Laufleiste As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private Druckzeile As Integer
        Private Bildlauf As Boolean
        Private Druckkopf, Druckfuss As String

        Public ReadOnly Property Rows As RowColCollection(Of Row)
        Public ReadOnly Property Cols As RowColCollection(Of Column)
        Public ReadOnly Property Styles As New CellStyleCollection
        Public ReadOnly Property PrintParameters As New GridPrinter
        Public Property AllowMerging As AllowMergingEnum
        ''' <summary>
        ''' This is only stored, because this grid has no cell editor; C1FlexGrid lets the user edit
        ''' cells when this is True.
        ''' </summary>
        Public Property AllowEditing As Boolean = True
        ''' <summary>
        ''' Kept as a plain string and never applied to Styles or filled from them, whereas
        ''' C1FlexGrid reads and writes its styles through this text.
        ''' </summary>
        Public Property StyleInfo As String

        Public Sub New()
            Rows = New RowColCollection(Of Row)(Me, 50, 18)
            Cols = New RowColCollection(Of Column)(Me, 10, 75)
            Neuaufbau()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.Window
            Controls.Add(Laufleiste)
            AddHandler Laufleiste.ValueChanged, Sub() Invalidate()
            AddHandler PrintParameters.PrintDocument.BeginPrint, Sub() Druckzeile = 0
            AddHandler PrintParameters.PrintDocument.PrintPage, AddressOf Seite_drucken
            ' Mono's preview dialog leaves its print button (the first on its toolbar) without action.
            For Each Leiste As ToolBar In PrintParameters.PrintPreviewDialog.Controls.OfType(Of ToolBar)()
                AddHandler Leiste.ButtonClick, Sub(s, e) If Leiste.Buttons.IndexOf(e.Button) = 0 Then Drucken()
            Next
        End Sub

        ''' <summary>The first two numbers give Cols.Count and Cols.Fixed ("4,1,..." gives four columns).</summary>
        Public Property ColumnInfo As String
            Get
                Return Cols.Count & "," & Cols.Fixed
            End Get
            Set(ByVal wert As String)
                Dim Teile() As String = wert.Split(","c)
                Cols.Count = CInt(Teile(0))
                ' Only these two fields are read, and the getter gives back only them, while
                ' C1FlexGrid also keeps each column's settings in the rest of this string.
                Cols.Fixed = CInt(Teile(1))
            End Set
        End Property

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return Werte(row, col)
            End Get
            Set(ByVal wert As Object)
                Werte(row, col) = wert
                Invalidate()
            End Set
        End Property

        Friend Property Zellstil(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Get
                Return If(Stile(row, col), Styles.Normal)
            End Get
            Set(ByVal wert As CellStyle)
                Stile(row, col) = wert
            End Set
        End Property

        ''' <summary>Resizes the cell arrays to Rows.Count x Cols.Count, keeping what still fits.</summary>
        Friend Sub Neuaufbau()
            If Rows Is Nothing OrElse Cols Is Nothing Then Return
            Dim NeueWerte(Rows.Count - 1, Cols.Count - 1) As Object
            Dim NeueStile(Rows.Count - 1, Cols.Count - 1) As CellStyle
            For r As Integer = 0 To Math.Min(Rows.Count, Werte.GetLength(0)) - 1
                For c As Integer = 0 To Math.Min(Cols.Count, Werte.GetLength(1)) - 1
                    NeueWerte(r, c) = Werte(r, c)
                    NeueStile(r, c) = Stile(r, c)
                Next
            Next
            Werte = NeueWerte
            Stile = NeueStile
            If _Row >= Rows.Count Then _Row = Rows.Count - 1
            Invalidate()
        End Sub

        Public Function GetCellRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As CellRange
            Return New CellRange(Me, r1, c1, r2, c2)
        End Function

        ''' <summary>Empties every cell and its style.</summary>
        Public Sub Clear()
            Werte = New Object(Rows.Count - 1, Cols.Count - 1) {}
            Stile = New CellStyle(Rows.Count - 1, Cols.Count - 1) {}
            Invalidate()
        End Sub

        ''' <summary>
        ''' Only the current row moves to r1, and c1, r2 and c2 are ignored, whereas C1FlexGrid
        ''' selects the whole block and sets the current column too.
        ''' </summary>
        Public Overloads Sub [Select](ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Row = r1
        End Sub

        Private _Row As Integer = -1
        ''' <summary>The current row: drawn highlighted and scrolled into view.</summary>
        Public Property Row As Integer
            Get
                Return _Row
            End Get
            Set(ByVal wert As Integer)
                _Row = wert
                Bildlauf_anpassen()
                If Bildlauf AndAlso wert >= Rows.Fixed Then
                    If wert < Laufleiste.Value Then Laufleiste.Value = wert
                    While Laufleiste.Value < Laufleiste.Maximum AndAlso Y_von(wert) + Zeilenhoehe(wert) > ClientSize.Height
                        Laufleiste.Value += 1
                    End While
                End If
                Invalidate()
            End Set
        End Property

        ''' <summary>A cell's text as displayed: numbers formatted by the cell's style.</summary>
        Public Function GetDataDisplay(ByVal row As Integer, ByVal col As Integer) As String
            Dim Wert As Object = Werte(row, col)
            If Wert Is Nothing OrElse TypeOf Wert Is DBNull Then Return ""
            Dim Format As String = Zellstil(row, col).Format
            If Format <> "" AndAlso Ist_Zahl(Wert) Then Return CDbl(Wert).ToString(Format, CultureInfo.CurrentCulture)
            Return Convert.ToString(Wert, CultureInfo.CurrentCulture)
        End Function

        Friend Shared Function Ist_Zahl(ByVal wert As Object) As Boolean
            Return TypeOf wert Is Double OrElse TypeOf wert Is Single OrElse TypeOf wert Is Decimal OrElse
                TypeOf wert Is Integer OrElse TypeOf wert Is Long OrElse TypeOf wert Is Short OrElse TypeOf wert Is Byte
        End Function

#Region "Zeichnen"
        Friend Function Zeilenhoehe(ByVal r As Integer) As Integer
            Return If(Rows(r).Height < 0, Rows.DefaultSize, Rows(r).Height)
        End Function

        Friend Function Spaltenbreite(ByVal c As Integer) As Integer
            Return If(Cols(c).Width < 0, Cols.DefaultSize, Cols(c).Width)
        End Function

        Private Function Erste_Zeile() As Integer
            Return If(Bildlauf, Laufleiste.Value, Rows.Fixed)
        End Function

        Private Function Y_von(ByVal r As Integer) As Integer
            Dim y As Integer = 0
            For i As Integer = 0 To Math.Min(Rows.Fixed, Rows.Count) - 1
                y += Zeilenhoehe(i)
            Next
            For i As Integer = Erste_Zeile() To r - 1
                y += Zeilenhoehe(i)
            Next
            Return y
        End Function

        ''' <summary>
        ''' Shows the scroll bar while the rows are higher than the grid. Worked out where it is used
        ''' (painting, the current row), since row heights change without the grid being told.
        ''' </summary>
        Private Sub Bildlauf_anpassen()
            Dim Gesamt As Integer = 0
            For r As Integer = 0 To Rows.Count - 1
                Gesamt += Zeilenhoehe(r)
            Next
            Bildlauf = Gesamt > ClientSize.Height AndAlso Rows.Count > Rows.Fixed
            Laufleiste.Visible = Bildlauf
            If Bildlauf Then
                Laufleiste.Minimum = Rows.Fixed
                Laufleiste.Maximum = Rows.Count - 1
                Laufleiste.LargeChange = Math.Max(1, ClientSize.Height \ Math.Max(1, Rows.DefaultSize) - Rows.Fixed)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Bildlauf Then
                Laufleiste.Value = Math.Max(Laufleiste.Minimum, Math.Min(Laufleiste.Maximum - Laufleiste.LargeChange + 1, Laufleiste.Value - Math.Sign(e.Delta) * 3))
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Bildlauf_anpassen()
            Dim y As Integer = 0
            For r As Integer = 0 To Math.Min(Rows.Fixed, Rows.Count) - 1
                y += Zeile_zeichnen(e.Graphics, r, 0, y, Font)
            Next
            For r As Integer = Erste_Zeile() To Rows.Count - 1
                If y > ClientSize.Height Then Exit For
                y += Zeile_zeichnen(e.Graphics, r, 0, y, Font)
            Next
        End Sub

        ''' <summary>
        ''' Draws one row at x, y and returns its height. Visible neighbouring cells with the same text
        ''' are drawn as one in rows that allow merging. Shared by the screen and the printout.
        ''' </summary>
        Friend Function Zeile_zeichnen(ByVal g As Graphics, ByVal r As Integer, ByVal x As Single, ByVal y As Single, ByVal schrift As Font) As Integer
            Dim h As Integer = Zeilenhoehe(r)
            If h = 0 Then Return 0
            Dim Fest As Boolean = r < Rows.Fixed
            Dim c As Integer = 0
            While c < Cols.Count
                Dim w As Integer = Spaltenbreite(c)
                If w = 0 Then c += 1 : Continue While
                Dim Text As String = GetDataDisplay(r, c)
                Dim Ende As Integer = c
                ' Cells merge only side by side within one row. C1FlexGrid's Free mode also merges
                ' equal cells down columns whose AllowMerging is set, which Column here lacks.
                If AllowMerging <> AllowMergingEnum.None AndAlso Rows(r).AllowMerging AndAlso Text <> "" Then
                    Dim n As Integer = c + 1
                    While n < Cols.Count AndAlso (Spaltenbreite(n) = 0 OrElse GetDataDisplay(r, n) = Text)
                        If Spaltenbreite(n) > 0 Then w += Spaltenbreite(n) : Ende = n
                        n += 1
                    End While
                End If
                Dim Stil As CellStyle = Zellstil(r, c)
                Dim Feld As New RectangleF(x, y, w, h)
                ' Only fixed rows get the grey fixed colour; Cols.Fixed is ignored, so fixed
                ' columns look like ordinary cells, unlike C1FlexGrid, which paints them in its
                ' Fixed style.
                Dim Hintergrund As Color = If(Fest, SystemColors.Control, If(Stil.BackColor.IsEmpty, Color.White, Stil.BackColor))
                If r = _Row AndAlso Not Fest AndAlso Stil.BackColor.IsEmpty Then Hintergrund = SystemColors.Highlight
                Using Pinsel As New SolidBrush(Hintergrund)
                    g.FillRectangle(Pinsel, Feld)
                End Using
                ' Each cell gets this outline whatever its style's Border.Style, while in
                ' C1FlexGrid a style whose border is None draws no grid lines.
                g.DrawRectangle(SystemPens.ControlDark, Feld.X, Feld.Y, Feld.Width, Feld.Height)
                Using Format As New StringFormat()
                    Format.LineAlignment = StringAlignment.Center
                    If Stil.TextAlign = TextAlignEnum.CenterCenter OrElse Styles.Normal.TextAlign = TextAlignEnum.CenterCenter Then
                        Format.Alignment = StringAlignment.Center
                    ElseIf Ist_Zahl(Werte(r, c)) Then
                        Format.Alignment = StringAlignment.Far
                    End If
                    If Not (Stil.WordWrap OrElse Styles.Normal.WordWrap) Then Format.FormatFlags = StringFormatFlags.NoWrap
                    Dim Farbe As Color = If(r = _Row AndAlso Not Fest AndAlso Stil.BackColor.IsEmpty, SystemColors.HighlightText, ForeColor)
                    Using Pinsel As New SolidBrush(Farbe)
                        g.DrawString(Text, schrift, Pinsel, RectangleF.Inflate(Feld, -2, 0), Format)
                    End Using
                End Using
                x += w
                c = Ende + 1
            End While
            Return h
        End Function
#End Region

#Region "Drucken"
        ''' <summary>
        ''' Prints the visible rows and columns as displayed, the header on top of each page in
        ''' HeaderFont, the footer at its bottom; with ShowPreviewDialog the preview opens on it.
        ''' </summary>
        Public Sub PrintGrid(ByVal docName As String, ByVal flags As PrintGridFlags, ByVal header As String, ByVal footer As String)
            Druckkopf = header
            Druckfuss = footer
            PrintParameters.PrintDocument.DocumentName = docName
            If (flags And PrintGridFlags.ShowPreviewDialog) <> 0 Then
                PrintParameters.PrintPreviewDialog.Document = PrintParameters.PrintDocument
                PrintParameters.PrintPreviewDialog.ShowDialog()
            Else
                Drucken()
            End If
        End Sub

        ''' <summary>Prints to the printer; the preview has left its own controller on the document.</summary>
        Private Sub Drucken()
            PrintParameters.PrintDocument.PrintController = New StandardPrintController
            PrintParameters.PrintDocument.Print()
        End Sub

        ''' <summary>
        ''' Draws the page into a picture in hundredths of an inch and prints the picture: Mono's
        ''' printer graphics place text apart from lines and drop text drawn into a rectangle.
        ''' </summary>
        Private Sub Seite_drucken(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Using Bild As New Bitmap(e.PageBounds.Width * 2, e.PageBounds.Height * 2)
                Bild.SetResolution(100, 100)
                Using g As Graphics = Graphics.FromImage(Bild)
                    g.ScaleTransform(2, 2)
                    g.Clear(Color.White)
                    e.HasMorePages = Seite_zeichnen(g, e.MarginBounds)
                End Using
                e.Graphics.DrawImage(Bild, New Rectangle(0, 0, e.PageBounds.Width, e.PageBounds.Height))
            End Using
        End Sub

        ''' <summary>Draws the next page within rand; True while rows are left for another page.</summary>
        Private Function Seite_zeichnen(ByVal g As Graphics, ByVal Rand As Rectangle) As Boolean
            Dim Kopfschrift As Font = If(PrintParameters.HeaderFont, Font)
            Dim y As Single = Rand.Top
            For Each Zeile As String In Split(Druckkopf & "", vbLf)
                g.DrawString(Zeile, Kopfschrift, Brushes.Black, Rand.Left, y)
                y += Kopfschrift.GetHeight(g)
            Next
            y += Font.GetHeight(g)
            Dim Fusszeilen() As String = Split(Druckfuss & "", vbLf)
            Dim Unten As Single = Rand.Bottom - Fusszeilen.Length * Font.GetHeight(g)
            Dim Fussy As Single = Unten
            For Each Zeile As String In Fusszeilen
                g.DrawString(Zeile, Font, Brushes.Black, Rand.Left, Fussy)
                Fussy += Font.GetHeight(g)
            Next
            Dim Erste As Boolean = True
            While Druckzeile < Rows.Count
                Dim h As Integer = Zeilenhoehe(Druckzeile)
                If Not Erste AndAlso y + h > Unten Then Return True
                y += Zeile_zeichnen(g, Druckzeile, Rand.Left, y, Font)
                If h > 0 Then Erste = False
                Druckzeile += 1
            End While
            Druckzeile = 0
            Return False
        End Function
#End Region

#Region "Dateien"
        ''' <summary>Writes every row as a line of its cells, separated by commas; a cell holding a comma or a quote goes in quotes.</summary>
        Public Sub SaveGrid(ByVal fileName As String, ByVal format As FileFormatEnum, ByVal flags As FileFlags)
            Dim Text As New StringBuilder
            For r As Integer = 0 To Rows.Count - 1
                For c As Integer = 0 To Cols.Count - 1
                    If c > 0 Then Text.Append(","c)
                    Dim Zelle As String = If((flags And FileFlags.AsDisplayed) <> 0, GetDataDisplay(r, c), Convert.ToString(Werte(r, c), CultureInfo.InvariantCulture))
                    If Zelle.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Zelle = """" & Zelle.Replace("""", """""") & """"
                    Text.Append(Zelle)
                Next
                Text.AppendLine()
            Next
            File.WriteAllText(fileName, Text.ToString())
        End Sub

        ''' <summary>Reads a file written by SaveGrid back into the cells, growing the grid where the file holds more.</summary>
        Public Sub LoadGrid(ByVal fileName As String, ByVal format As FileFormatEnum, ByVal flags As FileFlags)
            Dim Zeilen As New List(Of List(Of String))
            Using Leser As New StreamReader(fileName)
                While Leser.Peek() >= 0
                    Dim Felder As New List(Of String)
                    Dim Feld As New StringBuilder
                    Dim InQuotes As Boolean = False
                    Do
                        Dim z As Integer = Leser.Read()
                        If z < 0 Then Exit Do
                        Dim ch As Char = ChrW(z)
                        If InQuotes Then
                            If ch = """"c Then
                                If Leser.Peek() = AscW(""""c) Then Leser.Read() : Feld.Append(ch) Else InQuotes = False
                            Else
                                Feld.Append(ch)
                            End If
                        ElseIf ch = """"c Then
                            InQuotes = True
                        ElseIf ch = ","c Then
                            Felder.Add(Feld.ToString()) : Feld.Clear()
                        ElseIf ch = ControlChars.Lf Then
                            Exit Do
                        ElseIf ch <> ControlChars.Cr Then
                            Feld.Append(ch)
                        End If
                    Loop
                    Felder.Add(Feld.ToString())
                    Zeilen.Add(Felder)
                End While
            End Using
            If Zeilen.Count > Rows.Count Then Rows.Count = Zeilen.Count
            Dim Spalten As Integer = 0
            For Each Felder As List(Of String) In Zeilen
                Spalten = Math.Max(Spalten, Felder.Count)
            Next
            If Spalten > Cols.Count Then Cols.Count = Spalten
            Clear()
            For r As Integer = 0 To Zeilen.Count - 1
                For c As Integer = 0 To Zeilen(r).Count - 1
                    Werte(r, c) = Zeilen(r)(c)
                Next
            Next
        End Sub
#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeLayout()
        End Sub
    End Class

End Namespace
