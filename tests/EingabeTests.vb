''' <summary>
''' Checks the input rules of the form: an amount over the limit is refused with a message and a
''' coloured field, empty fields are treated as 0, the year choice fills both years, and any edit
''' hides the results. The second test drives the Bearbeiten menu on zve, waiting for each edit or
''' clipboard change before asserting it.
''' </summary>
Public Class EingabeTests
    Inherits MitForm1

    <Fact>
    Public Sub J5_Eingaberegeln()
        f.Abfindung.Text = "20000000"
        Berechnen()
        Assert.Equal("Es sind nur Abfindungen bis 10.000.000 € zulässig.", f.TTs.Text)
        ' The rejected field turns RGB 255, 160, 122 and the results stay hidden.
        Assert.Equal(Color.FromArgb(255, 160, 122).ToArgb(), f.Abfindung.BackColor.ToArgb())
        Assert.False(f.GroupBox2.Visible)
        ' Leere Felder zählen als 0.
        f.Abfindung.Text = "1.000"
        f.zve.Text = ""
        f.Progeinkommenb.Text = ""
        Assert.Empty(Berechnen().Gesehen)
        ' The emptied zve reads "0" afterwards and TTs is cleared.
        Assert.Equal("0", f.zve.Text)
        Assert.Equal("", f.TTs.Text)
        Assert.True(f.GroupBox2.Visible)
        ' Das Jahr setzt beide Jahre.
        f.combo1.SelectedIndex = 9
        Assert.Equal("2015", f.Abfindungsjahr.Text)
        Assert.Equal("2016", f.AbfindungsjahrB.Text)
        ' Eine Änderung blendet die Ergebnisse aus; Enter geht zum nächsten Feld.
        Fokus()
        Eingeben(f.Abfindung, "2000")
        SendKeys.SendWait("{ENTER}")
        ' Enter is sent as a keystroke, so the test waits until focus reaches combo1.
        Dialoge.Warten(Function() f.ActiveControl Is f.combo1)
        Assert.Same(f.combo1, f.ActiveControl)
        Assert.False(f.GroupBox2.Visible)
        Assert.False(f.ToolStripDrucken.Enabled)
    End Sub

    <Fact>
    Public Sub J13_Bearbeiten_Menue()
        Fokus()
        Eingeben(f.zve, "12345")
        f.AusschneidenToolStripMenuItem.PerformClick()
        Dialoge.Warten(Function() f.zve.Text = "")
        Assert.Equal("", f.zve.Text)
        f.EinfügenToolStripMenuItem.PerformClick()
        Dialoge.Warten(Function() f.zve.Text = "12345")
        Assert.Equal("12345", f.zve.Text)
        f.RückgängigToolStripMenuItem.PerformClick()
        Dialoge.Warten(Function() f.zve.Text = "1234")
        Assert.Equal("1234", f.zve.Text)
        f.KopierenToolStripMenuItem.PerformClick()
        Dialoge.Warten(Function() Clipboard.GetText() = "1234")
        Assert.Equal("1234", Clipboard.GetText())
    End Sub
End Class
