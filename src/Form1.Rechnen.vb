' Tabulates how splitting a severance payment between two assessment years, A and B, changes taxes
' and net inflow, and marks the best split. rechnen fills row 3 with the whole severance in year
' A. Each later row moves one more Abfindungsschritt into year B until all of it is in B.
' Rechen_Kern and Rechen_Kern_SoliKist leave their results in shared fields (Einkommsteuer,
' Solizuschlag, Kist, Steuersumme), so those fields must be copied out before the next call
' overwrites them. The row with the largest discounted extra inflow then fills the summary grid
' fgK.
Imports C1.Win.C1FlexGrid

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both grids from the current inputs. Any exception ends the run and is shown in a
    ''' message box, which can leave fg only partly filled.
    ''' </summary>
    Private Sub rechnen()
        Try
            fg.Clear()
            ' Allocates more rows than needed: three header rows, row 3, and one row per step plus
            ' slack. Rows left unused are trimmed inside the loop. For example, Abfindung 10000
            ' with step 1000 allocates 41 rows and ends with 14.
            fg.Rows.Count = 30 + Fix(Abfindung.Value / Abfindungsschritt) + 1
            fg.Cols.Count = 16
            ' Columns 0, 6–8 and 15 are hidden with zero width but still carry data. Columns 6–8
            ' hold the present values of the taxes, and column 15 holds the 1/5 remark.
            fg.Cols(0).Width = 0
            fg.Cols(6).Width = 0
            fg.Cols(7).Width = 0
            fg.Cols(8).Width = 0
            For i = 1 To 5
                fg.Cols(i).Width = 85
            Next
            For i = 9 To fg.Cols.Count - 1
                fg.Cols(i).Width = 80
            Next
            fg.Cols(15).Width = 0
            fg.Width = 930
            fg.Rows(0).Height = 0
            fg.Styles.Normal.WordWrap = True
            fg.AllowMerging = AllowMergingEnum.Free
            fg.Rows(1).AllowMerging = True
            fg.Rows(2).AllowMerging = True
            fg(2, 5) = "Summe"
            fg(2, 8) = "Summe"
            fg(2, 11) = "Summe"
            fg(2, 14) = "Summe"
            fg(1, 15) = "Bemerkung"

            fg(2, 1) = Abfindungsjahr.Text
            fg(2, 2) = AbfindungsjahrB.Text
            fg(2, 3) = Abfindungsjahr.Text
            fg(2, 4) = AbfindungsjahrB.Text
            fg(2, 6) = Abfindungsjahr.Text
            fg(2, 7) = AbfindungsjahrB.Text
            fg(2, 9) = Abfindungsjahr.Text
            fg(2, 10) = AbfindungsjahrB.Text
            fg(2, 12) = Abfindungsjahr.Text
            fg(2, 13) = AbfindungsjahrB.Text

            Dim ber As CellRange
            ber = fg.GetCellRange(1, 1, 1, 2)
            ber.Data = "Abfindungen"
            ber.Style = fg.Styles("Mitte")
            ber = fg.GetCellRange(1, 3, 1, 5)
            ber.Data = "Gesamtsteuern"
            ber.Style = fg.Styles("Mitte")
            ber = fg.GetCellRange(1, 6, 1, 8)
            ber.Data = "Barwert-Gesamtsteuern"
            ber.Style = fg.Styles("Mitte")
            ber = fg.GetCellRange(1, 9, 1, 11)
            ber.Data = "Mehr-Nettozufluss durch Abfindung"
            ber.Style = fg.Styles("Mitte")
            ber = fg.GetCellRange(1, 12, 1, 14)
            ber.Data = "Barwert Mehr-Nettozufluss durch Abfindung"
            ber.Style = fg.Styles("Mitte")
            ber = fg.GetCellRange(1, 1, 2, fg.Cols.Count - 1)
            ber.Style = fg.Styles("Mitte")
            ' Rows 0–2 become fixed header rows, so data starts at row 3.
            fg.Rows.Fixed = 3
            EG.Select()

            ' Tax on year A's income without any severance. The plain income tax is kept in
            ' ESt_o_Abfindung as the base for the 1/5 rule below.
            Rechen_Kern(zve.Value, Progeinkommen.Value, Combo2.SelectedIndex + 1, Val(combo1.Text))
            Dim ESt_o_Abfindung As Double
            ESt_o_Abfindung = Einkommsteuer

            Rechen_Kern_SoliKist(combo5.Text, combo6.Text, zve.Value)
            ' Baseline net inflow for year A: zve minus all taxes without severance. Columns 9 and
            ' 10 later subtract this, so they show only the extra net inflow that comes from the
            ' severance.
            ZuflussA_bisher = zve.Value - (Einkommsteuer + Solizuschlag + Kist)
            SteuerA_vor_Abfindung = Einkommsteuer + Solizuschlag + Kist
            If (Fünftelregelung And Abfindung.Value > 0) Then
                ' Negative zve together with tax-free progression income uses an average-rate
                ' method. If the progression income does not exceed the loss, a fifth of
                ' zve+Abfindung is taxed without progression income and the result is multiplied
                ' by 5. Otherwise the tax is found on a fifth plus the remaining progression
                ' income, and that average rate is applied to zve+Abfindung. Example: zve −2000,
                ' Prog 5000, Abfindung 20000 gives 3600+3000 = 6600, so the tax is ESt(6600)/6600
                ' × 18000.
                If (Progeinkommen.Value <> 0 And zve.Value < 0) Then
                    If Progeinkommen.Value <= Math.Abs(zve.Value) Then
                        Rechen_Kern(0.2 * (zve.Value + Abfindung.Value), 0, Combo2.SelectedIndex + 1, Val(Abfindungsjahr.Text))
                        Einkommsteuer = Einkommsteuer * 5
                    Else
                        zve_rechnenwert = (0.2 * (zve.Value + Abfindung.Value)) + (Progeinkommen.Value + zve.Value)
                        Rechen_Kern(zve_rechnenwert, 0, Combo2.SelectedIndex + 1, Val(Abfindungsjahr.Text))
                        Einkommsteuer = (Einkommsteuer / zve_rechnenwert) * (zve.Value + Abfindung.Value)
                    End If
                Else
                        ' A negative zve is first offset against the severance. For example, zve
                        ' −5000 with Abfindung 20000 gives a base of 0 and a severance of 15000.
                        ' If the loss exceeds the severance, only the remaining loss is kept as
                        ' the base.
                        If zve.Value < 0 Then
                            zwiwert = Abfindung.Value + zve.Value
                            If zwiwert >= 0 Then
                                zve_rechnenwert = 0.0
                                abfindung_rechnenwert = zwiwert
                            Else
                                abfindung_rechnenwert = 0.0
                                zve_rechnenwert = zwiwert
                            End If
                        Else
                            zve_rechnenwert = zve.Value
                            abfindung_rechnenwert = Abfindung.Value
                        End If


                        Rechen_Kern(zve_rechnenwert + 0.2 * abfindung_rechnenwert, Progeinkommen.Value, Combo2.SelectedIndex + 1, Val(Abfindungsjahr.Text))
                        Dim ESt_mit_Abfindung As Double
                        ESt_mit_Abfindung = Einkommsteuer
                        ' 1/5 rule: five times the extra tax caused by adding a fifth of the
                        ' severance. Example: ESt without severance 10000, with a fifth added
                        ' 11000, gives 10000 + 5 × 1000 = 15000.
                        Einkommsteuer = ESt_o_Abfindung + 5 * (ESt_mit_Abfindung - ESt_o_Abfindung)
                    End If

                ' Solizuschlag is set to 5.5 % of the adjusted income tax and rounded to two
                ' places. Rechen_Kern_SoliKist then runs while Einkommsteuer already holds the
                ' adjusted amount.
                Solizuschlag = Einkommsteuer * 0.055
                runden(Solizuschlag, 2)
                fg(3, 15) = "1/5-Regelung"
                Rechen_Kern_SoliKist(combo5.Text, combo6.Text, zve.Value)

            Else
                ' Without the 1/5 rule, the whole severance is simply added to zve.
                Rechen_Kern(zve.Value + Abfindung.Value, Progeinkommen.Value, Combo2.SelectedIndex + 1, Val(Abfindungsjahr.Text))
                Solizuschlag = Einkommsteuer * 0.055
                runden(Solizuschlag, 2)
                fg(3, 15) = ""
                Rechen_Kern_SoliKist(combo5.Text, combo6.Text, zve.Value)
            End If


            fg(3, 1) = Abfindung.Value
            fg(3, 3) = Steuersumme
            ' Extra net inflow equals severance minus the extra tax. Example: zve 50000, Abfindung
            ' 20000, taxes 10000 without and 16000 with severance give 70000 − 16000 − 40000 =
            ' 14000.
            fg(3, 9) = zve.Value + Abfindung.Value - Steuersumme - ZuflussA_bisher
            ' In row 3 year B receives nothing, so its extra inflow is zero. Year A amounts are
            ' never discounted, which is why columns 12–14 copy the undiscounted values.
            fg(3, 10) = 0
            fg(3, 11) = fg(3, 9)
            fg(3, 12) = fg(3, 9)
            fg(3, 13) = fg(3, 10)
            fg(3, 14) = fg(3, 9)
            ' Row 3 is the first candidate for the optimum. Its tax breakdown is stored as the
            ' current best (…_La/…_Lb) in case no later row beats it.
            SteuersummeA = Steuersumme
            ESt_La = Einkommsteuer
            Sz_La = Solizuschlag
            Kist_La = Kist

            ' Year B without severance: this gives its tax sum and the baseline inflow for column
            ' 10.
            Rechen_Kern(zveB.Value, Progeinkommenb.Value, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
            Rechen_Kern_SoliKist(combo5b.Text, combo6b.Text, zveB.Value)

            fg(3, 2) = 0
            fg(3, 4) = Steuersumme
            SteuersummeB = Steuersumme
            SteuerB_vor_Abfindung = Einkommsteuer + Solizuschlag + Kist
            ZuflussB_bisher = zveB.Value - Steuersumme
            ESt_Lb = Einkommsteuer
            Sz_Lb = Solizuschlag
            Kist_Lb = Kist

            fg(3, 5) = SteuersummeA + SteuersummeB

            fg(3, 6) = SteuersummeA
            ' Year B amounts are discounted by one period at Zi percent. For example, Zi 5 turns
            ' 1000 into 1000/1.05 = 952.38.
            fg(3, 7) = SteuersummeB / (1 + Zi.Value / 100)
            fg(3, 8) = fg(3, 6) + fg(3, 7)

            ' The minimum and maximum trackers start from row 3. Abfindung2 is the running amount
            ' moved to year B.
            Abfindung2 = 0
            minimum_Steuern = fg(3, 5)
            Min_Steuerzeile = 3
            Minimum_Barwert = fg(3, 8)
            min_Barwertzeile = 3
            Maximum_Zufluss = fg(3, 14)
            max_Zuflusszeile = 3
            runden(Maximum_Zufluss, 2)
            beenden = False

            ' Each pass moves one step more into B. When nothing remains for A, the all-in-B row
            ' is computed and beenden is set. On the next pass the grid is cut to that row count
            ' and the loop exits.
            For i = 4 To fg.Rows.Count - 1


                Abfindung2 += Abfindungsschritt
                Abfindung1 = Abfindung.Value - Abfindung2
                If beenden Then
                    fg.Rows.Count = i
                    Exit For
                End If

                ' Mixed splits go through iteration(). Only the final all-in-B row is computed
                ' inline here.
                If Abfindung1 > 0 Then
                    iteration()

                Else
                    beenden = True
                    ' The last row takes the exact total. This matters when the total is not a
                    ' multiple of the step. For example, 10500 with step 1000 ends at 10500, not
                    ' 11000.
                    Abfindung2 = Abfindung.Value
                    Abfindung1 = 0
                    ' Year A is recomputed without severance so that its taxes, baseline and
                    ' breakdown (ESt_a, Sz_a, Kist_a) match a zero share.
                    Rechen_Kern(zve.Value, Progeinkommen.Value, Combo2.SelectedIndex + 1, Val(combo1.Text))

                    Rechen_Kern_SoliKist(combo5.Text, combo6.Text, zve.Value)
                    ZuflussA_bisher = zve.Value - (Einkommsteuer + Solizuschlag + Kist)
                    SteuersummeA = Steuersumme
                    SteuerA_vor_Abfindung = Einkommsteuer + Solizuschlag + Kist
                    ESt_a = Einkommsteuer
                    Sz_a = Solizuschlag
                    Kist_a = Kist
                    Rechen_Kern(zveB.Value, Progeinkommenb.Value, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
                    ' ESt_o_Abfindung must be taken here, after the plain Rechen_Kern for B and
                    ' before the 1/5 branch. That branch uses it as the base, and
                    ' Rechen_Kern_SoliKist would otherwise change the shared fields first.
                    ESt_o_Abfindung = Einkommsteuer
                    Rechen_Kern_SoliKist(combo5b.Text, combo6b.Text, zveB.Value)
                    SteuerB_vor_Abfindung = Einkommsteuer + Solizuschlag + Kist
                    ZuflussB_bisher = zveB.Value - Steuersumme

                    ' Same 1/5 logic as for year A in row 3, applied to year B with the whole
                    ' severance.
                    If (Fünftelregelung And Abfindung.Value > 0) Then
                        If Progeinkommenb.Value <> 0 And zveB.Value < 0 Then
                            If Progeinkommenb.Value <= Math.Abs(zveB.Value) Then
                                Rechen_Kern(0.2 * (zveB.Value + Abfindung.Value), 0, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
                                Einkommsteuer = Einkommsteuer * 5
                            Else
                                zve_rechnenwert = (0.2 * (zveB.Value + Abfindung.Value)) + (Progeinkommenb.Value + zveB.Value)
                                Rechen_Kern(zve_rechnenwert, 0, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
                                Einkommsteuer = (Einkommsteuer / zve_rechnenwert) * (zveB.Value + Abfindung.Value)
                            End If
                        Else
                            If zveB.Value < 0 Then
                                zwiwert = Abfindung.Value + zveB.Value
                                If zwiwert >= 0 Then
                                    zve_rechnenwert = 0.0
                                    abfindung_rechnenwert = zwiwert
                                Else
                                    abfindung_rechnenwert = 0.0
                                    zve_rechnenwert = zwiwert

                                End If
                            Else
                                zve_rechnenwert = zveB.Value
                                abfindung_rechnenwert = Abfindung.Value
                            End If

                            Rechen_Kern(zve_rechnenwert + 0.2 * abfindung_rechnenwert, Progeinkommenb.Value, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
                            Dim ESt_mit_Abfindung As Double
                            ESt_mit_Abfindung = Einkommsteuer
                            Einkommsteuer = ESt_o_Abfindung + 5 * (ESt_mit_Abfindung - ESt_o_Abfindung)
                        End If

                        Solizuschlag = Einkommsteuer * 0.055
                        runden(Solizuschlag, 2)
                        fg(i, 15) = "1/5-Regelung"
                        Rechen_Kern_SoliKist(combo5b.Text, combo6b.Text, zveB.Value)

                    Else
                        Rechen_Kern(zveB.Value + Abfindung.Value, Progeinkommenb.Value, combo2b.SelectedIndex + 1, Val(AbfindungsjahrB.Text))
                        Solizuschlag = Einkommsteuer * 0.055
                        runden(Solizuschlag, 2)
                        fg(i, 15) = ""
                        Rechen_Kern_SoliKist(combo5b.Text, combo6b.Text, zveB.Value)
                    End If


                    SteuersummeB = Steuersumme
                    Steuersumme_Gesamt = SteuersummeA + SteuersummeB
                    ESt_b = Einkommsteuer
                    Sz_b = Solizuschlag
                    Kist_b = Kist

                End If

                ' These cells are filled from the shared fields, whichever branch ran. They are
                ' rounded to two places before the comparisons.
                fg(i, 1) = Abfindung1
                fg(i, 2) = Abfindung2
                fg(i, 3) = SteuersummeA
                fg(i, 4) = SteuersummeB
                fg(i, 5) = Steuersumme_Gesamt
                runden(fg(i, 5), 2)
                fg(i, 6) = fg(i, 3)
                fg(i, 7) = fg(i, 4) / (1 + Zi.Value / 100)
                fg(i, 8) = fg(i, 6) + fg(i, 7)
                runden(fg(i, 8), 2)
                ' Same extra-inflow formula as row 3, applied to each year's share against that
                ' year's baseline.
                fg(i, 9) = zve.Value + Abfindung1 - SteuersummeA - ZuflussA_bisher
                runden(fg(i, 9), 2)
                fg(i, 10) = zveB.Value + Abfindung2 - SteuersummeB - ZuflussB_bisher
                fg(i, 11) = fg(i, 9) + fg(i, 10)
                fg(i, 12) = fg(i, 9)
                fg(i, 13) = fg(i, 10) / (1 + Zi.Value / 100)
                fg(i, 14) = fg(i, 12) + fg(i, 13)
                runden(fg(i, 14), 2)

                ' The comparisons are strict, so on a tie the earlier row (more in year A) is
                ' kept.
                If fg(i, 5) < minimum_Steuern Then
                    minimum_Steuern = fg(i, 5)
                    Min_Steuerzeile = i
                End If
                If fg(i, 8) < Minimum_Barwert Then
                    Minimum_Barwert = fg(i, 8)
                    min_Barwertzeile = i
                End If
                runden(fg(i, 14), 2)

                ' A new best extra inflow also copies that row's tax breakdown into the …_La/…_Lb
                ' fields, which the summary grid shows.
                If fg(i, 14) > Maximum_Zufluss Then
                    Maximum_Zufluss = fg(i, 14)
                    max_Zuflusszeile = i
                    ESt_La = ESt_a
                    Sz_La = Sz_a
                    Kist_La = Kist_a
                    ESt_Lb = ESt_b
                    Sz_Lb = Sz_b
                    Kist_Lb = Kist_b
                End If
            Next
            Hinweis.Text = "Hinweis: Nur die Steuern der 1. und letzten Alternative wurden mit der Fünftel-Regelung berechnet."
            'Nachformatierung des Ergebnisses

            Dim ber1 As CellRange
            ' Number style for all data cells. The three optimum cells are then highlighted in
            ' their own colours.
            ber1 = fg.GetCellRange(3, 1, fg.Rows.Count - 1, fg.Cols.Count - 1)
            ber1.Style = fg.Styles("Dezimal")
            ber1 = fg.GetCellRange(Min_Steuerzeile, 5, Min_Steuerzeile, 5)
            ber1.Style = fg.Styles("Yellow")
            ber1 = fg.GetCellRange(min_Barwertzeile, 8, min_Barwertzeile, 8)
            ber1.Style = fg.Styles("Farbe")
            ber1 = fg.GetCellRange(max_Zuflusszeile, 14, max_Zuflusszeile, 14)
            ber1.Style = fg.Styles("Farbe2")
            ' Moves the grid's current row to the optimum row.
            fg.Row = max_Zuflusszeile
            ' fgK rows 0–5 are hidden. The visible summary compares year A and year B column by
            ' column for the best split.
            For i = 0 To 5
                fgK.Rows(i).Height = 0
            Next
            fgK.Cols(0).Width = 0
            fgK.Cols(1).Width = 190
            fgK.Cols(2).Width = 100
            fgK.Cols(3).Width = 100

            fgK(6, 1) = "Veranlagungsjahr"
            fgK(6, 2) = Abfindungsjahr.Text
            fgK(6, 3) = AbfindungsjahrB.Text
            fgK(7, 1) = "Tabelle"
            fgK(7, 2) = Combo2.Text
            fgK(7, 3) = combo2b.Text
            fgK(8, 1) = "Kirchensteuer"
            fgK(8, 2) = combo5.Text
            fgK(8, 3) = combo5b.Text
            fgK(9, 1) = "Kappungskirchensteuersatz"
            fgK(9, 2) = combo6.Text
            fgK(9, 3) = combo6b.Text
            fgK(10, 1) = "a)zve ohne Abfindung"
            fgK(10, 2) = zve.Value
            fgK(10, 3) = zveB.Value
            fgK(11, 1) = "b) Optimale Abfindung"
            fgK(11, 2) = fg(max_Zuflusszeile, 1)
            fgK(11, 3) = fg(max_Zuflusszeile, 2)
            fgK(12, 1) = "c) zve mit Abfindung"
            ' zve with severance equals zve plus that year's share in the optimal row.
            fgK(12, 2) = fgK(10, 2) + fgK(11, 2)
            fgK(12, 3) = fgK(10, 3) + fgK(11, 3)
            fgK(13, 1) = "d) stfr. Eink. (Progressionsvorbehalt)"
            fgK(13, 2) = Progeinkommen.Value
            fgK(13, 3) = Progeinkommenb.Value
            fgK(15, 1) = "e) Einkommensteuer"
            fgK(15, 2) = ESt_La
            fgK(15, 3) = ESt_Lb
            fgK(16, 1) = "f) Solidaritätszuschlag"
            fgK(16, 2) = Sz_La
            fgK(16, 3) = Sz_Lb
            fgK(17, 1) = "g) Kirchensteuer"
            fgK(17, 2) = Kist_La
            fgK(17, 3) = Kist_Lb
            fgK(18, 1) = "h) Summe Steuern (e+f+g)"
            fgK(18, 2) = fgK(15, 2) + fgK(16, 2) + fgK(17, 2)
            fgK(18, 3) = fgK(15, 3) + fgK(16, 3) + fgK(17, 3)
            fgK(19, 1) = "i) Summe Steuern ohne Abfindung"
            fgK(19, 2) = SteuerA_vor_Abfindung
            fgK(19, 3) = SteuerB_vor_Abfindung
            fgK(20, 1) = "j) Mehr-Netto-Zufluss (b-h+i)"
            ' Values come from the optimal row of fg, so they match the highlighted column 14
            ' entry.
            fgK(20, 2) = fg(max_Zuflusszeile, 9)
            fgK(20, 3) = fg(max_Zuflusszeile, 10)
            fgK(21, 1) = "k) Barwert vom Mehr-Netto-Zufluss (j)"
            fgK(21, 2) = fg(max_Zuflusszeile, 12)
            fgK(21, 3) = fg(max_Zuflusszeile, 13)
            ber1 = fgK.GetCellRange(10, 2, fgK.Rows.Count - 1, 3)
            ber1.Style = fg.Styles("Dezimal2")
            ber1 = fgK.GetCellRange(1, 2, 3, 2)
            ber1.Style = fg.Styles("Dezimal2")
            ber1 = fgK.GetCellRange(11, 2, 11, 3)
            ber1.Style = fg.Styles("yellow")
            einblenden()

        Catch ex As Exception
            ' The message shows only the exception text. The grids keep whatever state they had
            ' reached when the error occurred.
            MsgBox("Fehler: " & ex.Message)
        End Try


    End Sub

End Class
