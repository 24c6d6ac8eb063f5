Imports BrateLor

''' <summary>
''' Die Teile .2 bis .5 von frmEditStammdaten rufen die Hilfsfunktionen von clsZusatz ohne Objekt auf
''' (Modul-Stil, siehe Imports PelriRio.Zusatzfunktionen in .5); dieses Modul reicht sie an eine Instanz von clsZusatz weiter.
''' </summary>
Module Zusatzfunktionen

    Private ReadOnly Zusatz As New clsZusatz

    Public Function Ersetze(ByVal ImString As String, ByVal alt As String, ByVal neu As String) As String
        Return Zusatz.Ersetze(ImString, alt, neu)
    End Function

    Public Function AuslesenRows(ByVal Rows As DataRow(), ByVal Nr As Integer, ByVal Spalte As String) As String
        Return Zusatz.AuslesenRows(Rows, Nr, Spalte)
    End Function

    Public Function CInt2(ByVal strText As String) As Integer
        Return Zusatz.CInt2(strText)
    End Function

    Public Function CDate2(ByVal strText As String) As Date
        Return Zusatz.CDate2(strText)
    End Function

    Public Function MySQLDate(ByVal datDatum As Date) As String
        Return Zusatz.MySQLDate(datDatum)
    End Function

    Public Function MySQLDateTime(ByVal datDatum As Date) As String
        Return Zusatz.MySQLDateTime(datDatum)
    End Function

    Public Function ErstelleID() As String
        Return Zusatz.ErstelleID()
    End Function

End Module
