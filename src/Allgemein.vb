Imports System.IO

''' <summary>
''' Werte, die Form1 und die Export-Module gemeinsam nutzen.
''' </summary>
Module Allgemein
    ' Datenordner des Programms im Anwendungsdatenordner des Benutzers (ohne Adminrechte beschreibbar).
    Public appdatapath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Einkommensverteilung")

    ' Wählt die Marke in Form1_Load; bleibt eine Konstante, da der andere Zweig die Lizenzprüfung überspringt.
    Public Const Syvibex As Boolean = True

    Public toolname As String
    Public Programmname As String
    Public Kopfzeile As String
    Public Extra_Headline As String
    Public Fußzeile As String
    Public Fußtext As String
    Public mistake As Boolean
    Public Fünftelregelung As Boolean

    ' Zieldatei des Excel-Exports.
    Public Excel_Speicherort As String = Path.Combine(appdatapath, "Einkommensverteilung.xlsx")

    ''' <summary>
    ''' Rundet wert auf stellen Nachkommastellen, halbe Werte von null weg (2,345 wird 2,35).
    ''' </summary>
    Public Sub runden(ByRef wert As Double, ByVal stellen As Integer)
        wert = Math.Round(wert, stellen, MidpointRounding.AwayFromZero)
    End Sub
End Module
