' Handles the main form's start-up, closing and a few menu and toolbar actions. Load prepares the
' application-data folder, the grid cell styles, the help file and one of two brandings chosen by
' Syvibex. Closing and Neu share an unsaved-changes guard: datenänderung decides whether to ask,
' and abbruch, read after speichern returns, decides whether closing is cancelled or the input is
' kept.
Imports System
Imports System.IO
Imports System.Resources

Partial Public Class Form1
   Inherits System.Windows.Forms.Form

#Region "Variablendeklaration"
#End Region

#Region "Load, Close, Timer"
   ''' <summary>
   ''' All set-up runs inside one Try, so the first exception shows its message and skips every
   ''' later step, including the branding and title.
   ''' </summary>
   Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Try

         'Zugriffsrecht auf Datei Appdata-Programdata überprüfen
         If File.Exists(appdatapath) Then

         Else
            ' File.Exists is false for a folder path, so this branch runs on every start;
            ' CreateDirectory leaves an existing folder unchanged.
            Directory.CreateDirectory(appdatapath)
         End If

         ' Without KeyPreview, Form1_Keydown would not see Enter while a child control has focus.
         Me.KeyPreview = True

         Me.Location = New Point(0, 0)
         HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\Abfindungsrechner.chm"

         Me.Location = New Point(0, 0)

         fg.AllowEditing = False

         GroupBox1.ForeColor = Color.FromArgb(29, 96, 123)

         combo1.SelectedIndex = 0

         neu()

         Dim Stil As C1.Win.C1FlexGrid.CellStyle

         ' Each style is registered on fg under a name; all except Mitte format with N2, two
         ' decimals with group separators, while Mitte only centres text.
         Stil = fg.Styles.Add("Dezimal")
         Stil.Format = "N2"
         Stil.DataType = GetType(Decimal)
         Stil.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
         Dim Stil2 As C1.Win.C1FlexGrid.CellStyle
         Stil2 = fg.Styles.Add("Mitte")
         Stil2.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

         Dim Stil3 As C1.Win.C1FlexGrid.CellStyle

         Stil3 = fg.Styles.Add("yellow")
         Stil3.Format = "N2"
         Stil3.BackColor = Color.Yellow

         Dim Stil4 As C1.Win.C1FlexGrid.CellStyle
         Stil4 = fg.Styles.Add("Farbe")
         Stil4.Format = "N2"
         Stil4.BackColor = Color.LightGreen

         Dim Stil5 As C1.Win.C1FlexGrid.CellStyle

         Stil5 = fg.Styles.Add("Dezimal2")
         Stil5.Format = "N2"
         Stil5.DataType = GetType(Decimal)

         Dim Stil6 As C1.Win.C1FlexGrid.CellStyle
         Stil6 = fg.Styles.Add("Farbe2")
         Stil6.Format = "N2"
         Stil6.BackColor = Color.LightBlue

         ' Copy failures are swallowed, for example when the icon already exists in appdatapath.
         ' The New Icon below reads only the copy there, so if it is absent the outer Catch
         ' reports the error and the rest of Load is skipped.
         Try
            My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\Prideno2.ico", appdatapath & "\Prideno2.ico")
         Catch
         End Try
         Try
            My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\ALLEVIO.ico", appdatapath & "\ALLEVIO.ico")
         Catch
         End Try

         If Syvibex Then
            '***** syvibex *****
            toolname = "Optimale Einkommensverteilung"
            Programmname = " - syvibex-soft.com"
            Me.Text = toolname & Programmname

            Fußzeile = "© www.syvibex-soft.com"
            Fußtext = "© www.syvibex-soft.com"

            Dim icon1 As New Icon(appdatapath & "\prideno2.ico")
            Me.Icon = icon1
            ÜbSchrift.Icon = icon1

            PBox.Visible = False
            UpdateToolStripMenuItem.Visible = False
            ImpressumToolStripMenuItem.Visible = False
            NutzungsbestimmungenToolStripMenuItem.Visible = False


            ' Vollversion and Reg are read right after this call; the status label shows Reg(1)
            ' and Reg(2) joined by a space.
            Vollversionscheck()

            If Vollversion = False Then
               ToolStripStatusLabel1.Text = "Testversion"
            Else
               ToolStripStatusLabel1.Text = "Registriert für " + Reg(1) + " " + Reg(2)
            End If

         Else
            '***** ALLEVIO *****
            Dim pic2 As New Icon(appdatapath & "\ALLEVIO.ico")
            Me.Icon = pic2
            ÜbSchrift.Icon = pic2

            ' Load waits here while the splash is modal; hiding it in Timer1_Tick ends the dialog
            ' so Load can continue.
            SplashScreen1.ShowDialog()
            toolname = "Abfindungsrechner"
            Programmname = " - ALLEVIO - Version 1.6"
            Me.Text = toolname & Programmname

            Fußzeile = "© ALLEVIO Verlag GmbH & Co.KG"
            Fußtext = "© ALLEVIO Verlag GmbH & Co.KG"
         End If

         HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\Abfindungsrechner.chm"

      Catch ex As Exception
         MsgBox("Fehler: " & ex.Message)

      End Try
   End Sub
   ''' <summary>
   ''' Each tick calls Hide again; hiding an already hidden form has no further effect.
   ''' </summary>
   Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
      SplashScreen1.Hide()
   End Sub

   ''' <summary>
   ''' The prompt appears only when datenänderung is set. Cancel keeps the form open, No ends the
   ''' program at once without saving, and Yes saves but still cancels closing when abbruch is set
   ''' afterwards.
   ''' </summary>
   Private Sub Form1_formclosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Try

         If datenänderung Then
            Dim msgb As Object
            msgb = MsgBox("Nicht gespeicherte Daten gehen beim Beenden des Programms verloren." & vbCr & vbCr & "Möchten Sie Ihre Daten speichern ?", MsgBoxStyle.YesNoCancel, "Beenden")

            If msgb = vbCancel Then
               e.Cancel = True
            ElseIf msgb = vbNo Then
               End
            ElseIf msgb = vbYes Then
               speichern()
               If abbruch = True Then
                  e.Cancel = True
               End If
            End If
         End If

      Catch ex As Exception
         MsgBox("Fehler: " & ex.Message)

      End Try
   End Sub
#End Region

#Region "Methoden"
   ''' <summary>
   ''' The check runs before actions that would replace the current input.
   ''' </summary>
   Private Sub Änderungscheck()
      Try
         ' Moving focus off the control being edited lets its leave and validation handlers run
         ' before datenänderung is read.
         ToolStrip1.Focus()
         If datenänderung Then
            Dim msgb As Object
            ' The question has no Cancel; the caller carries on unless saving was aborted.
            msgb = MsgBox("Nicht gespeicherte Daten gehen beim Beenden oder Wechsel innerhalb des Programms verloren." & vbCr & "Wir empfehlen Ihnen Ihre Eingaben zu speichern." & vbCr & vbCr & "Möchten Sie nun speichern ?", MsgBoxStyle.YesNo, "Speichern")

            If msgb = vbNo Then
               datenänderung = False
            ElseIf msgb = vbYes Then
               speichern()
               ' Stays set when saving was aborted inside speichern, so the input is kept.
               datenänderung = abbruch
            End If
         End If

      Catch ex As Exception
         MsgBox("Fehler: " & ex.Message)

      End Try

   End Sub

#End Region

#Region "Tastaturereignisse"

   ''' <summary>
   ''' Enter behaves like Tab, moving focus forward in tab order. Handled keeps the key from also
   ''' reaching the focused control, so a button with focus is not pressed by it.
   ''' </summary>
   Private Sub Form1_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.Enter Then
         ProcessTabKey(True)
         e.Handled = True
      End If
   End Sub

#End Region

#Region "Menüleiste"
   Private Sub ÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÖffnenToolStripMenuItem.Click
      öffnen()
   End Sub

   Private Sub SpeichernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click
      ' Focus leaves the control being edited so a pending entry is taken over before saving.
      EG.Focus()
      speichern()
   End Sub
   Private Sub SpeichernUnterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeichernUnterToolStripMenuItem.Click
      EG.Focus()
      speichernunter()
   End Sub
#End Region

#Region "Toolbar"

   Private Sub ToolStripButtonSpeichern_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSpeichern.Click
      EG.Focus()
      speichern()
   End Sub

   ''' <summary>
   ''' Änderungscheck runs first, so neu clears the form only once the user has saved or declined to
   ''' save.
   ''' </summary>
   Private Sub NeuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuToolStripMenuItem.Click
      Änderungscheck()
      ' An answer of No discards the current input; an aborted save keeps it.
      If Not datenänderung Then neu()
   End Sub

#End Region


End Class
