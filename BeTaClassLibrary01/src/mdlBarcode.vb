''' <summary>
''' Turns one scanned barcode into a change on the data-entry form. The first digit picks a category
''' (cultures, personnel, sites, activities, material or special functions), a freshly filled table
''' is searched for the row whose Barcode equals the whole scanned number, and that row's ID and
''' name are added to the form's matching selection list. When the row is a group, the recursive
''' Unterpunkte helpers walk its children through UeberID and add the non-group descendants instead.
''' Special-function barcodes set the duration or date, build a material amount one digit per scan,
''' or run save, reset, clear and delete commands. intKeyLetztesMaterial and the two decimal fields
''' carry state from one scan to the next, so a single material must be scanned before the digit
''' scans that fill in its amount.
''' </summary>
Module mdlBarcode
    ''' <summary>
    ''' Helper instance shared by every method in this module; its conversions (CInt2, CBool2,
    ''' CDbl2) and the row reader AuslesenRows turn DataRow values into typed values throughout.
    ''' </summary>
    Private Zusatzfunktionen As New BrateLor.clsZusatz
    ''' <summary>
    ''' ID of the material most recently added by a direct barcode-5 scan. Later digit scans with
    ''' prefix 97 write their amount under this key. The value 0, which is what Nothing becomes for
    ''' an Integer, means no single material is active, so digit scans are skipped before any
    ''' material scan and after a group scan.
    ''' </summary>
    Private intKeyLetztesMaterial As Integer = 0
    ''' <summary>
    ''' True once amount entry has moved past the decimal point for the current material. Suffix
    ''' 0010 sets it, and so does reading back an amount that already has decimals. A new material
    ''' scan or suffix 0100 clears it. It must live at module level because each digit arrives in
    ''' its own call.
    ''' </summary>
    Private blnLetztesMaterialNachKommaStelle As Boolean = False
    ''' <summary>
    ''' Number of zero digits scanned after the decimal point that have not changed the amount yet,
    ''' because adding zero leaves it equal. The next non-zero digit adds this count to its
    ''' position. Example: with 2.5 stored, scanning 0000 and then 0003 first raises the count to 1,
    ''' then places the 3 at 10^-3, giving 2.503.
    ''' </summary>
    Private intAnzahlNachKommaNullStellen As Integer = 0

    ''' <summary>
    ''' Handles one scan. strBarcode must consist of digits only: its first character picks the
    ''' branch and the whole string goes through CInt for the Barcode filter. datAnzeigeDatum
    ''' reaches only the collectors for cultures and sites. Most paths end at the shared block at
    ''' the bottom, which shows a text on the last-scan panel.
    ''' </summary>
    Public Sub BarcodeVerarbeitung(ByVal strBarcode As String, ByVal datAnzeigeDatum As Date, ByVal AbsendeForm As BeTaDatenEingabe02)
        ' One scratch table serves every branch. Each branch fills it with its own category's rows
        ' before filtering, whatever the variable names say.
        Dim dtaTempKulturen As New DataTable
        Dim drKulturen() As DataRow
        Dim strSuchenKulturen As String
        Dim strSortierenKulturen As String
        Dim lngAnzahlKulturen As Integer = 0
        Dim strBarcodeKennzahl As String
        Dim strKulturname As String = ""
        Dim dblZeitwert As Double
        Dim blnZeitwert As Boolean = False
        Dim strTeilbarcode As String
        Dim snglMaterialwert As Single = 0
        Dim intVerarbeitungAnzahlNachKomma As Integer = 0
        Dim intVerarbeitungTeileinheit As Integer = 0

        ' Only the first character selects the category. Select Case compares this string with
        ' integer labels, so a scan beginning with "5" matches Case 5.
        strBarcodeKennzahl = Left(strBarcode, 1)
        Select Case strBarcodeKennzahl
            ' Cultures. There are three ways to fill the table, depending on BeTaBenutzung and
            ' blnProdisModus, and the lookup after them is the same for all three.
            Case 1
                'Kulturen
                If Einstellungen.BeTaBenutzung = 1 Then
                    ' When BeTaBenutzung is 1, cultures are collected for the chosen sites. If
                    ' more than one site is chosen, the scan only shows a notice and returns
                    ' without any lookup. With zero or one site chosen it goes on.
                    If AbsendeForm.DatenauswahlStandorte.AnzahlDaten > 1 Then
                        strKulturname = "Automatische Auswahl!"
                        AbsendeForm.panLetzterScanvorgang.Visible = True
                        AbsendeForm.lblLetzterScan.Text = strKulturname
                        ' Turning the timer off and on again restarts its interval, so the notice
                        ' stays visible for a full period counted from this scan instead of
                        ' vanishing early because of an earlier scan.
                        AbsendeForm.timLetzerScanLoeschen.Enabled = False
                        AbsendeForm.timLetzerScanLoeschen.Enabled = True
                        Exit Sub
                    Else
                        ' The current site selection and the display date go to the collector, so
                        ' the table reflects that selection before the barcode filter runs.
                        DatenSammelnKulturenStandortSpezifisch(dtaTempKulturen, AbsendeForm.DatenauswahlStandorte, datAnzeigeDatum)
                    End If

                ElseIf blnProdisModus Then
                    ' ProdIS: gebucht wird auf ICultures (Work.FK_ICultures), OCultures sind deren Gruppen
                    DatenSammelnKulturen2(dtaTempKulturen)
                Else
                    DatenSammelnKulturen(dtaTempKulturen, datAnzeigeDatum, False)
                End If
                ' The whole barcode, converted to an integer, is the search key, so the leading
                ' category digit is part of the stored value. For example, the scan "100042"
                ' filters on Barcode = 100042.
                strSuchenKulturen = "Barcode = " & CInt(strBarcode)
                strSortierenKulturen = "Kulturname ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren
                ' If the filter fails, for example because the filled table has no Barcode column,
                ' the scan ends here silently: the last-scan panel is not updated and no selection
                ' changes.
                Try
                    drKulturen = dtaTempKulturen.Select(strSuchenKulturen, strSortierenKulturen)
                Catch ex As Exception
                    Exit Sub
                End Try
                ' Select returns an empty array rather than Nothing when no row matches.
                ' GetUpperBound then gives -1 and the count becomes 0.
                lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1

                ' When several rows share a barcode, only the first one in name order is used,
                ' both for the text and for the entry.
                If lngAnzahlKulturen <> 0 Then
                    'mindestens Eine Kultur wurde gefunden
                    strKulturname = My.Resources.TexteAllgemein.KulturenName & ": " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "KulturName")
                    'prüfen ob Kultur ein Unterpunkt hat, wenn ja alle auflisten
                    If Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Gliederungspunkt")) = 0 Then
                        'kein Gliederungspunkt
                        AbsendeForm.DatenauswahlKulturen.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "KulturID")), Zusatzfunktionen.AuslesenRows(drKulturen, 0, "KulturName"), 0, "")
                    Else
                        'Gliederungspunkt
                        UnterpunkteHinzufuegenKulturen(dtaTempKulturen, Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "KulturID")), AbsendeForm.DatenauswahlKulturen)

                    End If
                    ' Refreshes the form's summary after the selection changed. This runs both
                    ' when a single item was added and when a whole group was expanded.
                    AbsendeForm.ZeigeEingegebeneDaten()
                Else
                    ' Unknown barcode: the selection stays unchanged, and this text is shown by
                    ' the shared block at the end.
                    strKulturname = "Ungültiger Barcode!"
                End If
            ' Personnel works like cultures but without any mode check. The row's first and last
            ' name, joined by a space, form both the display text and the list entry, and the
            ' personnel ID is the key.
            Case 2
                'Personal
                DatenSammelnPersonal(dtaTempKulturen)
                strSuchenKulturen = "Barcode = " & CInt(strBarcode)
                strSortierenKulturen = "Name ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren
                Try
                    drKulturen = dtaTempKulturen.Select(strSuchenKulturen, strSortierenKulturen)
                Catch ex As Exception
                    Exit Sub
                End Try
                lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1
                If lngAnzahlKulturen <> 0 Then
                    'mindestens Eine Kultur wurde gefunden
                    strKulturname = My.Resources.TexteAllgemein.PersonalName & ": " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Name")
                    'prüfen ob Kultur ein Unterpunkt hat, wenn ja alle auflisten
                    If Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Gliederungspunkt")) = 0 Then
                        'kein Gliederungspunkt
                        AbsendeForm.DatenauswahlPersonal.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "PersonalID")), Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Name"), 0, "")
                    Else
                        'Gliederungspunkt
                        UnterpunkteHinzufuegenPersonal(dtaTempKulturen, Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "PersonalID")), AbsendeForm.DatenauswahlPersonal)

                    End If
                    AbsendeForm.ZeigeEingegebeneDaten()
                Else
                    strKulturname = "Ungültiger Barcode!"
                End If
            ' Sites mirror the culture branch with the roles swapped. When BeTaBenutzung is 1, the
            ' site table is built from the chosen cultures, and more than one chosen culture
            ' blocks the scan with the same notice.
            Case 3
                'Standorte
                If Einstellungen.BeTaBenutzung = 1 Then
                    If AbsendeForm.DatenauswahlKulturen.AnzahlDaten > 1 Then
                        strKulturname = "Automatische Auswahl!"
                        AbsendeForm.panLetzterScanvorgang.Visible = True
                        AbsendeForm.lblLetzterScan.Text = strKulturname
                        AbsendeForm.timLetzerScanLoeschen.Enabled = False
                        AbsendeForm.timLetzerScanLoeschen.Enabled = True
                        Exit Sub
                    Else
                        ' The culture selection and the display date go to the collector, so only
                        ' sites related to that selection are searched.
                        DatenSammelnStandorteKulturSpezifisch(dtaTempKulturen, AbsendeForm.DatenauswahlKulturen, datAnzeigeDatum)
                    End If

                Else
                    DatenSammelnStandorte(dtaTempKulturen)
                End If
                strSuchenKulturen = "Barcode = " & CInt(strBarcode)
                ' Same lookup as the other branches, but names are sorted by Standortname, so with
                ' duplicate barcodes the alphabetically first site wins.
                strSortierenKulturen = "Standortname ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren
                Try
                    drKulturen = dtaTempKulturen.Select(strSuchenKulturen, strSortierenKulturen)
                Catch ex As Exception
                    Exit Sub
                End Try
                lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1
                If lngAnzahlKulturen <> 0 Then
                    'mindestens Eine Kultur wurde gefunden
                    strKulturname = My.Resources.TexteAllgemein.StandorteName & ": " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Standortname")
                    'prüfen ob Kultur ein Unterpunkt hat, wenn ja alle auflisten
                    If Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Gliederungspunkt")) = 0 Then
                        'kein Gliederungspunkt
                        AbsendeForm.DatenauswahlStandorte.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "StandortID")), Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Standortname"), 0, "")
                    Else
                        'Gliederungspunkt
                        UnterpunkteHinzufuegenStandorte(dtaTempKulturen, Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "StandortID")), AbsendeForm.DatenauswahlStandorte)

                    End If
                    AbsendeForm.ZeigeEingegebeneDaten()
                Else
                    strKulturname = "Ungültiger Barcode!"
                End If
            ' Activities follow the same lookup. StdTaetigkeitID is the list key and the
            ' Taetigkeiten column is both the display text and the entry text.
            Case 4
                'Tätigkeiten
                DatenSammelnTaetigkeiten(dtaTempKulturen)
                strSuchenKulturen = "Barcode = " & CInt(strBarcode)
                strSortierenKulturen = "Taetigkeiten ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren
                Try
                    drKulturen = dtaTempKulturen.Select(strSuchenKulturen, strSortierenKulturen)
                Catch ex As Exception
                    Exit Sub
                End Try
                lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1
                If lngAnzahlKulturen <> 0 Then
                    'mindestens Eine Kultur wurde gefunden
                    strKulturname = My.Resources.TexteAllgemein.TaetigkeitenName & ": " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Taetigkeiten")
                    'prüfen ob Kultur ein Unterpunkt hat, wenn ja alle auflisten
                    If Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Gliederungspunkt")) = 0 Then
                        'kein Gliederungspunkt
                        AbsendeForm.DatenauswahlTaetigkeiten.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "StdTaetigkeitID")), Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Taetigkeiten"), 0, "")
                    Else
                        'Gliederungspunkt
                        UnterpunkteHinzufuegenTaetigkeiten(dtaTempKulturen, Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "StdTaetigkeitID")), AbsendeForm.DatenauswahlTaetigkeiten)

                    End If
                    AbsendeForm.ZeigeEingegebeneDaten()
                Else
                    strKulturname = "Ungültiger Barcode!"
                End If
            ' Material differs from the other categories in two ways: a single material is added
            ' with its unit abbreviation, and it is remembered so that following 97 digit scans
            ' can build its amount.
            Case 5
                'Material

                DatenSammelnMaterial(dtaTempKulturen)
                strSuchenKulturen = "Barcode = " & CInt(strBarcode)
                strSortierenKulturen = "MaterialName ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren
                Try
                    drKulturen = dtaTempKulturen.Select(strSuchenKulturen, strSortierenKulturen)
                Catch ex As Exception
                    Exit Sub
                End Try
                lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1
                If lngAnzahlKulturen <> 0 Then
                    'mindestens Eine Kultur wurde gefunden
                    strKulturname = My.Resources.TexteAllgemein.MaterialName & ": " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "MaterialName")
                    'prüfen ob Kultur ein Unterpunkt hat, wenn ja alle auflisten
                    If Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Gliederungspunkt")) = 0 Then
                        'kein Gliederungspunkt
                        AbsendeForm.DatenauswahlMaterial.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "MaterialID")), Zusatzfunktionen.AuslesenRows(drKulturen, 0, "MaterialName"), 0, Zusatzfunktionen.AuslesenRows(drKulturen, 0, "UnitKuerzel"))
                        ' Marks this material as the target for the next digit scans. Its list
                        ' entry starts at amount 0.
                        intKeyLetztesMaterial = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "MaterialID"))
                    Else
                        'Gliederungspunkt
                        UnterpunkteHinzufuegenMaterial(dtaTempKulturen, Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "MaterialID")), AbsendeForm.DatenauswahlMaterial)
                        ' A group can add several materials, so no single key is kept. Storing
                        ' Nothing puts 0 here, and that makes the 97 branch ignore digit scans
                        ' until a single material is scanned.
                        intKeyLetztesMaterial = Nothing

                    End If
                    ' Every new material scan, single or group, resets amount entry to
                    ' whole-number mode with no pending zeros. Without this, the decimal state
                    ' left over from the previous material would shift the new digits.
                    blnLetztesMaterialNachKommaStelle = False
                    intAnzahlNachKommaNullStellen = 0
                    AbsendeForm.ZeigeEingegebeneDaten()
                Else
                    strKulturname = "Ungültiger Barcode!"
                End If
            ' Special functions. The barcode must exist in the special-function table before any
            ' action runs. Then its prefix chooses duration (999), date (98) or material digit
            ' (97), and only when none of these applied do the last five digits select a command.
            Case 9
                'Sonderfunktionen
                DatenSammelnSonderfunktionen(dtaTempKulturen)
                strSuchenKulturen = "Barcode = " & CInt(strBarcode)
                strSortierenKulturen = "Sonderfunktion ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren
                Try
                    drKulturen = dtaTempKulturen.Select(strSuchenKulturen, strSortierenKulturen)
                Catch ex As Exception
                    Exit Sub
                End Try
                lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1
                If lngAnzahlKulturen <> 0 Then

                    'Zeitdauer
                    If Left(strBarcode, 3) = "999" Then
                        ' The matched row's Zeitwert is treated as hours. A value below 1 goes to
                        ' the minutes box as 60 times the value, so 0.25 gives 15. A larger value
                        ' goes to the hours box unchanged, for example 1.5.
                        dblZeitwert = Zusatzfunktionen.CDbl2(Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Zeitwert"))
                        If dblZeitwert < 1 And strBarcode <> "990100" Then
                            AbsendeForm.cboZeitdauerMinuten.Text = Zusatzfunktionen.CInt2(60 * dblZeitwert)
                        Else
                            AbsendeForm.cboZeitdauerStunden.Text = dblZeitwert
                        End If
                        strKulturname = My.Resources.TexteAllgemein.ZeitdauerName & ": " & Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")
                        ' Marks the scan as handled, so the command block below does not also
                        ' interpret this barcode's last five digits.
                        blnZeitwert = True

                    End If
                    'Datum
                    If Left(strBarcode, 2) = "98" Then
                        ' The last two digits set how many days before today the date control
                        ' jumps: 01 is today, 02 yesterday, and so on up to 05 for four days back.
                        ' Any other suffix leaves the date as it is, but its current value is
                        ' still reported.
                        strTeilbarcode = Right(strBarcode, 2)
                        Select Case strTeilbarcode
                            Case "01"
                                AbsendeForm.mocDatum.SetDate(Now)
                            Case "02"
                                ' DateAdd counts whole days back from the current clock time, and
                                ' SetDate takes the resulting day.
                                AbsendeForm.mocDatum.SetDate(DateAdd(DateInterval.Day, -1, Now))
                            Case "03"
                                AbsendeForm.mocDatum.SetDate(DateAdd(DateInterval.Day, -2, Now))
                            Case "04"
                                AbsendeForm.mocDatum.SetDate(DateAdd(DateInterval.Day, -3, Now))
                            Case "05"
                                AbsendeForm.mocDatum.SetDate(DateAdd(DateInterval.Day, -4, Now))
                        End Select
                        ' The text shows the start of the control's selection after any change,
                        ' formatted by the helper for the current locale.
                        strKulturname = My.Resources.TexteAllgemein.DatumName & ": " & Zusatzfunktionen.LaenderspezifischesDatum(AbsendeForm.mocDatum.SelectionRange.Start)
                        blnZeitwert = True
                    End If
                    'Material
                    If Left(strBarcode, 2) = "97" And intKeyLetztesMaterial <> Nothing Then
                        ' Reads the amount built so far for the remembered material. Each digit
                        ' scan extends this stored value rather than a local running total,
                        ' because nothing else survives between scans.
                        snglMaterialwert = AbsendeForm.DatenauswahlMaterial.Amount(intKeyLetztesMaterial)
                        ' A stored value that already has decimals, such as 2.5 with one place,
                        ' switches on decimal mode even if the flag was cleared. New digits then
                        ' land after the existing ones instead of multiplying the whole value.
                        intVerarbeitungAnzahlNachKomma = Zusatzfunktionen.AnzahlStellenNachKomma(snglMaterialwert)
                        If intVerarbeitungAnzahlNachKomma > 0 Then
                            blnLetztesMaterialNachKommaStelle = True
                        End If
                        ' The last four digits act like keys. 0000 to 0009 are digits, 0010
                        ' switches to decimal mode, 0011 to 0014 multiply by ten, and 0100 resets.
                        ' Any other suffix leaves the value unchanged, but it is still written
                        ' back below.
                        Select Case Right(strBarcode, 4)
                            Case "0000"
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    ' In whole-number mode a zero shifts the value one place to
                                    ' the left: 12 becomes 120.
                                    snglMaterialwert = snglMaterialwert * 10 + 0
                                Else 'verarbeitung Nachkommastellen
                                    ' After the decimal point a zero cannot change the value yet,
                                    ' so it is only counted and takes effect with the next
                                    ' non-zero digit.
                                    intAnzahlNachKommaNullStellen = intAnzahlNachKommaNullStellen + 1
                                End If

                            Case "0001"
                                ' Right(strBarcode, 4) parsed as an integer gives the digit
                                ' itself; for example "0001" gives 1.
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    ' Whole-number entry appends the digit: 12 followed by 0004
                                    ' would give 124 in the matching case.
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    ' The digit's position after the point is the existing decimal
                                    ' places plus the pending zeros plus one. Example: 12.5 has
                                    ' one place and no pending zeros, so digit 1 adds 1 × 10^-2,
                                    ' giving 12.51.
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    ' This digit uses up the pending zeros. Without the reset,
                                    ' they would be counted again and push the next digit too far
                                    ' to the right.
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            ' Suffixes 0002 to 0009 repeat the 0001 handling, each with its own
                            ' digit. Any change to the digit rules has to be made in every one of
                            ' these cases so that the digits behave alike.
                            Case "0002"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0003"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0004"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0005"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0006"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0007"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0008"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0009"
                                intVerarbeitungTeileinheit = Zusatzfunktionen.CInt2(Right(strBarcode, 4))
                                If blnLetztesMaterialNachKommaStelle = False Then 'verarbeitung Vorkommastellen
                                    snglMaterialwert = snglMaterialwert * 10 + intVerarbeitungTeileinheit
                                Else 'verarbeitung Nachkommastellen
                                    intVerarbeitungAnzahlNachKomma = intVerarbeitungAnzahlNachKomma + intAnzahlNachKommaNullStellen
                                    snglMaterialwert = snglMaterialwert + intVerarbeitungTeileinheit * 10 ^ (-(intVerarbeitungAnzahlNachKomma + 1))
                                    intAnzahlNachKommaNullStellen = 0
                                End If
                            Case "0010"
                                ' Only switches to decimal mode; the value stays the same. Since a
                                ' whole number has no decimals yet, the next digit goes to the
                                ' first place: 12, then 0010, then 0005 gives 12.5.
                                blnLetztesMaterialNachKommaStelle = True
                            Case "0011"
                                ' Suffixes 0011 to 0014 each multiply the value by ten. They do
                                ' this regardless of decimal mode and leave the pending-zero count
                                ' untouched.
                                snglMaterialwert = snglMaterialwert * 10
                            Case "0012"
                                snglMaterialwert = snglMaterialwert * 10
                            Case "0013"
                                snglMaterialwert = snglMaterialwert * 10
                            Case "0014"
                                snglMaterialwert = snglMaterialwert * 10
                            Case "0100"
                                ' Clears the amount and both parts of the decimal state, so entry
                                ' starts again from zero for the same remembered material.
                                snglMaterialwert = 0
                                blnLetztesMaterialNachKommaStelle = False
                                intAnzahlNachKommaNullStellen = 0
                        End Select
                        ' Hands the recomputed value back under the remembered key. The next digit
                        ' scan reads it again through Amount, so this call is what carries the
                        ' amount from one scan to the next.
                        AbsendeForm.DatenauswahlMaterial.AddAmount(intKeyLetztesMaterial, snglMaterialwert)

                        ' The panel shows the special function's own name from the matched row,
                        ' not the resulting amount, which appears in the refreshed summary
                        ' instead.
                        strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")
                        AbsendeForm.ZeigeEingegebeneDaten()
                        ' Set after the digit work, so a 97 scan never reaches the command block.
                        ' A 97 scan without a remembered material skips the branch above and does
                        ' reach it.
                        blnZeitwert = True
                    End If
                    If blnZeitwert = False Then 'Wenn kein Zeitwert oder Datum eingelesen wurde bestimmte Sonderfunktionen einlesen
                        ' Commands are chosen by the last five digits alone, once the full barcode
                        ' has been found in the table. A found barcode whose suffix matches no
                        ' case leaves the text empty, and the panel then shows a blank line.
                        Select Case Right(strBarcode, 5)
                            Case "10001"
                                ' Save and reset are left to the form. The panel then shows the
                                ' caption of the form's matching button.
                                AbsendeForm.EingabenSpeichern()
                                strKulturname = AbsendeForm.cmdSpeichern.Text
                            Case "10002"
                                AbsendeForm.EingabenZuruecksetzen()
                                strKulturname = AbsendeForm.cmdLoeschen.Text
                            ' Codes 10003 to 10007 each empty one selection list (personnel,
                            ' cultures, sites, activities, material) and refresh the summary.
                            ' Clearing material does not reset intKeyLetztesMaterial.
                            Case "10003"
                                AbsendeForm.DatenauswahlPersonal.Clear()
                                AbsendeForm.ZeigeEingegebeneDaten()
                                strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")

                            Case "10004"
                                AbsendeForm.DatenauswahlKulturen.Clear()
                                AbsendeForm.ZeigeEingegebeneDaten()
                                strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")
                            Case "10005"
                                AbsendeForm.DatenauswahlStandorte.Clear()
                                AbsendeForm.ZeigeEingegebeneDaten()
                                strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")
                            Case "10006"
                                AbsendeForm.DatenauswahlTaetigkeiten.Clear()
                                AbsendeForm.ZeigeEingegebeneDaten()
                                strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")
                            Case "10007"
                                AbsendeForm.DatenauswahlMaterial.Clear()
                                AbsendeForm.ZeigeEingegebeneDaten()
                                strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")
                            Case "10008"
                                ' Runs only when strLetzteEingabeID holds a value. When it is
                                ' empty nothing is deleted, and only the function name is shown.
                                If strLetzteEingabeID <> "" Then
                                    ' Doubling single quotes keeps the ID inside one SQL string
                                    ' literal. The confirmation text is set only when SQLCommand
                                    ' reports True; otherwise the summary label keeps its previous
                                    ' text.
                                    If DB_Connection.SQLCommand("Delete from taetigkeiten Where EingabeID Like '" & strLetzteEingabeID.Replace("'", "''") & "'") = True Then
                                        AbsendeForm.lblAnzeigeEingaben.Text = My.Resources.TexteAllgemein.BarcodeLetzteEingabeGeloescht
                                    End If
                                End If
                                strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, 0, "Sonderfunktion")

                            ' Codes 40001 to 40005 return at once, leaving the last-scan panel and
                            ' its timer as they were.
                            Case "40001"
                                Exit Sub
                            Case "40002"
                                Exit Sub
                            Case "40003"
                                Exit Sub
                            Case "40004"
                                Exit Sub
                            Case "40005"
                                Exit Sub

                        End Select
                    End If
                Else
                    ' A special-function barcode missing from the table is reported as invalid,
                    ' even if its prefix or suffix would otherwise be understood.
                    strKulturname = "Ungültiger Barcode!"
                End If
            Case Else
                ' A first digit with no branch of its own (0, 6, 7 or 8) ends up here.
                strKulturname = "Ungültiger Barcode!"
        End Select
        ' Shared exit: shows the collected text and restarts the hide timer. The Exit Sub paths
        ' above skip this block.
        AbsendeForm.panLetzterScanvorgang.Visible = True
        AbsendeForm.lblLetzterScan.Text = strKulturname
        AbsendeForm.timLetzerScanLoeschen.Enabled = False
        AbsendeForm.timLetzerScanLoeschen.Enabled = True

    End Sub


    ''' <summary>
    ''' Adds every non-group descendant of the culture group intUeberpunkt to Datenauswahl. It
    ''' visits children depth-first in name order and returns True when at least one item was added
    ''' anywhere below. Callers in this module ignore the result. The UeberID links must not form a
    ''' cycle, otherwise the recursion never ends.
    ''' </summary>
    Private Function UnterpunkteHinzufuegenKulturen(ByVal dtaTemp As DataTable, ByVal intUeberpunkt As Integer, _
                                                    ByVal Datenauswahl As BrateLor.clsDatenAuswahl) As Boolean
        'Rückgabewert: falls in Datenauswahl ein Gliedrungspunkt ohne Daten eingetragen wurde True, sonst False
        UnterpunkteHinzufuegenKulturen = False

        Dim drKulturen() As DataRow
        Dim drKulturenZeitGP() As DataRow
        Dim strSuchenKulturen As String
        Dim strSortierenKulturen As String
        Dim lngAnzahlKulturen As Integer = 0
        Dim lngAnzahlKulturenZeitGP As Integer = 0
        Dim lngLaufIndex As Long
        Dim lngAnzeigeUnterpunkte As Long
        Dim strKulturname As String
        Dim intKulturID As Integer
        Dim blnGliederungspunkt As Boolean
        Dim blnAnzeigeDaten As Boolean = True
        Dim lngUnterpunkteKulturID() As Long = Nothing
        Dim blnUnterpunkteGliederungspunkt() As Boolean = Nothing
        Dim strUnterpunkteKulturname() As String = Nothing


        ' Children are rows whose UeberID points to the parent. The row with KulturID 1000 is
        ' always left out; each sibling helper excludes ID 1000 on its own ID column in the same
        ' way.
        strSuchenKulturen = "UeberID = " & intUeberpunkt & " AND KulturID <> 1000"
        strSortierenKulturen = "Kulturname ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren

        Try
            drKulturen = dtaTemp.Select(strSuchenKulturen, strSortierenKulturen) 'alle Unterpunkte des Elternelements auflisten
        Catch ex As Exception
            ' If the filter fails, the function returns False and adds nothing.
            Exit Function
        End Try
        lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1

        If lngAnzahlKulturen > 0 Then
            For lngLaufIndex = 0 To lngAnzahlKulturen - 1
                'alle Kulturen prüfen ob sie geeignet sind
                blnAnzeigeDaten = True
                intKulturID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "KulturID"))
                blnGliederungspunkt = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "Gliederungspunkt"))
                'Nur anzuzeigende Daten anzeigen(Gliederungspunkte immer, normale Buchungsdaten nach Zeitraum)
                If Einstellungen.BeTaBenutzung = 1 Then
                    ' When BeTaBenutzung is 1, a non-group child is kept only if the table holds a
                    ' row with its KulturID whose Beginn to Ende range contains the current time
                    ' (Now, not the display date of the scan). Groups are always kept, so their
                    ' own children get checked during recursion.
                    If blnGliederungspunkt = False Then 'nur Unterpunkte bei Beturlaub berücksichtigen, die in Betrachteten zeitraum fallen
                        ' Beginn and Ende are compared with the current time formatted by the
                        ' helper and quoted as literals in the filter.
                        strSuchenKulturen = "KulturID = " & intKulturID & " AND Beginn <= '" & Zusatzfunktionen.MySQLDate(Now) & "' " & " AND Ende >= '" & Zusatzfunktionen.MySQLDate(Now) & "' "
                        Try
                            drKulturenZeitGP = dtaTemp.Select(strSuchenKulturen) 'alle Unterpunkte des Elternelements auflisten
                        Catch ex As Exception
                            ' An error here aborts the whole call during the first pass, before
                            ' anything was added, so this level returns False.
                            Exit Function
                        End Try
                        lngAnzahlKulturenZeitGP = drKulturenZeitGP.GetUpperBound(0) + 1
                        If lngAnzahlKulturenZeitGP < 1 Then
                            blnAnzeigeDaten = False
                        End If

                    End If
                End If
                If blnAnzeigeDaten = True Then
                    lngAnzeigeUnterpunkte = lngAnzeigeUnterpunkte + 1
                    ' Kept children go into three parallel arrays starting at index 1. ReDim
                    ' Preserve grows them by one for each kept child, and index 0 stays unused,
                    ' which is why the second loop runs from 1.
                    ReDim Preserve lngUnterpunkteKulturID(lngAnzeigeUnterpunkte)
                    ReDim Preserve blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte)
                    ReDim Preserve strUnterpunkteKulturname(lngAnzeigeUnterpunkte)
                    lngUnterpunkteKulturID(lngAnzeigeUnterpunkte) = Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "KulturID")
                    blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte) = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "Gliederungspunkt"))
                    strKulturname = Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "Kulturname")
                    strUnterpunkteKulturname(lngAnzeigeUnterpunkte) = strKulturname
                End If
            Next
            'alle gültigen Daten angezeigt
            For lngLaufIndex2 = 1 To lngAnzeigeUnterpunkte
                ' The second pass adds non-group children directly with amount 0 and no unit, and
                ' calls itself for groups. A True from any nested call makes this call return True
                ' as well.
                If blnUnterpunkteGliederungspunkt(lngLaufIndex2) = False Then
                    'kein Gliederungspunkt=> Daten übernehmen
                    Datenauswahl.Add(lngUnterpunkteKulturID(lngLaufIndex2), strUnterpunkteKulturname(lngLaufIndex2), 0, "")
                    UnterpunkteHinzufuegenKulturen = True
                Else

                    If UnterpunkteHinzufuegenKulturen(dtaTemp, lngUnterpunkteKulturID(lngLaufIndex2), Datenauswahl) = True Then
                        UnterpunkteHinzufuegenKulturen = True
                    End If
                End If

            Next

        End If
    End Function



    ''' <summary>
    ''' Personnel version of the culture helper. It uses the same collect-then-add passes with
    ''' recursion into groups, but there is no date check, so every child row is kept. The entry
    ''' text is the first name plus the last name.
    ''' </summary>
    Private Function UnterpunkteHinzufuegenPersonal(ByVal dtaTemp As DataTable, ByVal intUeberpunkt As Integer, ByVal Datenauswahl As BrateLor.clsDatenAuswahl) As Boolean
        'Rückgabewert: falls in Datenauswahl ein Gliedrungspunkt ohne Daten eingetragen wurde True, sonst False
        UnterpunkteHinzufuegenPersonal = False

        Dim drPersonal() As DataRow
        Dim strSuchenPersonal As String
        Dim strSortierenPersonal As String
        Dim lngAnzahlPersonal As Integer = 0
        Dim lngLaufIndex As Long
        Dim lngAnzeigeUnterpunkte As Long
        Dim strPersonalname As String
        Dim intPersonalID As Integer
        Dim blnGliederungspunkt As Boolean
        Dim blnAnzeigeDaten As Boolean = True
        Dim lngUnterpunkteID() As Long = Nothing
        Dim blnUnterpunkteGliederungspunkt() As Boolean = Nothing
        Dim strUnterpunkte() As String = Nothing

        strSuchenPersonal = "UeberID = " & intUeberpunkt & " AND PersonalID <> 1000"
        strSortierenPersonal = "Name ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren

        Try
            drPersonal = dtaTemp.Select(strSuchenPersonal, strSortierenPersonal) 'alle Unterpunkte des Elternelements auflisten
        Catch ex As Exception
            Exit Function
        End Try
        lngAnzahlPersonal = drPersonal.GetUpperBound(0) + 1

        If lngAnzahlPersonal > 0 Then
            For lngLaufIndex = 0 To lngAnzahlPersonal - 1
                'alle prüfen ob sie geeignet sind
                blnAnzeigeDaten = True
                intPersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "PersonalID"))
                blnGliederungspunkt = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Gliederungspunkt"))


                If blnAnzeigeDaten = True Then
                    lngAnzeigeUnterpunkte = lngAnzeigeUnterpunkte + 1
                    ReDim Preserve lngUnterpunkteID(lngAnzeigeUnterpunkte)
                    ReDim Preserve blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte)
                    ReDim Preserve strUnterpunkte(lngAnzeigeUnterpunkte)
                    lngUnterpunkteID(lngAnzeigeUnterpunkte) = Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "PersonalID")
                    blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte) = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Gliederungspunkt"))
                    ' Builds the text "Vorname Name", matching the text used when a person is
                    ' scanned directly.
                    strPersonalname = Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Name")
                    strUnterpunkte(lngAnzeigeUnterpunkte) = strPersonalname
                End If
            Next
            'alle gültigen Daten angezeigt
            For lngLaufIndex2 = 1 To lngAnzeigeUnterpunkte
                If blnUnterpunkteGliederungspunkt(lngLaufIndex2) = False Then
                    'kein Gliederungspunkt=> Daten übernehmen
                    Datenauswahl.Add(lngUnterpunkteID(lngLaufIndex2), strUnterpunkte(lngLaufIndex2), 0, "")
                    UnterpunkteHinzufuegenPersonal = True
                Else

                    ' Recursion passes the child's PersonalID as the next parent key, so the
                    ' nested filter finds that group's own children.
                    If UnterpunkteHinzufuegenPersonal(dtaTemp, lngUnterpunkteID(lngLaufIndex2), Datenauswahl) = True Then
                        UnterpunkteHinzufuegenPersonal = True
                    End If
                End If

            Next

        End If
    End Function


    ''' <summary>
    ''' Site version of the culture helper, including the BeTaBenutzung = 1 rule that keeps a
    ''' non-group site only if some row with its StandortID covers the current time.
    ''' </summary>
    Private Function UnterpunkteHinzufuegenStandorte(ByVal dtaTemp As DataTable, ByVal intUeberpunkt As Integer, _
                                                    ByVal Datenauswahl As BrateLor.clsDatenAuswahl) As Boolean
        'Rückgabewert: falls in Datenauswahl ein Gliedrungspunkt ohne Daten eingetragen wurde True, sonst False
        UnterpunkteHinzufuegenStandorte = False

        Dim drKulturen() As DataRow
        Dim drKulturenZeitGP() As DataRow
        Dim strSuchenKulturen As String
        Dim strSortierenKulturen As String
        Dim lngAnzahlKulturen As Integer = 0
        Dim lngAnzahlKulturenZeitGP As Integer = 0
        Dim lngLaufIndex As Long
        Dim lngAnzeigeUnterpunkte As Long
        Dim strStandortname As String
        Dim intStandortID As Integer
        Dim blnGliederungspunkt As Boolean
        Dim blnAnzeigeDaten As Boolean = True
        Dim lngUnterpunkteStandortID() As Long = Nothing
        Dim blnUnterpunkteGliederungspunkt() As Boolean = Nothing
        Dim strUnterpunkteStandortname() As String = Nothing


        strSuchenKulturen = "UeberID = " & intUeberpunkt & " AND StandortID <> 1000"
        strSortierenKulturen = "Standortname ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren

        Try
            drKulturen = dtaTemp.Select(strSuchenKulturen, strSortierenKulturen) 'alle Unterpunkte des Elternelements auflisten
        Catch ex As Exception
            Exit Function
        End Try
        lngAnzahlKulturen = drKulturen.GetUpperBound(0) + 1


        If lngAnzahlKulturen > 0 Then
            For lngLaufIndex = 0 To lngAnzahlKulturen - 1
                'alle Standorte prüfen ob sie geeignet sind
                blnAnzeigeDaten = True
                intStandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "StandortID"))
                blnGliederungspunkt = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "Gliederungspunkt"))
                'Nur anzuzeigende Daten anzeigen(Gliederungspunkte immer, normale Buchungsdaten nach Zeitraum)
                If Einstellungen.BeTaBenutzung = 1 Then
                    If blnGliederungspunkt = False Then 'nur Unterpunkte bei Beturlaub berücksichtigen, die in Betrachteten zeitraum fallen
                        ' Same time-window test as for cultures, keyed on StandortID; group sites
                        ' skip it.
                        strSuchenKulturen = "StandortID = " & intStandortID & " AND Beginn <= '" & Zusatzfunktionen.MySQLDate(Now) & "' " & " AND Ende >= '" & Zusatzfunktionen.MySQLDate(Now) & "' "
                        Try
                            drKulturenZeitGP = dtaTemp.Select(strSuchenKulturen) 'alle Unterpunkte des Elternelements auflisten
                        Catch ex As Exception
                            Exit Function
                        End Try
                        lngAnzahlKulturenZeitGP = drKulturenZeitGP.GetUpperBound(0) + 1
                        If lngAnzahlKulturenZeitGP < 1 Then
                            blnAnzeigeDaten = False
                        End If

                    End If
                End If
                If blnAnzeigeDaten = True Then
                    lngAnzeigeUnterpunkte = lngAnzeigeUnterpunkte + 1
                    ReDim Preserve lngUnterpunkteStandortID(lngAnzeigeUnterpunkte)
                    ReDim Preserve blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte)
                    ReDim Preserve strUnterpunkteStandortname(lngAnzeigeUnterpunkte)
                    lngUnterpunkteStandortID(lngAnzeigeUnterpunkte) = Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "StandortID")
                    blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte) = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "Gliederungspunkt"))
                    strStandortname = Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufIndex, "Standortname")
                    strUnterpunkteStandortname(lngAnzeigeUnterpunkte) = strStandortname
                End If
            Next
            'alle gültigen Daten angezeigt
            For lngLaufIndex2 = 1 To lngAnzeigeUnterpunkte
                If blnUnterpunkteGliederungspunkt(lngLaufIndex2) = False Then
                    'kein Gliederungspunkt=> Daten übernehmen
                    Datenauswahl.Add(lngUnterpunkteStandortID(lngLaufIndex2), strUnterpunkteStandortname(lngLaufIndex2), 0, "")
                    UnterpunkteHinzufuegenStandorte = True
                Else

                    ' Group sites recurse with their own StandortID as the parent.
                    If UnterpunkteHinzufuegenStandorte(dtaTemp, lngUnterpunkteStandortID(lngLaufIndex2), Datenauswahl) = True Then
                        UnterpunkteHinzufuegenStandorte = True
                    End If
                End If

            Next

        End If
    End Function


    ''' <summary>
    ''' Activity version of the helper. Every child is kept, StdTaetigkeitID serves both as the list
    ''' key and as the parent ID when recursing, and the Taetigkeiten column supplies the text.
    ''' </summary>
    Private Function UnterpunkteHinzufuegenTaetigkeiten(ByVal dtaTemp As DataTable, ByVal intUeberpunkt As Integer, ByVal Datenauswahl As BrateLor.clsDatenAuswahl) As Boolean
        'Rückgabewert: falls in Datenauswahl ein Gliedrungspunkt ohne Daten eingetragen wurde True, sonst False
        UnterpunkteHinzufuegenTaetigkeiten = False

        Dim drPersonal() As DataRow
        Dim strSuchenPersonal As String
        Dim strSortierenPersonal As String
        Dim lngAnzahlPersonal As Integer = 0
        Dim lngLaufIndex As Long
        Dim lngAnzeigeUnterpunkte As Long
        Dim strPersonalname As String
        Dim intPersonalID As Integer
        Dim blnGliederungspunkt As Boolean
        Dim blnAnzeigeDaten As Boolean = True
        Dim lngUnterpunkteID() As Long = Nothing
        Dim blnUnterpunkteGliederungspunkt() As Boolean = Nothing
        Dim strUnterpunkte() As String = Nothing

        ' Children of an activity group, with StdTaetigkeitID 1000 left out, sorted by activity
        ' text.
        strSuchenPersonal = "UeberID = " & intUeberpunkt & " AND StdTaetigkeitID <> 1000"
        strSortierenPersonal = "Taetigkeiten ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren

        Try
            drPersonal = dtaTemp.Select(strSuchenPersonal, strSortierenPersonal) 'alle Unterpunkte des Elternelements auflisten
        Catch ex As Exception
            Exit Function
        End Try
        lngAnzahlPersonal = drPersonal.GetUpperBound(0) + 1

        If lngAnzahlPersonal > 0 Then
            For lngLaufIndex = 0 To lngAnzahlPersonal - 1
                'alle prüfen ob sie geeignet sind
                blnAnzeigeDaten = True
                intPersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "PersonalID"))
                blnGliederungspunkt = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Gliederungspunkt"))


                If blnAnzeigeDaten = True Then
                    lngAnzeigeUnterpunkte = lngAnzeigeUnterpunkte + 1
                    ReDim Preserve lngUnterpunkteID(lngAnzeigeUnterpunkte)
                    ReDim Preserve blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte)
                    ReDim Preserve strUnterpunkte(lngAnzeigeUnterpunkte)
                    lngUnterpunkteID(lngAnzeigeUnterpunkte) = Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "StdTaetigkeitID")
                    blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte) = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Gliederungspunkt"))
                    strPersonalname = Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Taetigkeiten")
                    strUnterpunkte(lngAnzeigeUnterpunkte) = strPersonalname
                End If
            Next
            'alle gültigen Daten angezeigt
            For lngLaufIndex2 = 1 To lngAnzeigeUnterpunkte
                If blnUnterpunkteGliederungspunkt(lngLaufIndex2) = False Then
                    'kein Gliederungspunkt=> Daten übernehmen
                    Datenauswahl.Add(lngUnterpunkteID(lngLaufIndex2), strUnterpunkte(lngLaufIndex2), 0, "")
                    UnterpunkteHinzufuegenTaetigkeiten = True
                Else

                    ' Nested activity groups are expanded the same way, depth-first in text order.
                    If UnterpunkteHinzufuegenTaetigkeiten(dtaTemp, lngUnterpunkteID(lngLaufIndex2), Datenauswahl) = True Then
                        UnterpunkteHinzufuegenTaetigkeiten = True
                    End If
                End If

            Next

        End If
    End Function


    ''' <summary>
    ''' Material version of the helper. Every child is kept and added with amount 0 and an empty
    ''' unit, whereas a direct material scan passes UnitKuerzel. After this call BarcodeVerarbeitung
    ''' sets intKeyLetztesMaterial to 0, so digit scans do not fill in the amounts of these
    ''' materials.
    ''' </summary>
    Private Function UnterpunkteHinzufuegenMaterial(ByVal dtaTemp As DataTable, ByVal intUeberpunkt As Integer, ByVal Datenauswahl As BrateLor.clsDatenAuswahl) As Boolean
        'Rückgabewert: falls in Datenauswahl ein Gliedrungspunkt ohne Daten eingetragen wurde True, sonst False
        UnterpunkteHinzufuegenMaterial = False

        Dim drPersonal() As DataRow
        Dim strSuchenMaterial As String
        Dim strSortierenMaterial As String
        Dim lngAnzahlMaterial As Integer = 0
        Dim lngLaufIndex As Long
        Dim lngAnzeigeUnterpunkte As Long
        Dim strMaterialname As String
        Dim intMateralID As Integer
        Dim blnGliederungspunkt As Boolean
        Dim blnAnzeigeDaten As Boolean = True
        Dim lngUnterpunkteID() As Long = Nothing
        Dim blnUnterpunkteGliederungspunkt() As Boolean = Nothing
        Dim strUnterpunkte() As String = Nothing

        ' Children of a material group, with MaterialID 1000 left out, sorted by MaterialName.
        strSuchenMaterial = "UeberID = " & intUeberpunkt & " AND MaterialID <> 1000"
        strSortierenMaterial = "MaterialName ASC" 'hier eventuel für Anzeige des Standorts nach ASC,ID DESC sortieren

        Try
            drPersonal = dtaTemp.Select(strSuchenMaterial, strSortierenMaterial) 'alle Unterpunkte des Elternelements auflisten
        Catch ex As Exception
            Exit Function
        End Try
        lngAnzahlMaterial = drPersonal.GetUpperBound(0) + 1

        If lngAnzahlMaterial > 0 Then
            For lngLaufIndex = 0 To lngAnzahlMaterial - 1
                'alle prüfen ob sie geeignet sind
                blnAnzeigeDaten = True
                intMateralID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "MaterialID"))
                blnGliederungspunkt = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Gliederungspunkt"))


                If blnAnzeigeDaten = True Then
                    lngAnzeigeUnterpunkte = lngAnzeigeUnterpunkte + 1
                    ReDim Preserve lngUnterpunkteID(lngAnzeigeUnterpunkte)
                    ReDim Preserve blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte)
                    ReDim Preserve strUnterpunkte(lngAnzeigeUnterpunkte)
                    lngUnterpunkteID(lngAnzeigeUnterpunkte) = Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "MaterialID")
                    blnUnterpunkteGliederungspunkt(lngAnzeigeUnterpunkte) = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "Gliederungspunkt"))
                    strMaterialname = Zusatzfunktionen.AuslesenRows(drPersonal, lngLaufIndex, "MaterialName")
                    strUnterpunkte(lngAnzeigeUnterpunkte) = strMaterialname
                End If
            Next
            'alle gültigen Daten angezeigt
            For lngLaufIndex2 = 1 To lngAnzeigeUnterpunkte
                If blnUnterpunkteGliederungspunkt(lngLaufIndex2) = False Then
                    'kein Gliederungspunkt=> Daten übernehmen
                    Datenauswahl.Add(lngUnterpunkteID(lngLaufIndex2), strUnterpunkte(lngLaufIndex2), 0, "")
                    UnterpunkteHinzufuegenMaterial = True
                Else

                    ' Nested material groups are expanded the same way, depth-first in name order,
                    ' each with its own MaterialID as the parent key.
                    If UnterpunkteHinzufuegenMaterial(dtaTemp, lngUnterpunkteID(lngLaufIndex2), Datenauswahl) = True Then
                        UnterpunkteHinzufuegenMaterial = True
                    End If
                End If

            Next

        End If
    End Function


End Module
