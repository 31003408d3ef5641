''' <summary>
''' Exercises saving, opening and the prompts for unsaved changes through the menu and toolbar
''' items, with Dialoge supplying the answers to message boxes and file dialogs. Files are written
''' as comma-separated lines whose positions the tests check directly. A save with a known file name
''' writes without asking, while Speichern unter always asks. New and closing ask first when the
''' inputs were changed, and the inputs or the window are kept whenever the save is cancelled or
''' fails.
''' </summary>
Public Class DateiTests
    Inherits MitForm1

    ''' <summary>
    ''' Ändern types a new amount and moves focus to zve; DoEvents lets the queued focus and change
    ''' events run, so the form counts the inputs as changed before the test goes on.
    ''' </summary>
    Private Sub Ändern()
        Fokus()
        Eingeben(f.Abfindung, "5000")
        f.zve.Focus()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub J7_Speichern_und_Speichern_unter()
        Beispiel()
        f.Zi.Text = "3,5"
        Dim datei = Path.Combine(Ordner, "a.AFR")
        Using d As New Dialoge(Dialoge.Datei(datei))
            f.ToolStripButtonSpeichern.PerformClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Dim zeilen = File.ReadAllLines(datei)
        Assert.StartsWith(",,9,", zeilen(1))
        Assert.StartsWith(",zu versteuerndes Einkommen,50000", zeilen(3))
        Assert.StartsWith(",zu versteuerndes Einkommen,20000", zeilen(8))
        Assert.StartsWith(",,60000", zeilen(12))
        Assert.StartsWith(",,""3,5""", zeilen(13))
        ' Mit Dateinamen wird ohne Dialog überschrieben.
        f.Zi.Text = "4"
        ' No answers are prepared and none may be seen: with a file name already known, saving
        ' must open no dialog.
        Using d As New Dialoge()
            f.SpeichernToolStripMenuItem.PerformClick()
            Assert.Empty(d.Gesehen)
        End Using
        Assert.StartsWith(",,4,", File.ReadAllLines(datei)(13))
        ' Speichern unter fragt immer.
        Dim zweite = Path.Combine(Ordner, "b.AFR")
        Using d As New Dialoge(Dialoge.Datei(zweite))
            f.SpeichernUnterToolStripMenuItem.PerformClick()
        End Using
        Assert.True(File.Exists(zweite))
    End Sub

    <Fact>
    Public Sub J8_Oeffnen()
        Beispiel()
        f.Zi.Text = "3,5"
        f.zveB.Text = "20000,5"
        f.Combo2.SelectedIndex = 1
        f.combo6b.SelectedIndex = 3
        f.Combo8.SelectedIndex = 1
        Berechnen()
        Dim datei = Path.Combine(Ordner, "a.AFR")
        Using d As New Dialoge(Dialoge.Datei(datei))
            f.SpeichernUnterToolStripMenuItem.PerformClick()
        End Using
        Using d As New Dialoge(Dialoge.Knopf("No"))
            ' Answering No discards the changes, and the inputs return to their start values
            ' before the file is loaded again.
            f.ToolStripButtonNeu.PerformClick()
        End Using
        Assert.Equal("0", f.Zi.Text)
        Berechnen()
        Using d As New Dialoge(Dialoge.Datei(datei))
            f.ÖffnenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(9, f.combo1.SelectedIndex)
        Assert.Equal(1, f.Combo2.SelectedIndex)
        Assert.Equal(3, f.combo6b.SelectedIndex)
        Assert.Equal(2, f.combo5.SelectedIndex)
        Assert.Equal(1, f.Combo8.SelectedIndex)
        Assert.Equal(60000.0, f.Abfindung.Value)
        Assert.Equal(50000.0, f.zve.Value)
        Assert.Equal(20000.5, f.zveB.Value)
        Assert.Equal(3.5, f.Zi.Value)
        ' Loading restores every input, including combo5 and the decimal in zveB, but leaves the
        ' results hidden.
        Assert.False(f.GroupBox2.Visible)
        ' Eine Datei ohne .AFR wird nicht geladen.
        Dim fremd = Path.Combine(Ordner, "x.txt")
        ' The same content under another extension is refused: the message appears in TTs and Zi
        ' keeps the 1 typed before.
        File.Copy(datei, fremd)
        f.Zi.Text = "1"
        Using d As New Dialoge(Dialoge.Datei(fremd))
            f.ÖffnenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal("Kein zulässiger Dateityp. Nur Dateien mit der Endung .AFR sind zulässig.", f.TTs.Text)
        Assert.Equal("1", f.Zi.Text)
    End Sub

    <Fact>
    Public Sub J6_Neu_fragt_nach_Aenderungen()
        Ändern()
        Using d As New Dialoge(Dialoge.Knopf("No"))
            f.ToolStripButtonNeu.PerformClick()
            Assert.Contains(d.Gesehen, Function(s) s.StartsWith("Speichern"))
        End Using
        Assert.Equal("0", f.Abfindung.Text)
        Ändern()
        Dim datei = Path.Combine(Ordner, "n.AFR")
        Using d As New Dialoge(Dialoge.Knopf("Yes"), Dialoge.Datei(datei))
            f.NeuToolStripMenuItem.PerformClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.StartsWith(",,5000", File.ReadAllLines(datei)(12))
        Assert.Equal("0", f.Abfindung.Text)
        ' Ein abgebrochenes Speichern behält die Eingaben.
        Ändern()
        Using d As New Dialoge(Dialoge.Knopf("Yes"), Dialoge.Schließen)
            f.ToolStripButtonNeu.PerformClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.Equal("5000", f.Abfindung.Text)
    End Sub

    <Fact>
    Public Sub J12_Beenden_mit_ungespeicherten_Daten()
        Ändern()
        Using d As New Dialoge(Dialoge.Knopf("Cancel"))
            ' Cancel at the closing prompt keeps the window open.
            f.Close()
            Assert.Contains(d.Gesehen, Function(s) s.StartsWith("Beenden"))
        End Using
        Assert.True(f.Visible)
        ' Ein abgebrochenes Speichern lässt das Fenster offen.
        Using d As New Dialoge(Dialoge.Knopf("Yes"), Dialoge.Schließen)
            f.Close()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.True(f.Visible)
        ' Ein fehlgeschlagenes Speichern (Ordner der Datei fehlt) lässt das Fenster offen.
        Dim weg = Path.Combine(Ordner, "weg")
        Directory.CreateDirectory(weg)
        ' Saving here sets the remembered file name; the folder is then deleted so the next save
        ' on closing fails, which the OK answer confirms before the window stays open.
        Using d As New Dialoge(Dialoge.Datei(Path.Combine(weg, "w.AFR")))
            f.SpeichernUnterToolStripMenuItem.PerformClick()
        End Using
        Directory.Delete(weg, True)
        Using d As New Dialoge(Dialoge.Knopf("Yes"), Dialoge.Knopf("OK"))
            f.Close()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.True(f.Visible)
        Directory.CreateDirectory(weg)
        ' Once the folder exists again, Yes saves to the remembered path without a file dialog,
        ' and the form closes.
        Using d As New Dialoge(Dialoge.Knopf("Yes"))
            f.BeendenToolStripMenuItem.PerformClick()
            Assert.True(d.Alle_beantwortet)
        End Using
        Assert.True(File.Exists(Path.Combine(weg, "w.AFR")))
        Assert.False(f.Visible)
    End Sub
End Class
