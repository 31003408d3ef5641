' Loads and saves the form's inputs as a comma-separated .AFR file through the grid EG, which
' keeps each input in column 2 of rows 1 to 14. Opening reads the file into the grid and copies
' its non-empty cells back into the controls. Saving goes the other way: Eingabedaten copies the
' controls into the grid, then the grid is written to disk. Dateiname holds the current path and
' decides whether speichern writes straight away or goes through speichernunter, while neu clears
' it. abbruch tells the caller whether a save was cancelled or failed.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub öffnen()
        Try
            'Datei laden
            OpenFileDialog1.Filter = "(*.AFR)|*.AFR"

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                'zulässige Dateiendung prüfen und wenn keine .AFR dann Fehler
                Dim C As Object = OpenFileDialog1.FileName
                ' Mid starting at Len-3 with length 4 takes the last four characters, so "a.afr"
                ' (length 5) gives ".afr". UCase then makes the check ignore case.
                C = Mid(C, Len(C) - 3, 4)
                If UCase(C) <> ".AFR" Then
                    TTs.Text = "Kein zulässiger Dateityp. Nur Dateien mit der Endung .AFR sind zulässig."
                    TTs.BackColor = Color.FromArgb(255, 160, 122)
                    Exit Sub
                Else
                    TTs.BackColor = System.Drawing.Color.Empty
                End If

                'Grid laden
                EG.LoadGrid(OpenFileDialog1.FileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
                Dateiname = OpenFileDialog1.FileName

                'Eingabedaten setzen
                If EG(1, 2) <> "" Then
                    ' Empty cells are skipped, so those controls keep their current values. CByte
                    ' throws on text that is not a number or is above 255, and the outer Catch
                    ' reports it, leaving later rows unloaded.
                    combo1.SelectedIndex = CByte(EG(1, 2))
                End If
                If EG(2, 2) <> "" Then
                    Combo2.SelectedIndex = CByte(EG(2, 2))
                End If
                If EG(3, 2) <> "" Then
                    zve.Value = EG(3, 2)
                End If
                If EG(4, 2) <> "" Then
                    Progeinkommen.Value = EG(4, 2)
                End If
                If EG(5, 2) <> "" Then
                    combo5.SelectedIndex = CByte(EG(5, 2))
                End If
                If EG(6, 2) <> "" Then
                    combo6.SelectedIndex = CByte(EG(6, 2))
                End If
                If EG(7, 2) <> "" Then
                    combo2b.SelectedIndex = CByte(EG(7, 2))
                End If
                If EG(8, 2) <> "" Then
                    zveB.Value = EG(8, 2)
                End If
                If EG(9, 2) <> "" Then
                    Progeinkommenb.Value = EG(9, 2)
                End If
                If EG(10, 2) <> "" Then
                    combo5b.SelectedIndex = CByte(EG(10, 2))
                End If
                If EG(11, 2) <> "" Then
                    combo6b.SelectedIndex = CByte(EG(11, 2))
                End If
                If EG(12, 2) <> "" Then
                    Abfindung.Value = EG(12, 2)
                End If
                If EG(13, 2) <> "" Then
                    Zi.Value = EG(13, 2)
                End If
                If EG(14, 2) <> "" Then
                    Combo8.SelectedIndex = CByte(EG(14, 2))
                End If

                ' The grid now holds the loaded file, and Dateiname points to it, so a later
                ' speichern overwrites this same file.
                GroupBox2.Visible = False
                ausblenden()

            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    Private Sub speichernunter()
        Try


            ' The grid is filled before the dialog, so it matches the controls even when the user
            ' then cancels.
            Eingabedaten()

            'Speicherdialog anzeigen
            SaveFileDialog1.Filter = "(*.AFR)|*.AFR"

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                EG.SaveGrid(SaveFileDialog1.FileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
                Dateiname = SaveFileDialog1.FileName
                ' abbruch tells the caller whether the save was cancelled or failed.
                abbruch = False
            Else
                ' A cancelled dialog leaves Dateiname unchanged and reports the cancel through
                ' abbruch.
                abbruch = True
            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            abbruch = True
        End Try

    End Sub

    Private Sub speichern()
        Try


            'Speicherroutine
            '==============
            'prüfen ob der Dateiname leer ist (bspw. neue Datei oder es wurde schon unter gespeichert)
            If Dateiname <> "" Then
                'wenn der Dateiname schon vorhanden ist, einfach speichern
                Eingabedaten()
                ' A known path is written again directly, without showing the dialog.
                SaveFileDialog1.FileName = Dateiname
                EG.SaveGrid(SaveFileDialog1.FileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
                abbruch = False
            Else
                'ansonsten soll ein unter gespeichert-Dialog aufgerufen werden
                SaveFileDialog1.FileName = ""
                ' An empty Dateiname, as after neu, falls through to the full save-as path with
                ' its dialog.
                speichernunter()
            End If
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
            abbruch = True
        End Try

    End Sub

    Private Sub neu()
        Try


            GroupBox1.Focus()

            ' Any error while resetting is swallowed by the empty Catch, and the resets after the
            ' failing line are skipped. ausblenden still runs afterwards.
            Try
                'Dateiname der zu öffnenden Datei leeren --> damit speichern gefahrlos geht...
                Dateiname = ""

                'Werte in der GroupBox setzen
                Abfindung.Value = 0
                ' combo1 resets to index 10 while the other combo boxes reset to 0, so combo1
                ' needs at least 11 entries.
                combo1.SelectedIndex = 10
                Combo2.SelectedIndex = 0
                combo5.SelectedIndex = 0
                combo6.SelectedIndex = 0
                zve.Value = 0
                Progeinkommen.Value = 0
                combo2b.SelectedIndex = 0
                combo5b.SelectedIndex = 0
                combo6b.SelectedIndex = 0
                zveB.Value = 0
                Progeinkommenb.Value = 0
                Zi.Value = 0
                Combo8.SelectedIndex = 0
                TTs.Text = ""

                GroupBox2.Visible = False
                ausblenden()
            Catch
            End Try


            ausblenden()
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the row mapping in öffnen: combo boxes store SelectedIndex and numeric fields store
    ''' Value. Rows 3, 4, 8 and 9 also get text labels in column 1, which are saved into the file
    ''' with the values. Errors are only shown, so the caller still goes on to save.
    ''' </summary>
    Private Sub Eingabedaten()
        Try


            'In diese Sub kommen alle Eingaben in der GUI. Jede Spalte der Eingabedaten wird mit dem Wert gefüllt
            EG(1, 2) = combo1.SelectedIndex
            EG(2, 2) = Combo2.SelectedIndex
            EG(3, 1) = "zu versteuerndes Einkommen"
            EG(3, 2) = zve.Value
            EG(4, 1) = "steuerfreie Einkünfte unter Progressionsvorbehalt"
            EG(4, 2) = Progeinkommen.Value
            EG(5, 2) = combo5.SelectedIndex
            EG(6, 2) = combo6.SelectedIndex
            EG(7, 2) = combo2b.SelectedIndex
            EG(8, 1) = "zu versteuerndes Einkommen"
            EG(8, 2) = zveB.Value
            EG(9, 1) = "steuerfreie Einkünfte unter Progressionsvorbehalt"
            EG(9, 2) = Progeinkommenb.Value
            EG(10, 2) = combo5b.SelectedIndex
            EG(11, 2) = combo6b.SelectedIndex
            EG(12, 2) = Abfindung.Value
            EG(13, 2) = Zi.Value
            EG(14, 2) = Combo8.SelectedIndex
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNeu.Click
        Änderungscheck()
        ' The form is reset only when datenänderung is False after Änderungscheck has run.
        If Not datenänderung Then neu()
    End Sub

End Class
