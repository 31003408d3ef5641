' Runs a two-year severance tax calculation and sends its results to print preview, PDF or Excel.
' Datcheck validates the inputs, combo7 picks a step size, and rechnen is then invoked; iteration
' feeds Rechen_Kern and Rechen_Kern_SoliKist, which share the fields Einkommsteuer, Solizuschlag,
' Kist and Steuersumme. Focus handlers store each box's value on entry and, when it differs on
' exit, set datenänderung and hide the result areas through ausblenden. Every print or export
' first builds Kopfzeile and Fußzeile in a formatting routine, because the output routines only
' read those shared fields.
Imports C1.Win.C1FlexGrid
Imports C1.C1Pdf
Imports System.Drawing.Printing
Imports C1.C1Excel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Datcheck runs first. When it sets mistake, the handler returns before the wait cursor is
    ''' set, so nothing needs resetting. The bracket is chosen by amount: 80,000 gives index 0,
    ''' 250,000 gives 1, 2,000,000 gives 2. Changing SelectedIndex fires
    ''' combo7_SelectedIndexChanged, which calls rechnen itself, so a bracket change can compute
    ''' once before the explicit call below.
    ''' </summary>
    Private Sub Berechnen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Berechnen.Click
        Try
            beenden = False
            Datcheck()
            If mistake = True Then Return
            Me.Cursor = Cursors.WaitCursor
            If Abfindung.Value <= 100000 Then
                combo7.SelectedIndex = 0
            ElseIf Abfindung.Value <= 500000 Then
                combo7.SelectedIndex = 1
            ElseIf Abfindung.Value <= 10000000 Then
                combo7.SelectedIndex = 2
            Else
                MsgBox("Es sind nur Abfindungen bis 10.000.000 € zulässig.", MsgBoxStyle.OkOnly, "OK")
            End If
            rechnen()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is reset in the Catch as well, so a failing calculation does not leave
            ' the wait cursor showing.
            Me.Cursor = Cursors.Default
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Year A taxes zve plus Abfindung1 in Abfindungsjahr, and year B taxes zveB plus Abfindung2 in
    ''' AbfindungsjahrB. The combo index is zero-based and Vart starts at 1, hence the +1.
    ''' </summary>
    Private Sub iteration()
        Try

            Rechen_Kern(zve.Value + Abfindung1, Progeinkommen.Value, Combo2.SelectedIndex + 1, Val(Abfindungsjahr.Text))
            ' The church-tax cap base is zve.Value alone, without Abfindung1.
            Rechen_Kern_SoliKist(combo5.Text, combo6.Text, zve.Value)
            ' Year B's calls overwrite the same shared result fields, so year A's values must be
            ' copied out here, before the second Rechen_Kern call.
            SteuersummeA = Steuersumme                ' zu Vergleichszwecke
            ESt_a = Einkommsteuer
            Sz_a = Solizuschlag
            Kist_a = Kist


            Rechen_Kern(zveB.Value + Abfindung2, Progeinkommenb.Value, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
            Rechen_Kern_SoliKist(combo5b.Text, combo6b.Text, zveB.Value)
            SteuersummeB = Steuersumme                ' zu Vergleichszwecke
            ' Steuersumme_Gesamt is only correct after both years have been computed in this
            ' order.
            Steuersumme_Gesamt = SteuersummeA + SteuersummeB
            ESt_b = Einkommsteuer
            Sz_b = Solizuschlag
            Kist_b = Kist
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For VJahr below 2001, including 0 from Val on non-numeric text, EstModul is not called.
    ''' Einkommsteuer and Solizuschlag then keep whatever values the previous call left.
    ''' </summary>
    Private Sub Rechen_Kern(ByVal Eink As Double, ByVal ProgEink As Double, ByVal Vart As Integer, ByVal VJahr As Integer)

        If VJahr >= 2001 Then
            EstModul1.EstModul(fg, 1, Eink, ProgEink, Vart, VJahr, Einkommsteuer, Solizuschlag, 0, 0, 0, 0, 0)  'Berufskosten,Unterhaltsleist,WK,SA, AP
        End If

    End Sub
    ''' <summary>
    ''' Church tax is Einkommsteuer times the number in the first two characters of Kistsatz,
    ''' divided by 100. For example, a rate of 9 on income tax of 20,000 gives Kist 1,800.
    ''' </summary>
    Private Sub Rechen_Kern_SoliKist(ByVal Kistsatz As String, ByVal Kappsatz As String, ByVal Kappeinkommen As Double)
        Try

            Kirchensteuersatz = Mid(Kistsatz, 1, 2)
            Kist = (Einkommsteuer * Kirchensteuersatz) / 100

            ' The cap text "Kein" (after trimming) switches the cap off, and Kist then stays at
            ' the plain percentage.
            If Trim(Kappsatz) <> "Kein" Then
                ' The first three characters of the cap text are read as a percentage of the
                ' year's Kappeinkommen. For example, 3 % of 50,000 is 1,500, which lowers a Kist of
                ' 1,800 to 1,500.
                Kappkist = Mid(Kappsatz, 1, 3)
                Kappkist = (Kappeinkommen * Kappkist) / 100
                If Kappkist < Kist Then Kist = Kappkist 'KappKist ist nur ein Max- Wert
            End If

            runden(Kist, 2)
            ' Steuersumme is the value that iteration copies into SteuersummeA or SteuersummeB.
            Steuersumme = Einkommsteuer + Solizuschlag + Kist
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' mistake is preset to True, so an exception inside this routine also leaves it True and
    ''' Berechnen_Click aborts.
    ''' </summary>
    Private Sub Datcheck()
        Try
            mistake = True
            ' Empty boxes are set to 0 so that the later Value reads and comparisons have a
            ' number.
            If Abfindung.Text = "" Then Abfindung.Value = 0
            If Zi.Text = "" Then Zi.Value = 0
            If zve.Text = "" Then zve.Value = 0
            If zveB.Text = "" Then zveB.Value = 0
            If Progeinkommen.Text = "" Then Progeinkommen.Value = 0
            If Progeinkommenb.Text = "" Then Progeinkommenb.Value = 0
            ' The limit is inclusive: exactly 10,000,000 passes, and 10,000,001 is highlighted and
            ' refused.
            If Abfindung.Value > 10000000 Then
                TTs.BackColor = Color.FromArgb(255, 160, 122)
                TTs.Text = "Es sind nur Abfindungen bis 10.000.000 € zulässig."
                Abfindung.BackColor = Color.FromArgb(255, 160, 122)
                Abfindung.Focus()
            Else
                ' On success the highlight and message from an earlier refusal are cleared.
                Abfindung.BackColor = Color.Empty
                mistake = False
                TTs.BackColor = Color.Empty
                TTs.Text = ""

            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Home followed by Shift+End selects the whole line of the control that has focus, then Ctrl+C
    ''' copies it. The keys go to whichever control has keyboard focus.
    ''' </summary>
    Private Sub KopierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        SendKeys.Send("{home}")
        SendKeys.Send("+({end})")
        SendKeys.Send("^(C)")
    End Sub
    ''' <summary>
    ''' The whole line is selected before Ctrl+V, so pasting replaces the entire content instead of
    ''' inserting at the caret.
    ''' </summary>
    Private Sub EinfügenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EinfügenToolStripMenuItem.Click
        SendKeys.Send("{home}")
        SendKeys.Send("+({end})")
        SendKeys.Send("^(V)")
    End Sub
    Private Sub AusschneidenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AusschneidenToolStripMenuItem.Click
        SendKeys.Send("{home}")
        SendKeys.Send("+({end})")
        SendKeys.Send("^(X)")
    End Sub
    ''' <summary>
    ''' Moves to the end and sends one Backspace, which removes the last character of the focused
    ''' control's text.
    ''' </summary>
    Private Sub RückgängigToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RückgängigToolStripMenuItem.Click
        SendKeys.Send("{end}")
        SendKeys.Send("{Backspace}")
    End Sub
    ''' <summary>
    ''' Änderungscheck runs before Close, while the form and its data are still available.
    ''' </summary>
    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Änderungscheck()
        Me.Close()
    End Sub
    Private Sub HilfeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The True argument makes the call wait until the F1 key has been processed.
        My.Computer.Keyboard.SendKeys("{F1}", True)
    End Sub
    Private Sub ToolStripDrucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDrucken.Click
    End Sub

    ''' <summary>
    ''' Leave and LostFocus both run this same check against wertalt, the text stored by
    ''' TextBox_gotfocus. A box that was empty on entry becomes "0", which differs from "" and
    ''' therefore counts as a change.
    ''' </summary>
    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Zi.Leave, Progeinkommenb.Leave, zveB.Leave, Progeinkommen.Leave, zve.Leave, Abfindung.Leave
        tb = CType(sender, System.Windows.Forms.TextBox)
        If tb.Text = "" Then tb.Text = 0
        If wertalt <> tb.Text Then
            ' Any change hides the results and the output commands, so stale figures cannot be
            ' printed or exported.
            datenänderung = True
            ausblenden()
        End If

    End Sub
    Private Sub TextBox_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Zi.LostFocus, Progeinkommenb.LostFocus, zveB.LostFocus, Progeinkommen.LostFocus, zve.LostFocus, Abfindung.LostFocus
        tb = CType(sender, System.Windows.Forms.TextBox)
        If tb.Text = "" Then tb.Text = 0
        If wertalt <> tb.Text Then
            datenänderung = True
            ausblenden()
        End If
    End Sub
    ''' <summary>
    ''' tb and wertalt are single shared fields, so only the value of the box that last received
    ''' focus is remembered.
    ''' </summary>
    Private Sub TextBox_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Progeinkommen.GotFocus, Progeinkommenb.GotFocus, zve.GotFocus, zveB.GotFocus, Zi.GotFocus, Abfindung.GotFocus
        tb = CType(sender, System.Windows.Forms.TextBox)
        wertalt = tb.Text
    End Sub
    Private Sub combo_gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo5b.GotFocus, combo6b.GotFocus, combo1.GotFocus, Combo2.GotFocus, combo6.GotFocus, combo5.GotFocus, combo2b.GotFocus, combo7.GotFocus
        tk = CType(sender, System.Windows.Forms.ComboBox)
        ' comboindexalt is shared by all eight combos, just as wertalt is shared by the text
        ' boxes.
        comboindexalt = tk.SelectedIndex
    End Sub
    Private Sub combo_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo5b.Leave, combo6b.Leave, combo1.Leave, Combo2.Leave, combo6.Leave, combo5.Leave, combo2b.Leave, combo7.Leave
        tk = CType(sender, System.Windows.Forms.ComboBox)
        ' The comparison uses the index, not the text, so choosing the same entry again is not
        ' treated as a change.
        If tk.SelectedIndex <> comboindexalt Then
            datenänderung = True
            ausblenden()
        End If

    End Sub
    ''' <summary>
    ''' Each print command calls druckformatierung first, because drucken_Kurzergebnis and
    ''' drucken_Tabelle only read Kopfzeile and Fußzeile.
    ''' </summary>
    Private Sub KurzergebnisToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KurzergebnisToolStripMenuItem2.Click
        druckformatierung()
        drucken_Kurzergebnis()
    End Sub
    Private Sub AbfindungstabelleToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AbfindungstabelleToolStripMenuItem3.Click
        druckformatierung()
        drucken_Tabelle()
    End Sub
    Private Sub ToolStripDrucken_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDrucken.ButtonClick

        druckformatierung()
        drucken_Kurzergebnis()
    End Sub
    Private Sub KurzergebnisToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KurzergebnisToolStripMenuItem1.Click
        druckformatierung()
        drucken_Kurzergebnis()

    End Sub
    Private Sub AbfindungstabelleToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AbfindungstabelleToolStripMenuItem2.Click

        druckformatierung()
        drucken_Tabelle()
    End Sub

    Private Sub drucken_Tabelle()
        Try
            ' The page settings are applied to the grid's own PrintDocument, so they take effect
            ' in the PrintGrid call below.
            Dim ppd As PrintDocument = fg.PrintParameters.PrintDocument
            Dim ppdg As Form = fg.PrintParameters.PrintPreviewDialog
            ppdg.Text = toolname & Programmname
            ppdg.StartPosition = FormStartPosition.Manual
            ppdg.WindowState = FormWindowState.Maximized
            ' Collapsing the selection to the top-left cell before output keeps a user's range
            ' selection from being carried into the printout.
            fg.Select(0, 0, 0, 0)
            fg.PrintParameters.HeaderFont = New Font("Tahoma", 12, FontStyle.Bold)
            With ppd.DefaultPageSettings
                ' PrintDocument margins are in hundredths of an inch, so this is half an inch on
                ' the left and 1.8 inches at the bottom.
                .Margins.Left = 50
                .Margins.Bottom = 180
                .Landscape = True
            End With
            ' ShowPreviewDialog opens the preview set up above rather than printing directly.
            ' Kopfzeile serves both as the document name and as the page header.
            fg.PrintGrid(Kopfzeile, PrintGridFlags.ShowPreviewDialog, Kopfzeile, Fußzeile)
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same setup as drucken_Tabelle, applied to fgK instead.
    ''' </summary>
    Private Sub drucken_Kurzergebnis()
        Try
            Dim ppd As PrintDocument = fgK.PrintParameters.PrintDocument
            Dim ppdg As Form = fgK.PrintParameters.PrintPreviewDialog
            ppdg.Text = toolname & Programmname
            ppdg.StartPosition = FormStartPosition.Manual
            ppdg.WindowState = FormWindowState.Maximized
            fgK.Select(0, 0, 0, 0)
            fgK.PrintParameters.HeaderFont = New Font("Tahoma", 12, FontStyle.Bold)
            With ppd.DefaultPageSettings
                .Margins.Left = 50
                .Margins.Bottom = 180
                .Landscape = True
            End With
            fgK.PrintGrid(Kopfzeile, PrintGridFlags.ShowPreviewDialog, Kopfzeile, Fußzeile)

        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    Private Sub druckformatierung()
        Try
            ' Kopfzeile is rebuilt on every call, whereas Extra_Headline is only replaced when the
            ' dialog field is non-empty. A headline entered earlier therefore survives if the
            ' field is left empty.
            Kopfzeile = ""
            ÜbSchrift.ShowDialog()
            If ÜbSchrift.Plus_Headline.Text <> "" Then Extra_Headline = ÜbSchrift.Plus_Headline.Text
            If Trim(Extra_Headline) <> "" Then Kopfzeile = Extra_Headline
            ' With the headline "Mandant" the header reads "Mandant", a line feed, then toolname
            ' and Programmname. Without a headline the header starts with the line feed.
            Kopfzeile = Kopfzeile + Chr(10) + toolname & Programmname

            ' The footer has three lines: Fußtext, today's date in short format "d", and
            ' Dateiname.
            Fußzeile = Fußtext & Chr(10) & Format(Date.Now, "d") & Chr(10) & Dateiname

        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' This builds the header the same way as druckformatierung, but the footer uses CR and a tab
    ''' before the line feed for the PDF output.
    ''' </summary>
    Private Sub pdf_formatierung()
        Try
            Kopfzeile = ""

            ÜbSchrift.ShowDialog()
            If ÜbSchrift.Plus_Headline.Text <> "" Then Extra_Headline = ÜbSchrift.Plus_Headline.Text

            If Trim(Extra_Headline) <> "" Then Kopfzeile = Extra_Headline
            Kopfzeile = Kopfzeile + Chr(10) + toolname & Programmname

            Fußzeile = Fußtext & Chr(13) & Format(Date.Now, "d") & Chr(9) & Chr(10) & Dateiname
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    Private Sub Excel_Formatierung()
        Try
            Kopfzeile = ""
            ÜbSchrift.ShowDialog()
            If ÜbSchrift.Plus_Headline.Text <> "" Then Extra_Headline = ÜbSchrift.Plus_Headline.Text

            If Trim(Extra_Headline) <> "" Then Kopfzeile = Extra_Headline
            Kopfzeile = Kopfzeile + Chr(10) + toolname & Programmname
            ' The "&D", "&R", "&P" and "&N" parts are Excel header and footer codes: date, right
            ' section, page number and page count.
            Fußzeile = Fußtext & Chr(13) & Dateiname & Chr(13) & "&D&RSeite: &P/&N"
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Rows are tagged "*" in UserData when their absolute index, fixed rows included, is a
    ''' multiple of 40, for example 40 and 80. A column is tagged only when its index is a multiple
    ''' of Cols.Count, so with one fixed column and five columns none is tagged. The tags are set
    ''' before FlexPdfCreator is built from fgK.
    ''' </summary>
    Private Sub pdf_Kurz_Export()
        Try
            pdf_formatierung()
            TTs.BackColor = Color.Empty
            fgK.Select(0, 0, 0, 0)
            Me.Cursor = Cursors.WaitCursor 'Change Mouse Cursor to Wait
            ' Seitenumbruch einbauen alle xx Zeilen soll auf neue PDF-Seite gedruckt werden (Anzahl Zeilen festlegen)
            Dim Zeile, Spalte, Spaltenzahl As Integer
            Dim WechselZeile As Integer = 40 'Zeilen nach denen ein neues Blatt kommen soll
            Spaltenzahl = fgK.Cols.Count
            For Zeile = fgK.Rows.Fixed To fgK.Rows.Count - 1
                ' Rows that are not at a boundary are set to Nothing, which also clears tags left
                ' over from a previous export.
                fgK.Rows(Zeile).UserData = IIf(Zeile Mod WechselZeile = 0, "*", Nothing)
            Next Zeile
            For Spalte = fgK.Cols.Fixed To fgK.Cols.Count - 1
                fgK.Cols(Spalte).UserData = IIf(Spalte Mod Spaltenzahl = 0, "*", Nothing)
            Next
            Dim pdfC As FlexPdfCreator = New FlexPdfCreator(fgK, Kopfzeile, Fußzeile, True)
            ' Alle Zeilen in PDF herauskopieren
            pdfC.Save(1)
            Me.Cursor = Cursors.Default 'Change Mouse Cursor back to Default 
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same page-break tagging and PDF creation as pdf_Kurz_Export, applied to fg.
    ''' </summary>
    Private Sub PdF_tabelle_Export()
        Try
            pdf_formatierung()
            TTs.BackColor = Color.Empty
            fg.Select(0, 0, 0, 0)
            Me.Cursor = Cursors.WaitCursor 'Change Mouse Cursor to Wait
            ' Seitenumbruch einbauen alle xx Zeilen soll auf neue PDF-Seite gedruckt werden (Anzahl Zeilen festlegen)
            Dim Zeile, Spalte, Spaltenzahl As Integer
            Dim WechselZeile As Integer = 40 'Zeilen nach denen ein neues Blatt kommen soll
            Spaltenzahl = fg.Cols.Count
            For Zeile = fg.Rows.Fixed To fg.Rows.Count - 1
                fg.Rows(Zeile).UserData = IIf(Zeile Mod WechselZeile = 0, "*", Nothing)
            Next Zeile
            For Spalte = fg.Cols.Fixed To fg.Cols.Count - 1
                fg.Cols(Spalte).UserData = IIf(Spalte Mod Spaltenzahl = 0, "*", Nothing)
            Next
            Dim pdfC As FlexPdfCreator = New FlexPdfCreator(fg, Kopfzeile, Fußzeile, True)
            ' Alle Zeilen in PDF herauskopieren
            pdfC.Save(1)
            Me.Cursor = Cursors.Default 'Change Mouse Cursor back to Default 
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    Private Sub Export_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Export.ButtonClick
        pdf_Kurz_Export()
    End Sub
    Private Sub AbfindungstabelleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AbfindungstabelleToolStripMenuItem.Click
        PdF_tabelle_Export()
    End Sub
    Private Sub KurzergebnisToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KurzergebnisToolStripMenuItem.Click
        pdf_Kurz_Export()
    End Sub
    Private Sub ToolStripExcel_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripExcel.ButtonClick
        Excel_Kurz_Export()
    End Sub
    Private Sub KurzeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KurzeToolStripMenuItem.Click
        Excel_Kurz_Export()
    End Sub
    Private Sub AbfindungstabelleToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AbfindungstabelleToolStripMenuItem1.Click
        Excel_Tabelle_Export()
    End Sub
    ''' <summary>
    ''' Excel_Formatierung sets Kopfzeile and Fußzeile before ExcelExport1 receives fg and
    ''' Excel_Speicherort.
    ''' </summary>
    Private Sub Excel_Tabelle_Export()
        Try
            Excel_Formatierung()
            ExcelExport1.Excel_Export(fg, Excel_Speicherort, True)
            fg.Select(0, 0, 0, 0)
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' This exports fgK with the same header and footer preparation.
    ''' </summary>
    Private Sub Excel_Kurz_Export()
        Try
            Excel_Formatierung()
            ExcelExport1.Excel_Export(fgK, Excel_Speicherort, True)
            fg.Select(0, 0, 0, 0)
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the two result group boxes and enables every print and export entry together, the
    ''' exact counterpart of ausblenden.
    ''' </summary>
    Private Sub einblenden()
        Try
            GroupBox2.Visible = True
            GroupBox5.Visible = True
            ToolStripDrucken.Enabled = True
            Export.Enabled = True
            ToolStripExcel.Enabled = True
            DruckenToolStripMenuItem.Enabled = True
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The change handlers call this, so output stays disabled until the results are shown again.
    ''' </summary>
    Private Sub ausblenden()
        Try
            GroupBox2.Visible = False
            GroupBox5.Visible = False
            ToolStripDrucken.Enabled = False
            Export.Enabled = False
            ToolStripExcel.Enabled = False
            DruckenToolStripMenuItem.Enabled = False
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    Private Sub combo1_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles combo1.SelectedIndexChanged
        Try


            ' Year B is always the year after year A. Non-numeric combo text makes CInt throw,
            ' which is caught and reported.
            Abfindungsjahr.Value = CInt(combo1.Text)
            AbfindungsjahrB.Value = CInt(combo1.Text) + 1
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The step is 50, 100 or 1000 for the brackets up to 100,000, 500,000 and 10,000,000. When the
    ''' chosen bracket is too small for the amount, for example index 0 with 300,000,
    ''' Schrittkorrektur is called instead. rechnen runs afterwards in every case, including an
    ''' index of -1, which matches no Case.
    ''' </summary>
    Private Sub combo7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo7.SelectedIndexChanged
        Try
            Select Case combo7.SelectedIndex
                Case 0
                    If Abfindung.Value <= 100000 Then
                        Abfindungsschritt = 50
                    Else
                        Schrittkorrektur()
                    End If
                Case 1
                    If Abfindung.Value <= 500000 Then
                        Abfindungsschritt = 100
                    Else
                        Schrittkorrektur()
                    End If
                Case 2
                    If Abfindung.Value <= 10000000 Then
                        Abfindungsschritt = 1000
                    Else
                        Schrittkorrektur()
                    End If
            End Select
            rechnen()
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub
End Class
