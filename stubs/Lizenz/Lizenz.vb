' Stand-in for the licence check: the authority it asks (the maker's registration) is not to be had here.
' It always refuses: Vollversion stays False and the program runs as "Testversion". No key, file,
' setting or date makes it pass.
Module Lizenz
    Public Vollversion As Boolean
    ' Reg(1) und Reg(2): der registrierte Name, den die Statusleiste zeigt.
    Public Reg(2) As String

    Public Sub Vollversionscheck()
        Vollversion = False
        Reg = New String(2) {}
    End Sub
End Module
