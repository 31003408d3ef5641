' Declares a Windows Forms window's controls and the form-level state that its event handlers can
' share across calls. The controls include a menu bar, a tool strip, a status strip, group boxes,
' combo boxes, labels, formatted text boxes, three designer grids plus one created in code, and
' PDF and Excel document components. Numeric totals, per-party amounts and remembered row indices
' live in fields, so their values persist from one handler call to the next. The constructor runs
' InitializeComponent, and Dispose releases the component container before the base form cleans
' up.
Imports C1.C1Excel
Imports C1.C1Excel.XLStyle
Imports C1.Win.C1FlexGrid
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields attach any Handles-clause handlers to whatever instance is assigned to
    ''' them, and detach them when the field is reassigned or set to Nothing.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonNeu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSpeichern As System.Windows.Forms.ToolStripButton
    Friend WithEvents Berechnen As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernUnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RückgängigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AusschneidenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents sst As System.Windows.Forms.StatusStrip
    Friend WithEvents TTs As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Formatted input boxes from the C1Input library; their values have to be read and converted
    ''' before they can be used in the Double fields below.
    ''' </summary>
    Friend WithEvents Rate As C1.Win.C1Input.C1TextBox
    Friend WithEvents zins As C1.Win.C1Input.C1TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Two designer grids; fgK is a third one, declared further down.
    ''' </summary>
    Friend WithEvents fg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents EG As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1PdfDocument1 As C1.C1Pdf.C1PdfDocument
    Friend WithEvents C1XLBook1 As C1.C1Excel.C1XLBook
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents AbfindungsjahrB As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents combo6b As System.Windows.Forms.ComboBox
    Friend WithEvents combo5b As System.Windows.Forms.ComboBox
    Friend WithEvents combo2b As System.Windows.Forms.ComboBox
    Friend WithEvents Progeinkommenb As C1.Win.C1Input.C1TextBox
    Friend WithEvents zveB As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents combo6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents combo5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Combo2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Progeinkommen As C1.Win.C1Input.C1TextBox
    Friend WithEvents zve As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Abfindungsjahr As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Zi As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Abfindung As C1.Win.C1Input.C1TextBox
    Friend WithEvents combo7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PBox As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents fgK As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Export As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents AbfindungstabelleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KurzergebnisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripExcel As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents KurzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbfindungstabelleToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDrucken As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents KurzergebnisToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbfindungstabelleToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KurzergebnisToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbfindungstabelleToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hinweis As System.Windows.Forms.Label
    Friend WithEvents Combo8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpressumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NutzungsbestimmungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This grid is built by its field initializer when the form is constructed, before
    ''' InitializeComponent is called. Because it is not WithEvents, no Handles clause can be tied
    ''' to it.
    ''' </summary>
    Private fgZ As New C1FlexGrid
    Private Dateiname As String          'Dateiname für speichern und öffnen
    Private Veranlagungsjahr As Integer  'Veranlagungsjahr aus Kombobox
    Private Einkommsteuer As Double      'Einkommensteuer in EURO
    Private Solizuschlag As Double       'Sozuschlag in EURO
    Private Veranlagungsart As Integer   'Die drei Arten der Ehegattenveranlagung (fg),(tarifbegrenztes Realsplitting), (Vollrealsplitting)
    ''' <summary>
    ''' As a field rather than a local, this counter keeps its value between method calls, and every
    ''' method of the form sees the same value.
    ''' </summary>
    Private i As Integer                 'Zeilenzähler
    Private merk As Integer              'Zeilenzähler zum Merken des Startwertes
    ''' <summary>
    ''' Both are typed Object, so they can hold a combo index or text without conversion until they
    ''' are compared or used.
    ''' </summary>
    Private wertalt, comboindexalt As Object  'Enthält den alten Wert einer Combo oder Textbox
    Private datenänderung As Boolean  'ist True, wenn Dateneingabe vor Berechnung stattfindet.
    ''' <summary>
    ''' Starts as Nothing and stays so until a ComboBox is assigned to it.
    ''' </summary>
    Private tk As ComboBox
    Private tb As TextBox
    ''' <summary>
    ''' Set to False explicitly, although a Boolean field would already default to False.
    ''' </summary>
    Private abbruch As Boolean = False
    Private q1 As Integer
    ''' <summary>
    ''' In a grouped VB declaration, each name takes the type of the next As clause. All names up to
    ''' Maximum_Zufluss are Double, Abfindungsschritt is Integer, and SteuerA_vor_Abfindung,
    ''' SteuerB_vor_Abfindung and ESt_a are Double.
    ''' </summary>
    Private Kist, Kirchensteuersatz, Kappkist, Steuersumme, Abfindung1, Abfindung2, Ko1, Ko2, B1, B2, _
    iterawert, SteuersummeA, SteuersummeB, Steuersumme_Gesamt, minimum_Steuern, Minimum_Barwert, Maximum_Zufluss As Double, _
    Abfindungsschritt As Integer, SteuerA_vor_Abfindung, SteuerB_vor_Abfindung, _
    ESt_a As Double
    ''' <summary>
    ''' Solidarity surcharge, church tax and income tax amounts for the a, b, La and Lb parties.
    ''' Each Double starts at 0 until a calculation assigns it.
    ''' </summary>
    Private Sz_a As Double
    Private Kist_a As Double
    Private ESt_b As Double
    Private Sz_b As Double
    Private Kist_b As Double
    Private ESt_La As Double
    Private Sz_La As Double
    Private Kist_La As Double
    Private ESt_Lb As Double
    Private Sz_Lb As Double
    Private Kist_Lb As Double
    ''' <summary>
    ''' These row indices start at 0, which is also the first row of a grid, so 0 alone does not
    ''' show that a row has been recorded.
    ''' </summary>
    Private Min_Steuerzeile As Integer
    Private min_Barwertzeile As Integer
    Private max_Zuflusszeile As Integer
    ''' <summary>
    ''' Running amounts per party; both start at 0.
    ''' </summary>
    Private ZuflussA_bisher As Double
    Private ZuflussB_bisher As Double

    ''' <summary>
    ''' Initialised to False like abbruch, which matches the Boolean default.
    ''' </summary>
    Private beenden As Boolean = False
    ''' <summary>
    ''' All three are Double and start at 0.
    ''' </summary>
    Private abfindung_rechnenwert, zve_rechnenwert, zwiwert As Double

    ''' <summary>
    ''' InitializeComponent has to run before any code that touches the designer-declared controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, not from the finalizer
        ' path. The Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form cleanup always runs, whether disposing is True or False.
        MyBase.Dispose(disposing)
    End Sub
End Class
