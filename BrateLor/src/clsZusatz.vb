Imports System.Windows.Forms

''' <summary>
''' Helpers for lenient conversions, reading DataRow cells, culture and MySQL date text, zero
''' padding, string replacement, ID generation and key-based date scrambling; only the random
''' generator is shared between instances.
''' </summary>
Public Class clsZusatz
#Region "Variablendeklaration"
    ''' <summary>
    ''' In these .NET custom patterns / and : are replaced by the current culture's separators, so
    ''' EnglishDate prints dots under a German culture; hh is a 12-hour hour.
    ''' </summary>
    Private EnglishDate As String = "MM/dd/yyyy"
    Private EnglishTime As String = "hh:mm:ss"
    Private GermanDate As String = "dd.MM.yyyy"
    Private GermanTime As String = "hh:mm:ss"
    Private ItalianoDate As String = "dd/MM/yyyy"
    Private ItalianoTime As String = "hh.mm.ss"
    Private PortugueseDate As String = "dd/MM/yyyy"
    Private PortugueseTime As String = "hh:mm:ss"
    Private SpainDate As String = "dd/MM/yyyy"
    Private SpainTime As String = "hh:mm:ss"
    Private FrenshDate As String = "dd/MM/yyyy"
    Private FrenshTime As String = "hh:mm:ss"
    Private ChineseDate As String = "yyyy-MM-dd"
    Private ChineseTime As String = "hh:mm:ss"
    Private PolishDate As String = "yyyy-MM-dd"
    Private PolishTime As String = "hh:mm:ss"
    ''' <summary>
    ''' Shared, so all instances draw from one Random seeded once.
    ''' </summary>
    Private Shared objZufall As New Random()

#End Region

#Region "Allgemeine Funktionen"
    ''' <summary>
    ''' Parses with the current culture's rules; on failure it returns today at midnight, because
    ''' formatting Now as "Short Date" and parsing it back drops the time of day.
    ''' </summary>
    Public Function CDate2(ByVal strText As String) As Date
        Try
            Return CDate(strText)
        Catch ex As Exception
            Return CDate(Format(Now, "Short Date"))
        End Try
    End Function

    Public Function CBool2(ByVal strText As String) As Boolean
        Try
            Return CBool(strText)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This and the next three converters parse with the current culture and return 0 when the text
    ''' cannot be converted or overflows. CLng and CInt round halves to even: "2.5" gives 2, "3.5"
    ''' gives 4 under a dot-decimal culture.
    ''' </summary>
    Public Function CLng2(ByVal strText As String) As Long
        Try
            Return CLng(strText)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function CInt2(ByVal strText As String) As Integer
        Try
            Return CInt(strText)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function CSng2(ByVal strText As String) As Single
        Try
            Return CSng(strText)
        Catch ex As Exception
            Return 0.0
        End Try
    End Function

    Public Function CDbl2(ByVal strText As String) As Double
        Try
            Return CDbl(strText)
        Catch ex As Exception
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Returns the client height of the form's MdiClient, the region hosting MDI children; a form
    ''' without one keeps Rectangle.Empty and yields 0. InnenBreite does the same for the width.
    ''' </summary>
    Public Function InnenHoehe(frmForm As Form) As Integer

        Dim ClientBounds As System.Drawing.Rectangle = System.Drawing.Rectangle.Empty

        For Each objControl As Control In frmForm.Controls
            If TypeOf objControl Is MdiClient Then
                ClientBounds = objControl.ClientRectangle
            End If
        Next

        Return ClientBounds.Height

    End Function


    Public Function InnenBreite(frmForm As Form) As Integer

        Dim ClientBounds As System.Drawing.Rectangle = System.Drawing.Rectangle.Empty

        For Each objControl As Control In frmForm.Controls
            If TypeOf objControl Is MdiClient Then
                ClientBounds = objControl.ClientRectangle
            End If
        Next

        Return ClientBounds.Width

    End Function

    ''' <summary>
    ''' Left-pads lngWert's decimal text with zeros to lngAnzahlStellen characters: (4, 42) gives
    ''' "0042". When the text is already that long the loop runs zero times, so (2, 12345) gives
    ''' "12345".
    ''' </summary>
    Public Function NullstellenAuffuellen(ByVal lngAnzahlStellen As Long, ByVal lngWert As Long) As String
        Dim lngINeu As Long
        Dim lngI As Long
        Dim strZahlstring As String = ""
        lngI = Len(CStr(lngWert))
        For lngINeu = 1 To lngAnzahlStellen - lngI
            strZahlstring = strZahlstring & "0"
        Next lngINeu
        NullstellenAuffuellen = strZahlstring & lngWert
    End Function

    ''' <summary>
    ''' The cell converts to String implicitly; a missing column or a DBNull cell, which cannot
    ''' convert, lands in the Catch and yields an empty string.
    ''' </summary>
    Public Function AuslesenRow(ByVal Row As System.Data.DataRow, ByVal Spalte As String) As String
        Dim strWert As String = ""
        Try
            strWert = Row.Item(Spalte)
        Catch ex As Exception
            strWert = ""
        End Try
        AuslesenRow = strWert
    End Function

    ''' <summary>
    ''' Like AuslesenRow, but an Nr outside the array or a Rows of Nothing also yields an empty
    ''' string.
    ''' </summary>
    Public Function AuslesenRows(ByVal Rows As System.Data.DataRow(), ByVal Nr As Integer, ByVal Spalte As String) As String
        Dim strWert As String = ""
        Try
            strWert = Rows(Nr).Item(Spalte)
        Catch ex As Exception
            strWert = ""
        End Try
        AuslesenRows = strWert
    End Function

    ''' <summary>
    ''' An unreadable cell returns a fixed fallback date; a readable cell whose text is not a date
    ''' makes CDate2 return today instead.
    ''' </summary>
    Public Function AuslesenRowsDate(ByVal Rows As System.Data.DataRow(), ByVal Nr As Integer, ByVal Spalte As String) As Date
        Dim strWert As String = ""
        Try
            strWert = Rows(Nr).Item(Spalte)
        Catch ex As Exception
            AuslesenRowsDate = CDate2("1950-01-01")
            Exit Function
        End Try
        AuslesenRowsDate = CDate2(strWert)
    End Function

    Public Function AuslesenRowsDateTime(ByVal Rows As System.Data.DataRow(), ByVal Nr As Integer, ByVal Spalte As String) As Date
        Dim strWert As String = ""
        Try
            strWert = Rows(Nr).Item(Spalte)
        Catch ex As Exception
            AuslesenRowsDateTime = CDate2("1950-01-01 00:00:00")
            Exit Function
        End Try
        AuslesenRowsDateTime = CDate2(strWert)
    End Function

    ''' <summary>
    ''' Like AuslesenRows, but the column is addressed by zero-based position.
    ''' </summary>
    Public Function AuslesenRowsInt(ByVal Rows As System.Data.DataRow(), ByVal Nr As Integer, ByVal Spalte As Integer) As String
        Dim strWert As String = ""
        Try
            strWert = Rows(Nr).Item(Spalte)
        Catch ex As Exception
            strWert = ""
        End Try
        AuslesenRowsInt = strWert
    End Function

    ''' <summary>
    ''' Reads UICulture, whereas clsSonderfunktionenListe reads Culture; languages other than de, en
    ''' and es get the German pattern.
    ''' </summary>
    Public Function LaenderspezifischesDatum(ByVal datDate As DateTime) As String
        Select Case My.Application.UICulture.TwoLetterISOLanguageName
            Case "de"
                LaenderspezifischesDatum = Format(datDate, GermanDate)
            Case "en"
                LaenderspezifischesDatum = Format(datDate, EnglishDate)
            Case "es"
                LaenderspezifischesDatum = Format(datDate, SpainDate)
            Case Else
                LaenderspezifischesDatum = Format(datDate, GermanDate)
        End Select
    End Function

    ''' <summary>
    ''' Reorders day.month.year text into year-month-day without checking or padding, so "D.M.YYYY"
    ''' becomes "YYYY-M-D"; fewer than three parts throw an index error caught as the zero date
    ''' text, and parts after the third are ignored.
    ''' </summary>
    Public Function MySQLDateByText(ByVal strDatum As String) As String
        Dim strDatumZerlegt() As String

        Try
            strDatumZerlegt = strDatum.Split(".")
            MySQLDateByText = strDatumZerlegt(2) & "-" & strDatumZerlegt(1) & "-" & strDatumZerlegt(0)
        Catch ex As Exception
            MySQLDateByText = "0000-00-00"
        End Try

    End Function

    Public Function MySQLDateTimeByText(ByVal strDatum As String) As String
        Dim strDatumZerlegt() As String

        Try
            strDatumZerlegt = strDatum.Split(".")
            ' A time after a space in the year part is appended unchanged; only the first token
            ' after the year is kept.
            Dim strJahrZeit() As String = strDatumZerlegt(2).Split(" "c)
            MySQLDateTimeByText = strJahrZeit(0) & "-" & strDatumZerlegt(1) & "-" & strDatumZerlegt(0)
            If strJahrZeit.Length > 1 Then MySQLDateTimeByText = MySQLDateTimeByText & " " & strJahrZeit(1)
        Catch ex As Exception
            MySQLDateTimeByText = "0000-00-00 00:00:00"
        End Try

    End Function

    Public Function MySQLDate(ByVal datDatum As Date) As String

        'liefert 2008-05-27
        Try
            ' Each two-character custom pattern emits only digits, so no culture separator enters
            ' the result.
            MySQLDate = Format(datDatum, "yyyy") & "-" & Format(datDatum, "MM") & "-" & Format(datDatum, "dd")
        Catch ex As Exception
            MySQLDate = "0000-00-00"
        End Try
    End Function

    Public Function MySQLDateTime(ByVal datDatum As Date) As String

        '2008-05-27 14:36:23
        Try
            MySQLDateTime = Format(datDatum, "yyyy") & "-" & Format(datDatum, "MM") & "-" & Format(datDatum, "dd") & " " & Format(datDatum, "HH") & ":" & Format(datDatum, "mm") & ":" & Format(datDatum, "ss")
        Catch ex As Exception
            MySQLDateTime = "0000-00-00 00:00:00"
        End Try
    End Function

    Public Function PunktAusKomma(ByVal sngZahl As Single) As String
        Dim strZahl As String = CStr(sngZahl)
        strZahl = Ersetze(strZahl, ",", ".")
        PunktAusKomma = strZahl
    End Function

    ''' <summary>
    ''' Replaces every occurrence, rescanning from the start after each: for ("a,b,c", ",", ".") the
    ''' comma at position 2 keeps Left 1 = "a", adds ".", keeps Right(5 + 1 - 2 - 1) = "b,c", giving
    ''' "a.b,c"; the next pass gives "a.b.c".
    ''' </summary>
    Public Function Ersetze(ByVal ImString As String, ByVal alt As String, ByVal neu As String) As String
        'in ImString wird alt durch neu ersetzt
        Dim intAltPos As Integer
        Do
            If InStr(ImString, alt) <> 0 Then
                intAltPos = InStr(ImString, alt)
                ImString = Left(ImString, intAltPos - 1) + neu + Right(ImString, Len(ImString) + 1 - intAltPos - Len(alt))
            End If
        Loop Until InStr(ImString, alt) = 0
        Return ImString
    End Function

    Public Function MySQLAusBool(ByVal blnJaNein As Boolean) As Integer
        'ergibt wegen MySQL
        If Not blnJaNein Then
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Joins the digits of Now, as text in the current culture's format, with a 10-digit
    ''' zero-padded random number; the culture decides how many digits Now shows, so the ID length
    ''' can vary.
    ''' </summary>
    Public Function ErstelleID() As String
        Dim i As Long
        Dim NeueNummer As Long
        Dim strBuchst As String
        Dim strTemp As String = ""
        Dim strNeueNummer As String

        'alle Zahlen und Buchstaben rausfischen
        strNeueNummer = Now
        For i = 0 To CInt(strNeueNummer.Length - 1)
            strBuchst = strNeueNummer.Substring(i, 1)
            If Asc(strBuchst) > 47 And Asc(strBuchst) < 58 Then strTemp = strTemp + strBuchst
        Next i

        ' Assigning to Long rounds the product: 0.0000001234 gives 1234, padded to "0000001234".
        NeueNummer = (objZufall.NextDouble() * 10000000000)
        strTemp = strTemp + NullstellenAuffuellen(10, CStr(NeueNummer))
        Return strTemp
    End Function

    Public Function AnzahlStellenVorKomma(ByVal sngZahl As Single) As Integer
        Dim chC As Char
        Dim strTemp As String = CStr(sngZahl)
        Dim strTemp2() As String

        ' Formatting 0 as "0.0" and taking index 1 yields the current culture's decimal separator,
        ' the one CStr also uses.
        chC = String.Format("{0:0.0}", 0)(1)
        strTemp2 = strTemp.Split(chC)
        ' 123.45 gives 3; a whole number such as 42 has no separator and gives its full length, 2.
        AnzahlStellenVorKomma = strTemp2(0).Length
    End Function

    Public Function AnzahlStellenNachKomma(ByVal sngZahl As Single) As Integer
        Dim chC As Char
        Dim strTemp As String = CStr(sngZahl)
        Dim strTemp2() As String

        chC = String.Format("{0:0.0}", 0)(1)
        strTemp2 = strTemp.Split(chC)
        ' Only text with one separator has a fraction: 123.45 gives 2, while 42 gives 0.
        If strTemp2.GetUpperBound(0) = 1 Then
            Return strTemp2(1).Length
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Averages the key's character codes into one offset, adds it to each character code of
    ''' strDatum and writes each sum as a 4-digit group; with key "AC" (65 + 67 = 132, average 66)
    ''' the character "1" (49) becomes "0115".
    ''' </summary>
    Public Function DatumVerschluesseln(ByVal strDatum As String, ByVal strVSKey As String) As String
        Dim strCode As String = ""
        Dim intI As Integer
        Dim intSum As Integer
        Dim intSummand As Integer

        For intI = 1 To Len(strVSKey)
            intSum = intSum + Asc(Mid(strVSKey, intI, 1))
        Next
        intSummand = CInt2(CStr(intSum / Len(strVSKey)))
        For intI = 1 To Len(strDatum)
            intSum = Asc(Mid(strDatum, intI, 1)) + intSummand
            strCode = strCode & NullstellenAuffuellen(4, intSum)
        Next
        Return strCode
    End Function

    ''' <summary>
    ''' Inverse of DatumVerschluesseln under the same key: it rebuilds the offset, reads 4-character
    ''' groups and subtracts it, so "0115" with key "AC" gives 115 - 66 = 49, the character "1".
    ''' </summary>
    Public Function DatumEntschluesseln(ByVal strCode As String, ByVal strVSKey As String) As String
        Dim strDatum As String = ""
        Dim intI As Integer
        Dim intSum As Integer
        Dim intSummand As Integer

        For intI = 1 To Len(strVSKey)
            intSum = intSum + Asc(Mid(strVSKey, intI, 1))
        Next
        intSummand = CInt2(CStr(intSum / Len(strVSKey)))
        For intI = 1 To Len(strCode) / 4
            strDatum = strDatum & Chr(CLng(Mid(strCode, intI * 4 - 3, 4)) - intSummand)
        Next
        Return strDatum
    End Function

#End Region

End Class
