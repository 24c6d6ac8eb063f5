''' <summary>
''' Prints barcode sheets from six tables loaded by DruckZuruecksetzen, one section per table from
''' PersonalBarcodes to SonderfunktionenBarcodes. NeueSeite handles one page: it draws the header
''' and footer frames and calls DruckeDokument, which replays every item from the start on each
''' page. DruckeText gives each item a number from a page-local counter. It draws only the item
''' whose number equals the shared intDruckDokumentPosition, then advances that position, so items
''' from earlier pages are skipped. DruckZuruecksetzen must run before the first page of every job.
''' </summary>
Module mdlDrucken

    ''' <summary>
    ''' Its AuslesenRows reads the named column of row i from a DataRow array; the result is
    ''' concatenated into the printed text.
    ''' </summary>
    Dim Zusatzfunktionen As New BrateLor.clsZusatz

    ' Schleifen-Steuervariablen
    Dim dblTop_Text As Double = 0
    ''' <summary>
    ''' 1-based number of the next item to draw across the whole job, with dblTop_Text above as the
    ''' current vertical offset below MarginBounds.Top. DruckeText advances it after each drawn
    ''' item, and DruckeDokument sets it to 0 after the last item, so DruckZuruecksetzen has to put
    ''' it back to 1.
    ''' </summary>
    Dim intDruckDokumentPosition As Integer = 1
    ''' <summary>
    ''' Page counter, raised by NeueSeite before the footer prints it.
    ''' </summary>
    Dim intDruckDokumentSeite As Integer = 0

    ''' <summary>
    ''' Entries 1 to 5 record that the forced page break after PersonalBarcodes, KulturenBarcodes,
    ''' StandorteBarcodes, TaetigkeitenBarcodes or MaterialBarcodes has already been taken.
    ''' </summary>
    Dim blnSeitenUmbruch(5) As Boolean

    ' Fonts und Farben
    Dim Font_Überschrift As New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold)

    Dim Font_Text As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
    ''' <summary>
    ''' The item loops wrap each value in asterisks, the start and stop character of Code 39, before
    ''' drawing it in this font.
    ''' </summary>
    Dim Font_Barcode As New System.Drawing.Font("Code*3of9", 20, System.Drawing.FontStyle.Regular)
    ''' <summary>
    ''' Texts are drawn without clipping at their layout rectangle: Mono's PostScript printing
    ''' (libgdiplus) otherwise drops every text whose rectangle is only as high as the text.
    ''' </summary>
    Dim Format_Text As New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoClip)

    ''' <summary>
    ''' Filled by DruckZuruecksetzen; if a table is Nothing, its Select throws in the section
    ''' method, the exception is caught, and that section is skipped.
    ''' </summary>
    Dim dtaPersonal As DataTable
    Dim dtaKulturen As DataTable
    Dim dtaStandorte As DataTable
    Dim dtaTaetigkeiten As DataTable
    Dim dtaMaterial As DataTable
    Dim dtaSonderfunktionen As DataTable

    ''' <summary>
    ''' Resets position, page counter and break flags, and reloads all tables; call it before
    ''' starting a print job so the replay numbering starts at item 1.
    ''' </summary>
    Sub DruckZuruecksetzen()
        Dim intCount As Integer = 0

        intDruckDokumentPosition = 1
        intDruckDokumentSeite = 0

        For intCount = 0 To blnSeitenUmbruch.GetUpperBound(0) Step 1
            blnSeitenUmbruch(intCount) = False
        Next intCount

        '*** Tabellen vollständig einlesen
        dtaPersonal = DatenSammelnPersonal()
        dtaKulturen = DatenSammelnKulturen(True)
        dtaStandorte = DatenSammelnStandorte()
        dtaTaetigkeiten = DatenSammelnTaetigkeiten()
        dtaMaterial = DatenSammelnMaterial()
        dtaSonderfunktionen = DatenSammelnSonderfunktionen()
    End Sub
    ''' <summary>
    ''' kontrolliert beim Drucken die neue Seite und gibt die Rahmen und die Füllhöhe der Seite aus
    ''' Technik der Ausgabenhöhe 
    ''' </summary><remarks></remarks>
    Sub NeueSeite(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '*** Deklarationen Druckrahmen
        'Überschriftrahmen und Font
        Dim Font_Überschriftrahmen As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
        Dim Font_Fußzeile As New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)

        ' Header frame is 30 high at the top margin; its text box is inset 4 at each side and 6
        ' from the top.
        Dim Rechteck_Überschrift00 As New Rectangle(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, 30)
        Dim Rechteck_Überschrift01 As New Rectangle(e.MarginBounds.Left + 4, e.MarginBounds.Top + 6, e.MarginBounds.Width - 8, 24)
        ' Footer frame runs from Bottom-30 to Bottom-4; the 56-unit reserve in DruckeText keeps
        ' body text above it.
        Dim Rectängle_Fußzeile00 As New Rectangle(e.MarginBounds.Left, e.MarginBounds.Bottom - 30, e.MarginBounds.Width, 26)
        Dim Rechteck_Fußzeile01 As New Rectangle(e.MarginBounds.Left + 4, e.MarginBounds.Bottom - 26 + 3, e.MarginBounds.Width - 8, 23)

        '*** Schleifenvariable berechnen
        intDruckDokumentSeite = intDruckDokumentSeite + 1

        '*** Druckhöhe für Text zuweisen
        dblTop_Text = 50

        '*** Kopfzeile drucken ***
        RahmenZeichnenRect(Rechteck_Überschrift00, e, 1)

        ' The title is drawn before the body; the body offset of 50 places the first line below
        ' this 30-high frame.
        e.Graphics.DrawString("BeTa7-Barcodes", Font_Überschriftrahmen, System.Drawing.Brushes.Black, Rechteck_Überschrift01, Format_Text)

        '*** inhaltlichen Text drucken
        Call DruckeDokument(e)

        '*** Fußzeile drucken ***
        RahmenZeichnenRect(Rectängle_Fußzeile00, e, 1)
        ' Uses the page counter after this page's increment, so the first page is numbered 1.
        e.Graphics.DrawString(My.Resources.TexteAllgemein.strDruckenSeite & " " & CStr(intDruckDokumentSeite), Font_Fußzeile, System.Drawing.Brushes.Black, Rechteck_Fußzeile01, Format_Text)

    End Sub
    ''' <summary>
    ''' drucken  des inhaltesbereiches der Seite
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DruckeDokument(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Starts at 0 on every page, so replayed items get the same numbers 1, 2, 3 … on each page
        ' and can be compared with the shared position.
        Dim intInterneDruckDokumentPosition As Integer = 0

        'drucken  der Personalbarcodes
        Call PersonalBarcodes(intInterneDruckDokumentPosition, e)
        ' Position equal to counter+1 means every item up to the end of this section has been
        ' drawn. The first time this is reached, the flag is set and the method returns, ending
        ' the page (HasMorePages is still True) so the next section starts on a fresh page. On
        ' later pages the flag is already set and printing continues. Example: 2 rows give 1
        ' header + 2×3 = 7 items, and after they are drawn the position is 8.
        If intDruckDokumentPosition = intInterneDruckDokumentPosition + 1 Then
            If blnSeitenUmbruch(1) = False Then
                blnSeitenUmbruch(1) = True
                Exit Sub
            End If
        End If
        'drucken  der Kulturbarcodes
        Call KulturenBarcodes(intInterneDruckDokumentPosition, e)
        If intDruckDokumentPosition = intInterneDruckDokumentPosition + 1 Then
            If blnSeitenUmbruch(2) = False Then
                blnSeitenUmbruch(2) = True
                Exit Sub
            End If
        End If
        'drucken  der Standortebarcodes
        Call StandorteBarcodes(intInterneDruckDokumentPosition, e)
        If intDruckDokumentPosition = intInterneDruckDokumentPosition + 1 Then
            If blnSeitenUmbruch(3) = False Then
                blnSeitenUmbruch(3) = True
                Exit Sub
            End If
        End If
        'drucken  der Tätigkeitenbarcodes
        Call TaetigkeitenBarcodes(intInterneDruckDokumentPosition, e)
        If intDruckDokumentPosition = intInterneDruckDokumentPosition + 1 Then
            If blnSeitenUmbruch(4) = False Then
                blnSeitenUmbruch(4) = True
                Exit Sub
            End If
        End If
        'drucken  der Materialbarcodes
        Call MaterialBarcodes(intInterneDruckDokumentPosition, e)
        If intDruckDokumentPosition = intInterneDruckDokumentPosition + 1 Then
            If blnSeitenUmbruch(5) = False Then
                blnSeitenUmbruch(5) = True
                Exit Sub
            End If
        End If
        'drucken  der Sonderfunktionenbarcodes
        Call SonderfunktionenBarcodes(intInterneDruckDokumentPosition, e)
        ' When everything including the last section has been drawn, HasMorePages False ends the
        ' job.
        If intDruckDokumentPosition = intInterneDruckDokumentPosition + 1 Then
            'es war die letzte Seite
            e.HasMorePages = False
            intDruckDokumentPosition = 0
        End If

    End Sub

    ''' <summary>
    ''' All six section methods follow this pattern: heading, then three items per row, each counted
    ''' and drawn through DruckeText.
    ''' </summary>
    Private Sub PersonalBarcodes(ByRef intInterneDruckDokumentPosition As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Personaldaten ausgeben
        '
        Dim drwPersonal() As DataRow

        Dim strFilter As String = ""
        Dim strSort As String = ""

        Dim intPersonalAnzahl As Integer = 0

        ' A counter already past the position means an earlier item overflowed this page; nothing
        ' more can be drawn, so the items are not even counted.
        If intInterneDruckDokumentPosition > intDruckDokumentPosition Then
            'nicht mehr drucken  (ist schon auf Folgeseite)
            Exit Sub
        Else
            'weiter incrementieren
        End If

        ' Rows with PersonalID 1000 are left out; sorting is by Name, then Vorname.
        strFilter = "PersonalID <> 1000"
        strSort = "Name ASC, Vorname ASC"

        ' A failing Select returns without counting any items of this section.
        Try
            drwPersonal = dtaPersonal.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Anzahl aller Personen
        intPersonalAnzahl = drwPersonal.GetUpperBound(0) + 1

        ' The heading counts as one item with 12 units of spacing below, and it is printed even
        ' when the table yields no rows.
        DruckeText("Barcodes: " & KategorienDaten.PersonalName, Font_Überschrift, dblTop_Text, e, intInterneDruckDokumentPosition, 12)
        If intPersonalAnzahl = 0 Then
            Exit Sub
        End If
        ' Per row: barcode glyphs and a readable copy in the right-hand columns (NeueHoehe False
        ' keeps the same top), then the name on the left, which advances the top by its height
        ' plus 17. With margin Left 100 and Width 650, the barcode box starts at 590 (width 160)
        ' and the copy box at 470 (width 280).
        For i = 0 To intPersonalAnzahl - 1 Step 1

            ' Daten auswerten
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwPersonal, i, "Barcode") & "*", Font_Barcode, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 160, False)
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwPersonal, i, "Barcode") & "*", Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 280, False)
            DruckeText(Zusatzfunktionen.AuslesenRows(drwPersonal, i, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drwPersonal, i, "Name"), Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 17)

        Next i

    End Sub

    Private Sub KulturenBarcodes(ByRef intInterneDruckDokumentPosition As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Kulturdaten ausgeben
        '
        Dim drwKulturen() As DataRow

        Dim strFilter As String = ""
        Dim strSort As String = ""

        Dim intKulturenAnzahl As Integer = 0

        If intInterneDruckDokumentPosition > intDruckDokumentPosition Then
            'nicht mehr drucken  (ist schon auf Folgeseite)
            Exit Sub
        Else
            'weiter incrementieren
        End If

        ' Excludes KulturID 1000 and sorts by Kulturname.
        strFilter = "KulturID <> 1000"
        strSort = "Kulturname ASC"

        Try
            drwKulturen = dtaKulturen.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Anzahl aller Kulturen
        intKulturenAnzahl = drwKulturen.GetUpperBound(0) + 1

        DruckeText("Barcodes: " & KategorienDaten.KulturenName, Font_Überschrift, dblTop_Text, e, intInterneDruckDokumentPosition, 12)
        If intKulturenAnzahl = 0 Then
            Exit Sub
        End If

        For i = 0 To intKulturenAnzahl - 1 Step 1

            ' Daten auswerten
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwKulturen, i, "Barcode") & "*", Font_Barcode, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 160, False)
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwKulturen, i, "Barcode") & "*", Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 280, False)
            DruckeText(Zusatzfunktionen.AuslesenRows(drwKulturen, i, "Kulturname"), Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 17)

        Next i

    End Sub

    Private Sub StandorteBarcodes(ByRef intInterneDruckDokumentPosition As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Standortdaten ausgeben
        '
        Dim drwStandort() As DataRow

        Dim strFilter As String = ""
        Dim strSort As String = ""

        Dim intStandortAnzahl As Integer = 0

        If intInterneDruckDokumentPosition > intDruckDokumentPosition Then
            'nicht mehr drucken  (ist schon auf Folgeseite)
            Exit Sub
        Else
            'weiter incrementieren
        End If

        ' Excludes StandortID 1000 and sorts by Standortname.
        strFilter = "StandortID <> 1000"
        strSort = "Standortname ASC"

        Try
            drwStandort = dtaStandorte.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Anzahl aller Standorte
        intStandortAnzahl = drwStandort.GetUpperBound(0) + 1

        DruckeText("Barcodes: " & KategorienDaten.StandorteName, Font_Überschrift, dblTop_Text, e, intInterneDruckDokumentPosition, 12)
        If intStandortAnzahl = 0 Then
            Exit Sub
        End If

        For i = 0 To intStandortAnzahl - 1 Step 1

            ' Daten auswerten
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwStandort, i, "Barcode") & "*", Font_Barcode, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 160, False)
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwStandort, i, "Barcode") & "*", Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 280, False)
            DruckeText(Zusatzfunktionen.AuslesenRows(drwStandort, i, "Standortname"), Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 17)

        Next i

    End Sub

    Private Sub TaetigkeitenBarcodes(ByRef intInterneDruckDokumentPosition As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Tätigkeitsdaten ausgeben
        Dim drwTaetigkeiten() As DataRow

        Dim strFilter As String = ""
        Dim strSort As String = ""

        Dim intTaetigkeitenAnzahl As Integer = 0

        If intInterneDruckDokumentPosition > intDruckDokumentPosition Then
            'nicht mehr drucken  (ist schon auf Folgeseite)
            Exit Sub
        Else
            'weiter incrementieren
        End If

        ' Excludes StdTaetigkeitID 1000 and sorts by the Taetigkeiten column.
        strFilter = "StdTaetigkeitID <> 1000"
        strSort = "Taetigkeiten ASC"

        Try
            drwTaetigkeiten = dtaTaetigkeiten.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Anzahl aller Tätigkeiten
        intTaetigkeitenAnzahl = drwTaetigkeiten.GetUpperBound(0) + 1

        DruckeText("Barcodes: " & KategorienDaten.TaetigkeitenName, Font_Überschrift, dblTop_Text, e, intInterneDruckDokumentPosition, 12)
        If intTaetigkeitenAnzahl = 0 Then
            Exit Sub
        End If

        For i = 0 To intTaetigkeitenAnzahl - 1 Step 1

            ' Daten auswerten
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwTaetigkeiten, i, "Barcode") & "*", Font_Barcode, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 160, False)
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwTaetigkeiten, i, "Barcode") & "*", Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 280, False)
            DruckeText(Zusatzfunktionen.AuslesenRows(drwTaetigkeiten, i, "Taetigkeiten"), Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 17)

        Next i

    End Sub
    Private Sub MaterialBarcodes(ByRef intInterneDruckDokumentPosition As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Materialdaten ausgeben
        Dim drwMaterial() As DataRow

        Dim strFilter As String = ""
        Dim strSort As String = ""

        Dim intMaterialAnzahl As Integer = 0

        If intInterneDruckDokumentPosition > intDruckDokumentPosition Then
            'nicht mehr drucken  (ist schon auf Folgeseite)
            Exit Sub
        Else
            'weiter incrementieren
        End If

        ' Excludes MaterialID 1000 and sorts by MaterialName.
        strFilter = "MaterialID <> 1000"
        strSort = "MaterialName ASC"

        Try
            drwMaterial = dtaMaterial.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Anzahl aller Materialien
        intMaterialAnzahl = drwMaterial.GetUpperBound(0) + 1

        DruckeText("Barcodes: " & KategorienDaten.MaterialName, Font_Überschrift, dblTop_Text, e, intInterneDruckDokumentPosition, 12)
        If intMaterialAnzahl = 0 Then
            Exit Sub
        End If

        For i = 0 To intMaterialAnzahl - 1 Step 1

            ' Daten auswerten
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwMaterial, i, "Barcode") & "*", Font_Barcode, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 160, False)
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwMaterial, i, "Barcode") & "*", Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 280, False)
            DruckeText(Zusatzfunktionen.AuslesenRows(drwMaterial, i, "MaterialName"), Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 17)

        Next i

    End Sub
    Private Sub SonderfunktionenBarcodes(ByRef intInterneDruckDokumentPosition As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Sonderfunktionsdaten ausgeben
        Dim drwSonderfunktionen() As DataRow

        Dim strFilter As String = ""
        Dim strSort As String = ""

        Dim intSonderfunktionenAnzahl As Integer = 0

        If intInterneDruckDokumentPosition > intDruckDokumentPosition Then
            'nicht mehr drucken  (ist schon auf Folgeseite)
            Exit Sub
        Else
            'weiter incrementieren
        End If

        ' Excludes SFID 1000 and sorts by the SFID itself rather than by a name.
        strFilter = "SFID <> 1000"
        strSort = "SFID ASC"

        Try
            drwSonderfunktionen = dtaSonderfunktionen.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Anzahl aller Sonderfunktionen
        intSonderfunktionenAnzahl = drwSonderfunktionen.GetUpperBound(0) + 1

        ' The heading text comes from the resource texts, unlike the other sections, which use
        ' KategorienDaten.
        DruckeText("Barcodes: " & My.Resources.TexteAllgemein.SonderfunktionenName, Font_Überschrift, dblTop_Text, e, intInterneDruckDokumentPosition, 12)
        If intSonderfunktionenAnzahl = 0 Then
            Exit Sub
        End If

        For i = 0 To intSonderfunktionenAnzahl - 1 Step 1

            ' Daten auswerten
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwSonderfunktionen, i, "Barcode") & "*", Font_Barcode, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 160, False)
            DruckeText("*" & Zusatzfunktionen.AuslesenRows(drwSonderfunktionen, i, "Barcode") & "*", Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 0D, 0, 280, False)
            DruckeText(Zusatzfunktionen.AuslesenRows(drwSonderfunktionen, i, "Sonderfunktion"), Font_Text, dblTop_Text, e, intInterneDruckDokumentPosition, 17)

        Next i

    End Sub

    ''' <summary>
    ''' Draws one item only when its number matches the shared position. Top_Text and the counter
    ''' are ByRef, so each call moves the caller's line offset and item count.
    ''' </summary>
    Private Sub DruckeText(ByVal strText As String,
           ByVal Font_Text As System.Drawing.Font,
           ByRef Top_Text As Double,
           ByVal e As System.Drawing.Printing.PrintPageEventArgs,
           ByRef intInterneDruckDokumentPosition As Integer,
           Optional ByVal AbstandUnten As Double = 0,
           Optional ByVal LinkerEinzug As Double = 0,
           Optional ByVal RechteSpalteAbstandRechts As Double = 0,
           Optional ByVal NeueHoehe As Boolean = True)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Standardroutine, Text ausgeben
        Dim dblLeft_Text As Double
        Dim dblWidth_Text As Double

        ' The counter is raised on every call, whether the item is drawn or not, which keeps item
        ' numbers stable from page to page.
        intInterneDruckDokumentPosition = intInterneDruckDokumentPosition + 1
        If intInterneDruckDokumentPosition = intDruckDokumentPosition Then

            '*** Rechte oder linke Spalte? Falls rechte Spalte: Abstand vom rechten Rand ist übergeben worden
            If RechteSpalteAbstandRechts = 0 Then
                'linke Spalte
                dblLeft_Text = e.MarginBounds.Left + LinkerEinzug
                ' Left column: full margin width minus the indent.
                dblWidth_Text = e.MarginBounds.Width - LinkerEinzug
            Else
                'rechte Spalte
                dblLeft_Text = e.MarginBounds.Left + e.MarginBounds.Width - RechteSpalteAbstandRechts
                ' Right column: a box of the given width ending at the right margin.
                dblWidth_Text = RechteSpalteAbstandRechts
            End If

            Dim dblTop As Double = e.MarginBounds.Top
            Dim dblHeight As Double = e.MarginBounds.Height
            ' Top_Text is relative to the top margin; it is converted to a page coordinate here.
            Dim dblTEMP_Top_Text As Double = dblTop + Top_Text
            Dim dblHeight_Text As Double
            Dim TextPen As New Pen(Color.Black, 0.2)
            Dim TextGrafik As System.Drawing.Graphics
            TextGrafik = e.Graphics
            ' Measured with the column width as the wrap limit; Ausgabenhöhe turns the measured
            ' size into the height of the box.
            Dim von = TextGrafik.MeasureString(strText, Font_Text, CInt(dblWidth_Text))
            dblHeight_Text = Ausgabenhöhe(von, dblWidth_Text)

            ' Overflow: the text must end 56 above MarginBounds.Bottom. With Bottom 1050 the limit
            ' is 994, so top 980 plus height 20 breaks the page. The position is not advanced, so
            ' the same item is drawn first on the next page.
            If (dblTEMP_Top_Text + dblHeight_Text) > e.MarginBounds.Bottom - 56 Then
                e.HasMorePages = True
                Exit Sub
            End If

            Dim TextRect = New RectangleF(dblLeft_Text, dblTEMP_Top_Text, dblWidth_Text, dblHeight_Text)

            '*** Text körperlich ausgeben
            TextGrafik.DrawString(strText, Font_Text, System.Drawing.Brushes.Black, TextRect, Format_Text)

            '*** Höhe des Seitenrestes angeben
            e.HasMorePages = True

            '*** Die Position der nächsten Zeile ermitteln
            If NeueHoehe = True Then
                ' Only calls with NeueHoehe True move the line down; the two right-column calls
                ' share the name's line.
                Top_Text = Top_Text + (dblHeight_Text + AbstandUnten)
            End If
            TextGrafik = Nothing

            ' Marks this item as done, so later pages skip it.
            intDruckDokumentPosition = intDruckDokumentPosition + 1
        End If

    End Sub
    ''' <summary>
    ''' Ermittlung der benötigen Höhe für ein breites Text-Intervall.
    ''' Siehe die Drucke Druckeausgabe!
    ''' </summary>
    ''' <param name="S">benötigtes Grafikgebiet</param>
    ''' <param name="B">Text- Breite</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Ausgabenhöhe(ByVal S As SizeF, ByVal B As Double) As Double
        ' Treats the measured width beyond B as extra wrapped lines of the measured height; e.g.
        ' width 600, B 300 and height 20 give 40. Otherwise the measured height is used unchanged.
        Dim H As Double

        If S.Width > B Then
            H = S.Width / B * S.Height
        Else
            H = S.Height
        End If
        Return H
    End Function

    ''' <summary>
    ''' Left and Top are offsets from the margin corner; Width 0 means the full margin width.
    ''' </summary>
    Private Sub RahmenZeichnen(ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal dblRandstaerke As Double = 1)
        ' ------------------------------------------------------------------------------------------------------------------
        Dim pen_Rahmen As New Pen(Color.Black, dblRandstaerke)
        Dim dblLeft As Integer = e.MarginBounds.Left
        Dim dblTop As Integer = e.MarginBounds.Top
        Dim dblWidth As Integer = e.MarginBounds.Width
        Dim dblHeight As Integer = e.MarginBounds.Height

        If Width = 0 Then Width = dblWidth

        e.Graphics.DrawRectangle(pen_Rahmen, Left + dblLeft, Top + dblTop, Width, Height)

    End Sub

    ''' <summary>
    ''' Rect is already in page coordinates (NeueSeite builds it from MarginBounds), so it is drawn
    ''' without an offset.
    ''' </summary>
    Private Sub RahmenZeichnenRect(ByVal Rect As Rectangle, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal dblRandstaerke As Double = 1)
        ' ------------------------------------------------------------------------------------------------------------------
        Dim pen_Rahmen As New Pen(Color.Black, dblRandstaerke)
        Dim dblLeft As Integer = e.MarginBounds.Left
        Dim dblTop As Integer = e.MarginBounds.Top
        Dim dblWidth As Integer = e.MarginBounds.Width
        Dim dblHeight As Integer = e.MarginBounds.Height

        e.Graphics.DrawRectangle(pen_Rahmen, Rect)

    End Sub

End Module
