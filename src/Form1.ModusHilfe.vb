' Holds the mode switch, step-size correction and help-menu handlers of the main form. Choosing an
' entry in Combo8 sets the form-level flag Fünftelregelung and rewrites labels, the Hinweis box
' and the tooltips, so one set of input controls serves both calculation modes: a severance split
' with the one-fifth rule, or a two-year split of extra income without it. Schrittkorrektur tells
' the user that the step size in combo7 is too small and picks a coarser entry based on the amount
' in Abfindung. The menu handlers open help pages, files or the F1 help through the shell, and
' report any failure in a message box.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The message box is always shown first, then combo7 moves to the index of the first limit
    ''' that Abfindung does not exceed.
    ''' </summary>
    Private Sub Schrittkorrektur()
        Try
            MsgBox("Die Schrittweite ist bei dieser Abfindungshöhe zu klein.", MsgBoxStyle.OkOnly, "OK")
            ' The limits rise, so each branch must end with Exit Sub; without it, 50000 would pass
            ' all three checks and end on index 2. With 250000, the first check fails and the
            ' second sets index 1.
            If Abfindung.Value <= 100000 Then
                combo7.SelectedIndex = 0
                Exit Sub
            End If
            If Abfindung.Value <= 500000 Then
                combo7.SelectedIndex = 1
                Exit Sub
            End If
            ' Amounts above 10,000,000 match no branch, so combo7 keeps its old index after the
            ' message.
            If Abfindung.Value <= 10000000 Then
                combo7.SelectedIndex = 2
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception, such as an index that combo7 has no item for, is shown to the user
            ' instead of leaving the method.
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    Private Sub UpdateToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem1.Click
        Try
            Try
                ' The address opens in the default browser through the shell, and a failure to
                ' start it is reported in a message box.
                System.Diagnostics.Process.Start("http://www.steuerfachdaten.example/start/showdoi/?doi=TAAAD-52180")
            Catch ex As Exception
                MsgBox("Fehler: " & ex.Message)
            End Try
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The handler also runs on Click, so clicking the box reapplies the current mode. Index 0
    ''' selects the one-fifth-rule severance mode, and any other index selects the plain income
    ''' split.
    ''' </summary>
    Private Sub Combo8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo8.SelectedIndexChanged, Combo8.Click
        If Combo8.SelectedIndex = 0 Then
            Label1.Text = "zu verteilender Abfindungsbetrag"
            Label5.Text = "Abfindungsjahr"
            Label6.Text = "zu versteuerndes Einkommen (ohne Abfindung)"
            ' Hinweis is cleared and shown only in mode 0, and it is hidden in the other mode
            ' without being cleared.
            Hinweis.Text = ""
            Fünftelregelung = True
            Hinweis.Visible = True
        Else
            Label1.Text = "zu verteilendes Zusatz-Einkommen"
            Label5.Text = "Erstes Verteilungs-Jahr"
            Label6.Text = "zu versteuerndes Einkommen (ohne Zusatz-Eink.)"
            Fünftelregelung = False
            Hinweis.Visible = False
        End If

        ' The tooltip texts for the amount, first year, interest rate and result grid follow the
        ' mode. The interest tooltip works out an after-tax rate: 5% minus 25% of 5% gives 3.75%.
        If Combo8.SelectedIndex = 0 Then
            ToolTip1.SetToolTip(Abfindung, "Der Gesamtabfindungsbetrag." & Chr(13) & "Das Programm berechnet die optimale Aufteilung dieses Betrages auf 2 Jahre.")
            ToolTip1.SetToolTip(combo1, "Das 1. Jahr der Abfindungszahlung.")
            ToolTip1.SetToolTip(Zi, "Kalkulationszins:" & Chr(13) & _
            "Mit diesem Zins wird der Mehr - Nettozufluss der Abfindung des 2. Abfindungsjahres abdiskontiert." & Chr(13) & _
            "Mehr-Nettozufluss = Abfindung ./. (Steuern mit Berücksichtigung der Abfindung ./. Steuern ohne Berücksichtigung der Abfindung)" & Chr(13) & _
            "Der Zins sollte entsprechend Ihrem Anlageverhalten gewählt werden." & Chr(13) & _
            "Legen Sie Sparbeträge i.d.R. für 5 Jahre in festverzinsliche Wertpapiere an," & Chr(13) & _
            "so wählen Sie den entsprechenden Zinssatz (z.B. 5%). Davon ziehen Sie die Abgeltungssteuer (=25%) ab." & Chr(13) & _
            "In diesem Beispiel: 5% ./. (25% von 5%) = 3,75%")
            ToolTip1.SetToolTip(fg, "Ergebnistabelle:" & Chr(13) & "Mehr-Nettozufluss durch Abfindung:" & Chr(13) & _
            "= Abfindung ./. (Steuern incl. Abfindung ./. Steuern ohne Abfindung)" & Chr(13) & Chr(13) & _
            "Der zusätzliche Nettobetrag nach Steuern, der durch die Abfindung zur Verfügung steht, kann zusätzlich zum Kalkulationszins angelegt werden." & Chr(13) & _
            "Optimal ist die Abfindungskombination, bei der der Barwert des Mehr-Nettozuflusses maximal ist.")
        Else
            ToolTip1.SetToolTip(Abfindung, "Der Gesamtbetrag an Zusatz-Einkommen." & Chr(13) & "Das Programm berechnet die optimale Aufteilung dieses Betrages auf 2 Jahre.")
            ToolTip1.SetToolTip(combo1, "Das 1. Jahr, auf das das Zusatz-Einkommen verteilt werden kann.")
            ToolTip1.SetToolTip(Zi, "Kalkulationszins:" & Chr(13) & _
            "Mit diesem Zins wird der Mehr - Nettozufluss des Zusatz-Einkommens des 2. Jahres abdiskontiert." & Chr(13) & _
            "Mehr-Nettozufluss = Zusatz-Einkommen ./. (Steuern mit Berücksichtigung des Zusatz-Einkommens ./. Steuern ohne Berücksichtigung des Zusatz-Einkommens)" & Chr(13) & _
            "Der Zins sollte entsprechend Ihrem Anlageverhalten gewählt werden." & Chr(13) & _
            "Legen Sie Sparbeträge i.d.R. für 5 Jahre in festverzinsliche Wertpapiere an," & Chr(13) & _
            "so wählen Sie den entsprechenden Zinssatz (z.B. 5%). Davon ziehen Sie die Abgeltungssteuer (=25%) ab." & Chr(13) & _
            "In diesem Beispiel: 5% ./. (25% von 5%) = 3,75%")
            ToolTip1.SetToolTip(fg, "Ergebnistabelle:" & Chr(13) & "Mehr-Nettozufluss durch Zusatz-Einkommen:" & Chr(13) & _
            "= Zusatz-Einkommen ./. (Steuern incl. Zusatz-Einkommen ./. Steuern ohne Zusatz-Einkommen)" & Chr(13) & Chr(13) & _
            "Der zusätzliche Nettobetrag nach Steuern, der durch das Zusatz-Einkommen zur Verfügung steht, kann zusätzlich zum Kalkulationszins angelegt werden." & Chr(13) & _
            "Optimal ist die Aufteilungskombination, bei der der Barwert des Mehr-Nettozuflusses maximal ist.")
        End If
        ' Both taxable-income fields, zve and zveB, get the same mode-dependent text.
        If Combo8.SelectedIndex = 0 Then
            ToolTip1.SetToolTip(zve, "zu versteuerndes Einkommen ohne Abfindung.")
            ToolTip1.SetToolTip(zveB, "zu versteuerndes Einkommen ohne Abfindung.")
        Else
            ToolTip1.SetToolTip(zve, "zu versteuerndes Einkommen ohne Zusatz-Einkommen.")
            ToolTip1.SetToolTip(zveB, "zu versteuerndes Einkommen ohne Zusatz-Einkommen.")
        End If
        ' The tooltips from here on do not depend on the mode, but they are set again on every
        ' change. Each control ending in "b" gets the same text as its partner.
        ToolTip1.SetToolTip(Progeinkommen, "z.B. Arbeitslosengeld")
        ToolTip1.SetToolTip(Progeinkommenb, "z.B. Arbeitslosengeld")
        ToolTip1.SetToolTip(combo5, "8%: Bayern u. Baden-Württemberg - übrige Bundesländer : 9%")
        ToolTip1.SetToolTip(combo5b, "8%: Bayern u. Baden-Württemberg - übrige Bundesländer : 9%")
        ToolTip1.SetToolTip(combo6, "Die Kirchensteuer wird begrenzt auf einen maximalen Prozentsatz bezogen auf das zu versteuernde Einkommen.")
        ToolTip1.SetToolTip(combo6b, "Die Kirchensteuer wird begrenzt auf einen maximalen Prozentsatz bezogen auf das zu versteuernde Einkommen.")
        ToolTip1.SetToolTip(Combo8, "Abfindung mit 1/5 Regel:" & Chr(13) & "Ein Abfindungsbetrag wird optimal auf 2 Jahre verteilt." & Chr(13) & _
        "Auf die Abfindung, die voll auf das erste oder letzte Jahr entfällt," & Chr(13) & "findet für die Steuerberechnung die 1/5 - Regelung Anwendung." & Chr(13) & Chr(13) & _
         "übrige Fälle ohne 1/5 Regelung:" & Chr(13) & "Das Zusatz-Einkommen wird optimal auf 2 Jahre verteilt." & Chr(13) & "Bei der Steuerberechnung wird für jedes Jahr der normale Tarif angewendet.")
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' Sends F1 to the active window and waits until it is processed, so the form's own F1 help
        ' handling runs as if the key had been pressed.
        My.Computer.Keyboard.SendKeys("{F1}", True)
    End Sub

    Private Sub ImpressumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpressumToolStripMenuItem.Click
        Try
            ' Opens the compiled help file from the program's directory through its shell
            ' association, and a missing file or missing viewer is reported in a message box.
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath + "\Impressum.chm")
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

    Private Sub NutzungsbestimmungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NutzungsbestimmungenToolStripMenuItem.Click
        Try
            ' Follows the same pattern as the Impressum handler, but uses the terms-of-use help
            ' file.
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath + "\Nutzungsbedingungen.chm")
        Catch ex As Exception
            MsgBox("Fehler: " & ex.Message)
        End Try
    End Sub

End Class
