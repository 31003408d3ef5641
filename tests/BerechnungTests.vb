''' <summary>
''' Checks the tax routine EstModul directly through Tarif and the results the form shows after
''' Beispiel and Berechnen. Expected grid amounts are rebuilt from Tarif: income tax, plus
''' solidarity surcharge and 9 % church tax each rounded to cents half away from zero, then compared
''' through Nahe. Further tests cover the labels and hint for the two distribution modes of Combo8,
''' the church-tax cap, and how the step size in combo7 follows the amount entered.
''' </summary>
Public Class BerechnungTests
    Inherits MitForm1

    ''' <summary>
    ''' EstModul fills est and soli through its by-reference arguments; art 2 gives splitting
    ''' (80.000 yields 17652, twice the 8826 for 40.000), and prog is income that only raises the
    ''' rate.
    ''' </summary>
    Private Shared Function Tarif(einkommen As Double, jahr As Integer, Optional art As Integer = 1, Optional prog As Double = 0) As Single()
        Dim est, soli As Single
        EstModul1.EstModul(Nothing, 1, einkommen, prog, art, jahr, est, soli, 0, 0, 0, 0, 0)
        Return {est, soli}
    End Function

    ''' <summary>
    ''' Nahe accepts ±0.02, so 1000.00 expected passes for 999.98 to 1000.02, absorbing cent
    ''' rounding between these sums and the grid.
    ''' </summary>
    Private Shared Sub Nahe(erwartet As Double, ist As Double)
        Assert.InRange(ist, erwartet - 0.02, erwartet + 0.02)
    End Sub

    <Fact>
    Public Sub J1_Start_zeigt_Testversion_und_Anfangswerte()
        Assert.True(File.Exists(Path.Combine(appdatapath, "Prideno2.ico")))
        Assert.Equal("Optimale Einkommensverteilung - syvibex-soft.com", f.Text)
        Assert.Equal(toolname & Programmname, f.Text)
        Assert.Equal("Testversion", f.ToolStripStatusLabel1.Text)
        Assert.NotNull(f.Icon)
        Assert.Equal("2016", f.Abfindungsjahr.Text)
        Assert.Equal("2017", f.AbfindungsjahrB.Text)
        Assert.Equal(0, f.Combo8.SelectedIndex)
        Assert.Equal("0", f.Abfindung.Text)
        Assert.False(f.GroupBox2.Visible)
        Assert.False(f.GroupBox5.Visible)
        Assert.False(f.ToolStripDrucken.Enabled)
    End Sub

    <Fact>
    Public Sub Tarif_2016_Grund_Splitting_Progression_und_Soli()
        Assert.Equal(8826, Tarif(40000, 2016)(0))
        ' 8826 × 0.055 = 485.43, so the surcharge is 5.5 % of the tax with no rounding step needed
        ' here.
        Assert.Equal(485.43, Tarif(40000, 2016)(1), 2)
        Assert.Equal(17652, Tarif(80000, 2016, 2)(0))
        ' Progressionsvorbehalt: Steuersatz aus 50.000 auf 40.000 angewandt.
        Assert.Equal(10108, Tarif(40000, 2016, 1, 10000)(0))
        ' Unter der Freigrenze kein Solidaritätszuschlag.
        Assert.Equal(580, Tarif(12000, 2016)(0))
        Assert.Equal(0, Tarif(12000, 2016)(1))
    End Sub

    <Fact>
    Public Sub Tarif_Grenzen_2001_in_DM_und_2007_bei_Splitting()
        ' 2001 rechnet in DM: Steuer um 1.507 DM (Splitting 3.014 DM) liegt unter der Freigrenze von 1.836 / 3.672 DM.
        Assert.Equal(0, Tarif(10650, 2001)(1))
        Assert.Equal(0, Tarif(21300, 2001, 2)(1))
        ' 2007, Splitting mit Progression: halbes Einkommen 155.000 liegt unter 250.000, gewerbliche Einkünfte ändern nichts.
        Dim est, soli As Single
        EstModul1.EstModul(Nothing, 1, 300000, 10000, 2, 2007, est, soli, 100000, 0, 0, 0, 0)
        Assert.Equal(Tarif(300000, 2007, 2, 10000)(0), est)
    End Sub

    <Fact>
    Public Sub J2_Berechnen_mit_Fuenftelregel()
        Beispiel()
        Dim d = Berechnen()
        Assert.Empty(d.Gesehen)
        Dim fg = f.fg
        ' One row per step of 50 from 60000 down to 0 gives 1201 data rows after three leading
        ' rows, 1204 in total; column 1 holds the first year's share and column 2 the second's.
        Assert.Equal(3 + 60000 / 50 + 1, fg.Rows.Count)
        Assert.Equal(60000.0, fg(3, 1)) : Assert.Equal(0.0, CDbl(fg(3, 2)))
        Assert.Equal(50.0, fg(4, 2))
        Assert.Equal(0.0, fg(fg.Rows.Count - 1, 1)) : Assert.Equal(60000.0, fg(fg.Rows.Count - 1, 2))
        ' Erste Zeile: Fünftelregel im ersten Jahr, Kirchensteuer 9 %.
        Dim ohne = Tarif(50000, 2015)(0)
        ' A fifth of 60000 is 12000; the tax is the base tax plus five times the increase caused
        ' by adding that fifth to 50000 in 2015.
        Dim est = ohne + 5 * (Tarif(50000 + 12000, 2015)(0) - ohne)
        Dim soli = Math.Round(est * 0.055, 2, MidpointRounding.AwayFromZero)
        Nahe(est + soli + Math.Round(est * 0.09, 2, MidpointRounding.AwayFromZero), CDbl(fg(3, 3)))
        ' Zwischenzeile: normaler Tarif auf 50.000 + 59.950.
        Dim t = Tarif(50000 + 59950, 2015)
        Nahe(t(0) + t(1) + Math.Round(t(0) * 0.09, 2, MidpointRounding.AwayFromZero), CDbl(fg(4, 3)))
        ' Cursor auf der Zeile mit dem höchsten Barwert des Mehr-Nettozuflusses; fgK fasst sie zusammen.
        Dim best = Enumerable.Range(3, fg.Rows.Count - 3).OrderByDescending(Function(r) CDbl(fg(r, 14))).ThenBy(Function(r) r).First()
        Assert.Equal(best, fg.Row)
        ' fgK row 11 must repeat the two shares of that row, and row 20 its column-9 value.
        Assert.Equal(fg(best, 1), f.fgK(11, 2))
        Assert.Equal(fg(best, 2), f.fgK(11, 3))
        Assert.Equal(fg(best, 9), f.fgK(20, 2))
        Assert.Equal("2015", f.fgK(6, 2))
        Assert.True(f.Hinweis.Visible)
        Assert.StartsWith("Hinweis: Nur die Steuern", f.Hinweis.Text)
        Assert.True(f.GroupBox2.Visible And f.GroupBox5.Visible And f.ToolStripDrucken.Enabled And f.Export.Enabled And f.ToolStripExcel.Enabled And f.DruckenToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub J3_Berechnen_ohne_Fuenftelregel()
        Beispiel()
        ' Index 1 switches off the fifth rule: the first row then taxes the full 60000 in 2015 at
        ' the normal rate, and column 4 of the last row taxes it in 2016 on top of 20000.
        f.Combo8.SelectedIndex = 1
        Assert.Equal("zu verteilendes Zusatz-Einkommen", f.Label1.Text)
        Assert.StartsWith("Der Gesamtbetrag an Zusatz-Einkommen", f.ToolTip1.GetToolTip(f.Abfindung))
        Assert.Empty(Berechnen().Gesehen)
        Assert.False(f.Hinweis.Visible)
        Dim t = Tarif(50000 + 60000, 2015)
        Nahe(t(0) + t(1) + Math.Round(t(0) * 0.09, 2, MidpointRounding.AwayFromZero), CDbl(f.fg(3, 3)))
        t = Tarif(20000 + 60000, 2016)
        Dim letzte = f.fg.Rows.Count - 1
        Nahe(t(0) + t(1) + Math.Round(t(0) * 0.09, 2, MidpointRounding.AwayFromZero), CDbl(f.fg(letzte, 4)))
    End Sub

    <Fact>
    Public Sub Kirchensteuer_Kappung_begrenzt_auf_Prozent_des_zve()
        Beispiel()
        f.Combo8.SelectedIndex = 1
        f.combo6.SelectedIndex = 1   ' 0,5 % von 50.000 = 250
        f.combo6b.SelectedIndex = 1  ' 0,5 % von 20.000 = 100
        Berechnen()
        Dim t = Tarif(50000 + 60000, 2015)
        Nahe(t(0) + t(1) + 250, CDbl(f.fg(3, 3)))
        t = Tarif(20000 + 60000, 2016)
        Nahe(t(0) + t(1) + 100, CDbl(f.fg(f.fg.Rows.Count - 1, 4)))
    End Sub

    <Fact>
    Public Sub J4_Schrittweite_nach_Betrag_und_Korrektur()
        f.Abfindung.Value = 150000
        Berechnen()
        ' No Beispiel is loaded here; an amount of 150000 moves combo7 to index 1, a step of 100,
        ' visible as 100 in row 4 column 2.
        Assert.Equal(1, f.combo7.SelectedIndex)
        Assert.Equal(100.0, f.fg(4, 2))
        Using d As New Dialoge(Dialoge.Knopf("OK"))
            ' Choosing the smaller step shows a message and combo7 returns to index 1 with the
            ' grid unchanged.
            f.combo7.SelectedIndex = 0
            Assert.Contains(d.Gesehen, Function(s) s.Contains("Die Schrittweite ist bei dieser Abfindungshöhe zu klein."))
        End Using
        Assert.Equal(1, f.combo7.SelectedIndex)
        Assert.Equal(100.0, f.fg(4, 2))
        f.Abfindung.Value = 600000
        Berechnen()
        Assert.Equal(1000.0, f.fg(4, 2))
        ' At 600000 the step becomes 1000, so 600000 / 1000 + 1 = 601 data rows plus three leading
        ' rows.
        Assert.Equal(3 + 600 + 1, f.fg.Rows.Count)
    End Sub
End Class
