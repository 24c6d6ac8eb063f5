''' <summary>
''' Growable 1-based collection of clsSonderfunktion entries, kept in an array that Add enlarges by
''' one slot per call. Clear, which the constructor runs, resets the count and leaves a single blank
''' entry at index 0. The default indexer returns that entry for any index outside 1 to
''' AnzahlSonderfunktionen, so lookups do not throw and callers loop from 1 to the count.
''' </summary>
Public Class clsSonderfunktionen

    Private sfkSonderfunktion() As clsSonderfunktion
    Private intAnzahlSonderfunktionen As Integer = 0

    Public Sub New()
        Clear()
    End Sub

    Public Sub Clear()
        intAnzahlSonderfunktionen = 0
        ReDim sfkSonderfunktion(0)
        sfkSonderfunktion(0) = New clsSonderfunktion
        sfkSonderfunktion(0).ID = 0
        sfkSonderfunktion(0).Sonderfunktion = ""
        sfkSonderfunktion(0).Zeitwert = 0
        sfkSonderfunktion(0).Barcode = ""
        sfkSonderfunktion(0).AZAktion = 0

    End Sub

    Public Sub Add(ByVal intID As Integer, ByVal strSonderfunktion As String, ByVal dblZeitwert As Double, ByVal strBarcode As String, ByVal intAZAktion As Integer)
        intAnzahlSonderfunktionen = intAnzahlSonderfunktionen + 1
        ReDim Preserve sfkSonderfunktion(intAnzahlSonderfunktionen)
        sfkSonderfunktion(intAnzahlSonderfunktionen) = New clsSonderfunktion
        sfkSonderfunktion(intAnzahlSonderfunktionen).ID = intID
        sfkSonderfunktion(intAnzahlSonderfunktionen).Sonderfunktion = strSonderfunktion
        sfkSonderfunktion(intAnzahlSonderfunktionen).Zeitwert = dblZeitwert
        sfkSonderfunktion(intAnzahlSonderfunktionen).Barcode = strBarcode
        sfkSonderfunktion(intAnzahlSonderfunktionen).AZAktion = intAZAktion
    End Sub

    Public ReadOnly Property AnzahlSonderfunktionen As Integer
        Get
            Return Me.intAnzahlSonderfunktionen
        End Get
    End Property

    Default Public ReadOnly Property Sonderfunktion(ByVal Index As Integer) As clsSonderfunktion

        Get
            ' With three entries, index 2 returns the second one added, while 0, 4 or -1 return
            ' the blank slot-0 entry.
            If Index > 0 And Index <= intAnzahlSonderfunktionen Then
                Return sfkSonderfunktion(Index)
            Else
                Return sfkSonderfunktion(0)
            End If
        End Get

    End Property

End Class
