Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs that a step opens, in the given order, from a timer started before the
''' step. A dialog that no answer is left for is closed, recorded in Unerwartet and fails the test on Dispose.
''' </summary>
Public Class Dialoge
    Implements IDisposable

    Private ReadOnly Antworten As New Queue(Of Action(Of Form))
    Private ReadOnly Uhr As New Timer With {.Interval = 150}
    Public ReadOnly Gesehen As New List(Of String)
    Public ReadOnly Unerwartet As New List(Of String)
    Private ReadOnly Beantwortet As New HashSet(Of Form)

    Public Sub New(ParamArray antworten() As Action(Of Form))
        For Each a As Action(Of Form) In antworten
            Me.Antworten.Enqueue(a)
        Next
        AddHandler Uhr.Tick, AddressOf Tick
        Uhr.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        ' The topmost dialog: a file dialog may open a message box of its own.
        ' A dialog whose answer is still on its way (BeginInvoke) is not answered twice.
        Beantwortet.RemoveWhere(Function(o) Not o.Visible)
        Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal AndAlso o.Visible)
        If f Is Nothing OrElse Beantwortet.Contains(f) Then Return
        Beantwortet.Add(f)
        Gesehen.Add(f.Text & ": " & Meldung(f))
        If Antworten.Count = 0 Then
            Unerwartet.Add(f.Text & ": " & Meldung(f))
            f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
        Else
            Antworten.Dequeue()(f)
        End If
    End Sub

    Public ReadOnly Property Alle_beantwortet As Boolean
        Get
            Return Antworten.Count = 0
        End Get
    End Property

    ''' <summary>The text of a message box (Mono keeps it in a field of its form).</summary>
    Private Shared Function Meldung(f As Form) As String
        Dim Feld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(Feld Is Nothing, "", CStr(Feld.GetValue(f)))
    End Function

    Public Shared Function Knopf(text As String) As Action(Of Form)
        Return Sub(f As Form) Klicken(f, text)
    End Function

    ''' <summary>Types a path into a file dialog and presses Save or Open.</summary>
    Public Shared Function Datei(pfad As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim Kombis = f.Controls.OfType(Of ComboBox)().Where(Function(k) k.GetType() Is GetType(ComboBox) AndAlso Not k.Text.StartsWith("(")).ToList()
                   Kombis(0).Text = pfad
                   If Not Klicken(f, "Save") Then Klicken(f, "Open")
               End Sub
    End Function

    Public Shared Function Überschrift(text As String) As Action(Of Form)
        Return Sub(f As Form)
                   DirectCast(f, ÜbSchrift).Plus_Headline.Text = text
                   Klicken(f, "OK")
               End Sub
    End Function

    Public Shared ReadOnly Schließen As Action(Of Form) = Sub(f As Form) f.BeginInvoke(New MethodInvoker(AddressOf f.Close))

    Private Shared Function Klicken(f As Form, text As String) As Boolean
        For Each b As Button In f.Controls.OfType(Of Button)()
            ' Clicked after this tick returns, so a dialog it opens can be answered by the next tick.
            If b.Text.Replace("&", "") = text Then f.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick)) : Return True
        Next
        Return False
    End Function

    ''' <summary>Runs the message loop until cond holds or the time is up.</summary>
    Public Shared Sub Warten(cond As Func(Of Boolean), Optional ms As Integer = 5000)
        Dim Ende As Date = Date.Now.AddMilliseconds(ms)
        While Not cond() AndAlso Date.Now < Ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Stop()
        Uhr.Dispose()
        If Unerwartet.Count > 0 Then Throw New Xunit.Sdk.XunitException("Unerwarteter Dialog: " & String.Join(" | ", Unerwartet))
    End Sub
End Class

''' <summary>Starts and ends Form1 as the program does (the default instance My.Forms.Form1).</summary>
Public MustInherit Class MitForm1
    Implements IDisposable

    Protected ReadOnly f As Form1
    Protected ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "ekv-test-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Ordner)
        ' Mono's file dialog starts on the desktop folder and stops with a message where it is missing.
        Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Desktop"))
        f = Einkommensverteilung.My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Gives the window the X input focus (bare Xvfb gives none), so Focus and SendKeys reach it.</summary>
    Protected Sub Fokus()
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("xdotool", "search --name """ & f.Text & """ windowfocus") With {.UseShellExecute = False})
        p.WaitForExit()
        Dialoge.Warten(Function() f.ContainsFocus, 1000)
    End Sub

    Protected Sub Eingeben(feld As Control, text As String)
        feld.Focus()
        Application.DoEvents()
        feld.Text = text
    End Sub

    ''' <summary>The example of JOBS J2: 60.000 € in 2015, zve 50.000 and 20.000, church tax 9 %, interest 3 %.</summary>
    Protected Sub Beispiel()
        f.combo1.SelectedIndex = 9
        f.Abfindung.Value = 60000
        f.zve.Value = 50000
        f.zveB.Value = 20000
        f.combo5.SelectedIndex = 2
        f.combo5b.SelectedIndex = 2
        f.Zi.Value = 3
    End Sub

    Protected Function Berechnen() As Dialoge
        Dim d As New Dialoge()
        f.Berechnen.PerformClick()
        Application.DoEvents()
        d.Dispose()
        Return d
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' No unsaved-data question on closing: its "No" would end the test run.
        If Not f.IsDisposed Then
            GetType(Form1).GetField("datenänderung", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, False)
            f.Close()
            f.Dispose()
        End If
        Try
            Directory.Delete(Ordner, True)
        Catch
        End Try
    End Sub
End Class
