' Builds a cross-table of summed Zeitdauer values from the taetigkeiten table. One category (date,
' personnel, culture, location, activity or material) forms the rows and a different one forms the
' columns. DatenAuswerten, and later the refresh button, runs DatenFiltern. That method fills the
' row and column name/ID arrays, runs one sum query per cell under the filters held in
' Eingabedaten, adds a sum row and a sum column, and compacts the result into strErgebnisMatrix.
' DatenAnzeigen then copies that matrix into the btbAnzeige grid, so DatenFiltern must always run
' first. The matrices, label arrays and abort flag are shared form fields, and progress display
' and cancellation depend on Application.DoEvents being called inside the loops.
Imports BrateLor
Imports Tabelle

''' <summary>
''' Form that shows the evaluation. It reads the chosen filters from Eingabedaten and the last
''' row/column category choice from Einstellungen, and writes that choice back when it closes.
''' </summary>
Public Class BeTaDatenAuswertung01b
    Private Zusatzfunktionen As New clsZusatz '// Objekt enthält Klassen mit Zusatzfunktionen
    ''' <summary>
    ''' A single instance is kept for the form's lifetime and handed the current grid each time
    ''' cmdExcel_Click exports it.
    ''' </summary>
    Private ExcelUebergabe As New clsExcelUebergabe()

    ''' <summary>
    ''' cmdSchliessen_Click closes and disposes this form, while cmdNeueAuswahl_Click leaves it
    ''' open.
    ''' </summary>
    Public frmAufrufendeForm As Form '// Diese Form wird vom Hauptmenü aufgerufen. 
    '                                           Nach dem Schließen des Formulars wird das aufrufende dargestellt.
    Private intAnzahlZeilen As Integer = 0 '         //Anzahl Anzeigezeilen
    ''' <summary>
    ''' Together with intAnzahlZeilen, this counts only the real category rows and columns, not the
    ''' header at index 0 or the sum at index count+1. DatenFiltern sets both, and if either is 0 it
    ''' stops with the "no data" message.
    ''' </summary>
    Private intAnzahlSpalten As Integer = 0 '         //Anzahl Anzeigespalten
    ''' <summary>
    ''' Layout after DatenFiltern: row 0 holds the column names, column 0 holds the row names, index
    ''' count+1 holds "Summe" in both directions, and cell (0,0) is left unset.
    ''' </summary>
    Private strDatenMatrix(,) As String = New String(0, 0) {}   '//Enthält die Daten, die in der Tabelle dargestellt 
    '                                       werden sollen 
    Private strErgebnisMatrix(,) As String = New String(0, 0) {}
    ''' <summary>
    ''' Numeric twin of strDatenMatrix with the same bounds. Each cell holds the summed Zeitdauer
    ''' rounded to 2 decimals, and the last row and column hold the rounded sums.
    ''' </summary>
    Private sngDatenMatrix(,) As Single = New Single(0, 0) {}
    'Summenzeilen und Spalten
    Private sngSummeZeile() As Single = New Single(0) {}
    ''' <summary>
    ''' Per-column running totals, indexed 1..intAnzahlSpalten. Like sngSummeZeile, they accumulate
    ''' the unrounded cell values and are zeroed by the ReDim in every DatenFiltern run.
    ''' </summary>
    Private sngSummeSpalte() As Single = New Single(0) {}
    'Sortierungsebtnisse (Index: Spalte)                                         
    Private blnSortierungAufsteigend(8) As Boolean
    Private intSortierungsReihenfolge(8) As Integer


    '// Kategorienamen: Namen sind von Einstellungen abhängig
    Private KategorienDaten As New clsKategorienDaten

    '// Testform: Hier werden Text für DB-Abfragen erstellt und zwischengespeichert.
    Private TestForm As frmTest

    ''' <summary>
    ''' Database column names indexed by the combo position 0..5, so a category choice maps straight
    ''' to the column used in the per-cell WHERE clause.
    ''' </summary>
    Private strDatenfeldBezeichnung(5) As String

    '//Enthält die Bezeichnungen und IDs der Zeilen/Spalten.
    Private strZeilenName() As String
    ''' <summary>
    ''' The name and ID arrays are 1-based; index 0 is never filled. They are rebuilt on every
    ''' DatenFiltern run.
    ''' </summary>
    Private strSpaltenName() As String
    ''' <summary>
    ''' IDs are kept as strings. Date IDs hold the MySQLDate text and are wrapped in quotes when the
    ''' cell query is built, while the other IDs are numbers inserted without quotes.
    ''' </summary>
    Private strZeilenID() As String
    Private strSpaltenID() As String

    ''' <summary>
    ''' Set to True only by cmdBerechnungAbbrechen_Click. The click can only run while a loop calls
    ''' Application.DoEvents, so each loop checks the flag right after that call. DatenFiltern
    ''' resets it to False at the start of every run.
    ''' </summary>
    Private blnSchleifeAbbrechen As Boolean = False '//Bei Datenberechnung kann eine Abbruchoption gewählt werden.

    '//Raumübergreifendes Array mit Faktoren für Eingrenzung, Tabellennamen, Bezeichnungen
    Private strDatenfeldEinschraenkung(4) As String
    Private strTabellenBezeichnung(4) As String
    Private strDatenSortierung(4) As String
    Private strDatenfeldUeberschrift(6) As String

    Private blnAuchNullAnzeigen As Boolean  '//Boolean, ob Kategorien ohne Daten dargestellt werden sollen


    ''' <summary>
    ''' Closes and disposes the calling form first and clears the reference, then closes this form.
    ''' FormClosing still saves the category choice on this path.
    ''' </summary>
    Private Sub cmdSchliessen_Click(sender As System.Object, e As System.EventArgs) Handles cmdSchliessen.Click
        frmAufrufendeForm.Close()
        frmAufrufendeForm.Dispose()
        frmAufrufendeForm = Nothing
        Close()
    End Sub

    ''' <summary>
    ''' The order matters: AuswahlAnzeigen fills the combos and filter labels that DatenFiltern
    ''' reads, and DatenAnzeigen needs the strErgebnisMatrix that DatenFiltern produces. The grid
    ''' stays hidden until DatenAnzeigen shows it again.
    ''' </summary>
    Public Sub DatenAuswerten() '// Aufruf von Menü

        btbAnzeige.Visible = False '// Für flüssige Darstellung
        Application.DoEvents() '// Für flüssige Darstellung
        AuswahlAnzeigen()
        Application.DoEvents() '// Für flüssige Darstellung
        DatenFiltern()
        DatenAnzeigen()
        Application.DoEvents() '// Für flüssige Darstellung
    End Sub

    ''' <summary>
    ''' Fills both category combos with the same six entries, restores the last choice from
    ''' Einstellungen, and writes each Eingabedaten filter list into its label. The same label texts
    ''' are later copied into the grid's Zusatzinfos.
    ''' </summary>
    Private Sub AuswahlAnzeigen()
        Dim i As Integer

        cboAnzeigeZeilen.Items.Clear()
        ' The item data 0..5 equals the item position. DatenFiltern switches on SelectedIndex,
        ' which uses the same numbering as strDatenfeldBezeichnung.
        cboAnzeigeZeilen.Items.Add(New MyCboItem("Datum", 0, ""))
        cboAnzeigeZeilen.Items.Add(New MyCboItem(KategorienDaten.PersonalName, 1, ""))
        cboAnzeigeZeilen.Items.Add(New MyCboItem(KategorienDaten.KulturenName, 2, ""))
        cboAnzeigeZeilen.Items.Add(New MyCboItem(KategorienDaten.StandorteName, 3, ""))
        cboAnzeigeZeilen.Items.Add(New MyCboItem(KategorienDaten.TaetigkeitenName, 4, ""))
        cboAnzeigeZeilen.Items.Add(New MyCboItem(KategorienDaten.MaterialName, 5, ""))
        ' Setting SelectedIndex raises SelectedIndexChanged. A stored value outside 0..5 makes the
        ' ComboBox throw ArgumentOutOfRangeException.
        cboAnzeigeZeilen.SelectedIndex = Einstellungen.AuswertungSTKategorieZeile

        cboAnzeigeSpalten.Items.Clear()
        cboAnzeigeSpalten.Items.Add(New MyCboItem("Datum", 0, ""))
        cboAnzeigeSpalten.Items.Add(New MyCboItem(KategorienDaten.PersonalName, 1, ""))
        cboAnzeigeSpalten.Items.Add(New MyCboItem(KategorienDaten.KulturenName, 2, ""))
        cboAnzeigeSpalten.Items.Add(New MyCboItem(KategorienDaten.StandorteName, 3, ""))
        cboAnzeigeSpalten.Items.Add(New MyCboItem(KategorienDaten.TaetigkeitenName, 4, ""))
        cboAnzeigeSpalten.Items.Add(New MyCboItem(KategorienDaten.MaterialName, 5, ""))
        ' Rows and columns are restored separately, so both can come back as the same category;
        ' DatenFiltern rejects that case.
        cboAnzeigeSpalten.SelectedIndex = Einstellungen.AuswertungSTKategorieSpalte

        '// Auswahl darstellen
        lblDatumAnfang.Text = Zusatzfunktionen.LaenderspezifischesDatum(Eingabedaten.DatumBeginn)
        lblDatumEnde.Text = Zusatzfunktionen.LaenderspezifischesDatum(Eingabedaten.DatumEnde)
        lblTitelPersonal.Text = KategorienDaten.PersonalName
        lblPersonal.Text = ""
        ' Eingabedaten lists are 1-based. The first name is assigned and later ones are appended
        ' with ", ", so persons A and B give "A, B".
        For i = 1 To Eingabedaten.AnzahlPersonen
            If lblPersonal.Text = "" Then
                lblPersonal.Text = Eingabedaten.Personen(i).Text
            Else
                lblPersonal.Text &= ", " & Eingabedaten.Personen(i).Text
            End If
        Next
        ' A count of 0 means no person was chosen. DatenFiltern then adds no person condition, so
        ' "Alle" matches what is computed.
        If Eingabedaten.AnzahlPersonen = 0 Then lblPersonal.Text = "Alle"

        lblTitelKulturen.Text = KategorienDaten.KulturenName
        lblKulturen.Text = ""
        For i = 1 To Eingabedaten.AnzahlKulturen
            If lblKulturen.Text = "" Then
                lblKulturen.Text = Eingabedaten.Kulturen(i).Text
            Else
                lblKulturen.Text &= ", " & Eingabedaten.Kulturen(i).Text
            End If
        Next
        If Eingabedaten.AnzahlKulturen = 0 Then lblKulturen.Text = "Alle"

        lblTitelStandorte.Text = KategorienDaten.StandorteName
        lblStandorte.Text = ""
        For i = 1 To Eingabedaten.AnzahlStandorte
            If lblStandorte.Text = "" Then
                lblStandorte.Text = Eingabedaten.Standorte(i).Text
            Else
                lblStandorte.Text &= ", " & Eingabedaten.Standorte(i).Text
            End If
        Next
        If Eingabedaten.AnzahlStandorte = 0 Then lblStandorte.Text = "Alle"

        lblTitelTaetigkeiten.Text = KategorienDaten.TaetigkeitenName
        lblTaetigkeiten.Text = ""
        For i = 1 To Eingabedaten.AnzahlTaetigkeiten
            If lblTaetigkeiten.Text = "" Then
                lblTaetigkeiten.Text = Eingabedaten.Taetigkeiten(i).Text
            Else
                lblTaetigkeiten.Text &= ", " & Eingabedaten.Taetigkeiten(i).Text
            End If

        Next
        If Eingabedaten.AnzahlTaetigkeiten = 0 Then lblTaetigkeiten.Text = "Alle"

        lblTitelMaterial.Text = KategorienDaten.MaterialName
        lblMaterial.Text = ""
        For i = 1 To Eingabedaten.AnzahlMaterialien
            If lblMaterial.Text = "" Then
                lblMaterial.Text = Eingabedaten.Materialien(i).Text
            Else
                lblMaterial.Text &= ", " & Eingabedaten.Materialien(i).Text
            End If
        Next
        ' Same zero-count rule as the other categories, with the text "Alles".
        If Eingabedaten.AnzahlMaterialien = 0 Then lblMaterial.Text = "Alles"

    End Sub

    ''' <summary>
    ''' Runs on every close path, including both buttons, so the last row and column choice is saved
    ''' through EinstellungenSpeichern.
    ''' </summary>
    Private Sub BeTaDatenAuswertung01b_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Einstellungen.AuswertungSTKategorieZeile = cboAnzeigeZeilen.SelectedIndex
        Einstellungen.AuswertungSTKategorieSpalte = cboAnzeigeSpalten.SelectedIndex
        EinstellungenSpeichern()
    End Sub

    ''' <summary>
    ''' The category names must be read from the database before AuswahlAnzeigen uses them as combo
    ''' and label texts.
    ''' </summary>
    Private Sub BeTaDatenAuswertung01b_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        KategorienDatenAusDBLesen(KategorienDaten)
        Initialisiere()
    End Sub
    ''' <summary>
    ''' Stretches each filter panel to the selection panel width minus its left margin on both
    ''' sides, and each value label to the rest of its panel. The grid fills the area below the
    ''' selection panel inside an intRand margin.
    ''' </summary>
    Private Sub BeTaDatenAuswertung01b_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        lblUeberschrift.Width = panKopf.Width
        panButtons.Left = panAnzeigeAuswahl.Width - panButtons.Width
        panPersonal.Width = panAnzeigeAuswahl.Width - panPersonal.Left * 2
        lblPersonal.Width = panPersonal.Width - lblPersonal.Left
        panKulturen.Width = panAnzeigeAuswahl.Width - panKulturen.Left * 2
        lblKulturen.Width = panKulturen.Width - lblKulturen.Left
        panStandorte.Width = panAnzeigeAuswahl.Width - panStandorte.Left * 2
        lblStandorte.Width = panStandorte.Width - lblStandorte.Left
        panTaetigkeiten.Width = panAnzeigeAuswahl.Width - panTaetigkeiten.Left * 2
        lblTaetigkeiten.Width = panTaetigkeiten.Width - lblTaetigkeiten.Left
        panMaterial.Width = panAnzeigeAuswahl.Width - panMaterial.Left * 2
        lblMaterial.Width = panMaterial.Width - lblMaterial.Left
        ' The grid starts one margin below the selection panel, and its height subtracts that
        ' panel plus two margins.
        btbAnzeige.Top = panAnzeigeAuswahl.Height + intRand
        btbAnzeige.Left = intRand
        btbAnzeige.Width = panAnzeigeDaten.Width - 2 * intRand
        btbAnzeige.Height = panAnzeigeDaten.Height - panAnzeigeAuswahl.Height - 2 * intRand

        ' Centers the progress panel. For example, a width of 800 and a panel width of 300 give
        ' Left = 250. Odd differences produce a half value that is rounded by the implicit
        ' conversion to Integer.
        panFortschritt.Left = (panAnzeigeDaten.Width - panFortschritt.Width) / 2
        panFortschritt.Top = (panAnzeigeDaten.Height - panFortschritt.Height) / 2

    End Sub
    ''' <summary>
    ''' Closes only this form. The calling form from frmAufrufendeForm stays open for a new
    ''' selection.
    ''' </summary>
    Private Sub cmdNeueAuswahl_Click(sender As System.Object, e As System.EventArgs) Handles cmdNeueAuswahl.Click
        Close()
    End Sub

    ''' <summary>
    ''' Only reads the selected item into locals. The choice takes effect when DatenFiltern next
    ''' reads SelectedIndex.
    ''' </summary>
    Private Sub cboAnzeigeZeilen_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAnzeigeZeilen.SelectedIndexChanged

        Dim objMyCboItem As MyCboItem = CType(cboAnzeigeZeilen.SelectedItem, MyCboItem)
        Dim strText As String = ""
        Dim intData As Integer = 0

        strText = cboAnzeigeZeilen.Text
        intData = objMyCboItem.ItemIntData

    End Sub

    ''' <summary>
    ''' Same as the row handler; the column choice is read by DatenFiltern, not here.
    ''' </summary>
    Private Sub cboAnzeigeSpalten_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAnzeigeSpalten.SelectedIndexChanged
        Dim objMyCboItem As MyCboItem = CType(cboAnzeigeSpalten.SelectedItem, MyCboItem)
        Dim strText As String = ""
        Dim intData As Integer = 0

        strText = cboAnzeigeSpalten.Text
        intData = objMyCboItem.ItemIntData
    End Sub
    ''' <summary>
    ''' Fills the index-to-column map used by the per-cell queries. Load calls it before any
    ''' evaluation.
    ''' </summary>
    Private Sub Initialisiere()
        '// Datenfelder sollen als Bezeichnung dargestellt werden
        strDatenfeldBezeichnung(0) = "Datum"
        strDatenfeldBezeichnung(1) = "PersonalID"
        strDatenfeldBezeichnung(2) = "KulturID"
        strDatenfeldBezeichnung(3) = "StandortID"
        strDatenfeldBezeichnung(4) = "TaetigkeitID"
        strDatenfeldBezeichnung(5) = "MaterialID"
    End Sub

    ''' <summary>
    ''' Runs in three phases. First it builds the row and column labels and IDs from the chosen
    ''' categories. Then it runs one Zeitdauer sum query per cell and records row, column and grand
    ''' sums. Finally it drops rows and columns whose sum is 0 into strErgebnisMatrix. Every early
    ''' exit goes through BerechnungsAnzeigeBeenden, which empties strErgebnisMatrix, so
    ''' DatenAnzeigen then shows nothing.
    ''' </summary>
    Private Sub DatenFiltern()
        '/// <Desription>
        '///         Funktion:                      
        '///                         Berechnet Daten für Auswertung
        '/// </Description>
        Dim blnSpalteMitInhalt() As Boolean = New Boolean(0) {}
        Dim blnZeileMitInhalt() As Boolean = New Boolean(0) {}
        Dim intAnzahlZeilenMitInhalt As Integer = 0
        Dim intAnzahlSpaltenMitInhalt As Integer = 0
        Dim i As Integer, j As Integer
        Dim k As Integer, l As Integer, strBedingung As String
        Dim strBezugBeginn As String = ""
        Dim strBezugEnde As String = ""
        Dim strBedingungPerson As String = ""
        Dim strBedingungStandort As String = ""
        Dim strBedingungKultur As String = ""
        Dim strBedingungMaterial As String = ""
        Dim strBedingungTaetigkeit As String = ""

        Dim datBeginn, datEnde As Date
        Dim intAnzahlLoops As Integer = 0
        Dim intZaehlerWiederholung As Integer = 0
        Dim sngZeitdauer As Single
        Dim datTag As Date
        Dim DatenTabelle As New DataTable

        ' Clears any cancel request left from an earlier run, since the row date loop exits
        ' without resetting the flag.
        blnSchleifeAbbrechen = False

        ' The selection panel is disabled so the combos cannot change while SelectedIndex is read
        ' again inside the loops. BerechnungsAnzeigeBeenden or the end of this method enables it
        ' again.
        btbAnzeige.TabelleLeeren()
        panAnzeigeAuswahl.Enabled = False
        cmdBerechnungAbbrechen.Focus()

        '// Überprüfen, dass nicht gleiche Kategorien ausgewählt werden
        If cboAnzeigeZeilen.SelectedIndex = cboAnzeigeSpalten.SelectedIndex Then
            MsgBox(My.Resources.TexteAllgemein.HinweisGleicheKategorien, MsgBoxStyle.Information, "BeTa7")
            BerechnungsAnzeigeBeenden()
            Exit Sub
        End If

        '//Wenn Datenermittlung länger aussieht: Fortschrittsanzeige
        prbFortschritt.Value = 0
        lblFortschritt.Text = My.Resources.TexteAllgemein.HinweisDatenberechnung
        panFortschritt.Visible = True
        panFortschritt.BringToFront()
        Application.DoEvents()
        cmdBerechnungAbbrechen.Focus()

        '//Zeilendaten in Variable einlesen
        Select Case cboAnzeigeZeilen.SelectedIndex
            Case 0
                lblFortschritt.Text = My.Resources.TexteAllgemein.HinweisDatenVorberechnung

                panFortschritt.Visible = True
                Application.DoEvents()
                cmdBerechnungAbbrechen.Focus()

                ' Narrows the day range only when cultures are selected; otherwise the range is
                ' exactly Eingabedaten.DatumBeginn..DatumEnde.
                DatumEinschraenken(datBeginn, datEnde)

                i = 0
                j = 0 '//Zählbarkeit
                datTag = datBeginn
                ' DateDiff counts day boundaries, and the loop runs 0..N inclusive. A range of 30
                ' days gives N = 29 and visits 30 days. A negative N, from an end before the
                ' start, runs no days and leaves 0 rows.
                intAnzahlLoops = DateDiff(DateInterval.Day, datBeginn, datEnde)

                For i = 0 To intAnzahlLoops
                    datTag = DateAdd(DateInterval.Day, i, datBeginn)

                    '//Wenn kein Eintrag für aktuellen Tag oder in Selektion nicht vorhanden
                    '//Überspringen
                    If Not TaetigkeitsEingabenAmTagVorhanden(datTag) Then GoTo STK1_KeineDaten '//Datenbank enthält keine relevanten 
                    '                                                                    Inhalte für diesen Tag -> nächsten Tag

                    j += 1
                    ' Grows both arrays by one only for days that have entries, keeping earlier
                    ' values. Day rows without data are never created, unlike category rows, which
                    ' exist even when their sum is 0.
                    ReDim Preserve strZeilenName(j)
                    ReDim Preserve strZeilenID(j)
                    ' The ID is the database date text and is quoted later in the WHERE clause;
                    ' the name is the locale's short date for display.
                    strZeilenID(j) = Zusatzfunktionen.MySQLDate(datTag)
                    strZeilenName(j) = Format(datTag, "Short Date")

' Days without data jump here, so progress and the cancel check still run for every day.
STK1_KeineDaten:

                    ' Progress is the day index over N. With N = 29 and i = 14 this gives about 48
                    ' percent.
                    prbFortschritt.Value = Zusatzfunktionen.CInt2(i / intAnzahlLoops * 100)
                    Application.DoEvents()
                    cmdBerechnungAbbrechen.Focus()

                    ' A cancel here leaves the flag set until the next run resets it at the start.
                    If blnSchleifeAbbrechen Then
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End If

                Next

                ' j counts only the days that produced a row.
                intAnzahlZeilen = j
            ' Personnel rows come from the selected persons when any are chosen. Otherwise they
            ' come from all personal rows with Gliederungspunkt 0, sorted by name.
            Case 1
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlPersonen <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlZeilen = Eingabedaten.AnzahlPersonen
                    ' ReDim without Preserve discards the previous run's labels, and index 0 stays
                    ' unused.
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)

                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Eingabedaten.Personen(i).Key
                        strZeilenName(i) = Eingabedaten.Personen(i).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT PersonalID, Name, Vorname From personal WHERE " & _
                               " Gliederungspunkt=0 " & _
                                " ORDER BY Name, Vorname"
                    ' The SQL result is loaded into DatenTabelle, which is reused for every query
                    ' in this method.
                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        ' An empty filter and sort returns all rows of the table. Any exception
                        ' aborts the whole calculation instead of continuing with partial labels.
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try

                    ' GetUpperBound of an empty array is -1, so no rows gives 0. That later
                    ' triggers the "no data" message.
                    intAnzahlZeilen = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)

                    For i = 1 To intAnzahlZeilen
                        ' The database ID is converted to Integer before being stored as text. The
                        ' display name is Name and Vorname joined by a space.
                        strZeilenID(i) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "PersonalID"))
                        strZeilenName(i) = Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "Name") & " " & Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "Vorname")
                    Next
                End If
            ' Same pattern as personnel, for cultures: selected ones first, otherwise all with
            ' Gliederungspunkt 0 ordered by name.
            Case 2
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlKulturen <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlZeilen = Eingabedaten.AnzahlKulturen
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)

                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Eingabedaten.Kulturen(i).Key
                        strZeilenName(i) = Eingabedaten.Kulturen(i).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT KulturID, Kulturname From kulturen WHERE " & _
                               " Gliederungspunkt=0 " & _
                                " ORDER BY Kulturname"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlZeilen = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)
                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "KulturID"))
                        strZeilenName(i) = Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "KulturName")
                    Next
                End If

            ' Same pattern for locations.
            Case 3
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlStandorte <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlZeilen = Eingabedaten.AnzahlStandorte
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)

                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Eingabedaten.Standorte(i).Key
                        strZeilenName(i) = Eingabedaten.Standorte(i).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT StandortID, Standortname From standorte WHERE " & _
                               " Gliederungspunkt=0 " & _
                                "ORDER BY Standortname"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlZeilen = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)
                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "StandortID"))
                        strZeilenName(i) = Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "Standortname")
                    Next
                End If

            ' Same pattern for activities, reading the ID from StdTaetigkeitID.
            Case 4
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlTaetigkeiten <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlZeilen = Eingabedaten.AnzahlTaetigkeiten
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)

                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Eingabedaten.Taetigkeiten(i).Key
                        strZeilenName(i) = Eingabedaten.Taetigkeiten(i).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT StdTaetigkeitID, Taetigkeiten From stdtaetigkeiten WHERE" & _
                                " Gliederungspunkt=0 " & _
                                "ORDER BY Taetigkeiten"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlZeilen = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)
                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "StdTaetigkeitID"))
                        strZeilenName(i) = Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "Taetigkeiten")
                    Next
                End If

            ' Same pattern for materials.
            Case 5
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlMaterialien <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlZeilen = Eingabedaten.AnzahlMaterialien
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)

                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Eingabedaten.Materialien(i).Key
                        strZeilenName(i) = Eingabedaten.Materialien(i).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT MaterialID, MaterialName From material WHERE " & _
                                " Gliederungspunkt=0 " & _
                                " ORDER BY MaterialName"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlZeilen = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strZeilenName(intAnzahlZeilen)
                    ReDim strZeilenID(intAnzahlZeilen)
                    For i = 1 To intAnzahlZeilen
                        strZeilenID(i) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "MaterialID"))
                        strZeilenName(i) = Zusatzfunktionen.AuslesenRows(drSuchdaten, i - 1, "MaterialName")
                    Next
                End If

        End Select

        '//Spaltendaten in Variable einlesen
        Select Case cboAnzeigeSpalten.SelectedIndex
            ' Column version of the day walk. Unlike the row version, it clears the cancel flag
            ' before leaving.
            Case 0
                lblFortschritt.Text = My.Resources.TexteAllgemein.HinweisDatenVorberechnung

                panFortschritt.Visible = True
                Application.DoEvents()
                cmdBerechnungAbbrechen.Focus()

                ' Called again with the same Eingabedaten, so it queries the database again to
                ' find the range for the columns.
                DatumEinschraenken(datBeginn, datEnde)

                i = 0
                j = 0 '//Zählbarkeit
                datTag = datBeginn
                intAnzahlLoops = DateDiff(DateInterval.Day, datBeginn, datEnde)

                For i = 0 To intAnzahlLoops
                    datTag = DateAdd(DateInterval.Day, i, datBeginn)

                    '//Wenn kein Eintrag für aktuellen Tag oder in Selektion nicht vorhanden
                    '//Überspringen
                    If Not TaetigkeitsEingabenAmTagVorhanden(datTag) Then GoTo STK2_KeineDaten '//Datenbank enthält keine relevanten 
                    '                                                                    Inhalte für diesen Tag -> nächsten Tag

                    j += 1
                    ' Column arrays grow only for days with entries, as in the row walk.
                    ReDim Preserve strSpaltenName(j)
                    ReDim Preserve strSpaltenID(j)
                    strSpaltenID(j) = Zusatzfunktionen.MySQLDate(datTag)
                    strSpaltenName(j) = Format(datTag, "Short Date")

STK2_KeineDaten:

                    ' Progress again restarts from 0 for the column pass.
                    prbFortschritt.Value = Zusatzfunktionen.CInt2(i / intAnzahlLoops * 100)
                    Application.DoEvents()
                    cmdBerechnungAbbrechen.Focus()

                    If blnSchleifeAbbrechen Then
                        blnSchleifeAbbrechen = False
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End If

                Next

                ' The column count is the number of days that produced a column.
                intAnzahlSpalten = j

            ' Column version of the personnel case, counting with j. The structure matches the row
            ' cases exactly.
            Case 1
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlPersonen <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlSpalten = Eingabedaten.AnzahlPersonen
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)

                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Eingabedaten.Personen(j).Key
                        strSpaltenName(j) = Eingabedaten.Personen(j).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT PersonalID, Name, Vorname From personal WHERE " & _
                                " Gliederungspunkt=0 " & _
                                " ORDER BY Name, Vorname"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlSpalten = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)
                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "PersonalID"))
                        strSpaltenName(j) = Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "Name") & " " & Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "Vorname")
                    Next
                End If

            ' Column version of the culture case.
            Case 2
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlKulturen <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlSpalten = Eingabedaten.AnzahlKulturen
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)

                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Eingabedaten.Kulturen(j).Key
                        strSpaltenName(j) = Eingabedaten.Kulturen(j).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT KulturID, Kulturname From kulturen WHERE " & _
                                "Gliederungspunkt=0 " & _
                                " ORDER BY Kulturname"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlSpalten = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)
                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "KulturID"))
                        strSpaltenName(j) = Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "KulturName")
                    Next
                End If

            ' Column version of the location case.
            Case 3
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlStandorte <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlSpalten = Eingabedaten.AnzahlStandorte
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)

                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Eingabedaten.Standorte(j).Key
                        strSpaltenName(j) = Eingabedaten.Standorte(j).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT StandortID, Standortname From standorte WHERE " & _
                                "Gliederungspunkt=0 " & _
                                "ORDER BY Standortname"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlSpalten = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)
                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "StandortID"))
                        strSpaltenName(j) = Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "Standortname")
                    Next
                End If

            ' Column version of the activity case.
            Case 4
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlTaetigkeiten <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlSpalten = Eingabedaten.AnzahlTaetigkeiten
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)

                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Eingabedaten.Taetigkeiten(j).Key
                        strSpaltenName(j) = Eingabedaten.Taetigkeiten(j).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT StdTaetigkeitID, Taetigkeiten From stdtaetigkeiten WHERE " & _
                                 " Gliederungspunkt=0 " & _
                                "ORDER BY Taetigkeiten"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)
                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlSpalten = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)
                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "StdTaetigkeitID"))
                        strSpaltenName(j) = Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "Taetigkeiten")
                    Next
                End If

            ' Column version of the material case.
            Case 5
                '//Daten aus Eingabedaten vorhanden?
                If Eingabedaten.AnzahlMaterialien <> 0 Then
                    '//Kategorien werden aus Eingabedaten eingelesen!
                    intAnzahlSpalten = Eingabedaten.AnzahlMaterialien
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)

                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Eingabedaten.Materialien(j).Key
                        strSpaltenName(j) = Eingabedaten.Materialien(j).Text
                    Next
                Else
                    '//Kategorien werden sämtlichst aus Datenbank ausgelesen.
                    strBedingung = "SELECT MaterialID, Materialname From material WHERE " & _
                                " Gliederungspunkt=0 " & _
                                " ORDER BY MaterialName"

                    DB_Connection.SQLSelect(strBedingung, DatenTabelle)

                    Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                    Try
                        drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                    Catch ex As Exception
                        BerechnungsAnzeigeBeenden()
                        Exit Sub
                    End Try
                    intAnzahlSpalten = drSuchdaten.GetUpperBound(0) + 1
                    ReDim strSpaltenName(intAnzahlSpalten)
                    ReDim strSpaltenID(intAnzahlSpalten)
                    For j = 1 To intAnzahlSpalten
                        strSpaltenID(j) = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "MaterialID"))
                        strSpaltenName(j) = Zusatzfunktionen.AuslesenRows(drSuchdaten, j - 1, "MaterialName")
                    Next
                End If


        End Select

        ' Stops before any cell query when either axis is empty, for example a date axis with no
        ' entries or an empty database result.
        If intAnzahlZeilen = 0 Or intAnzahlSpalten = 0 Then
            MsgBox(My.Resources.TexteAllgemein.HinweisKeineDaten, MsgBoxStyle.Information, "BeTa7")
            Call BerechnungsAnzeigeBeenden() '//Aufruf Prozedur
            Exit Sub
        End If

        ' Bounds include header index 0 and a sum index count+1. For 3 rows and 4 columns this
        ' gives indices 0..4 by 0..5.
        ReDim strDatenMatrix(intAnzahlZeilen + 1, intAnzahlSpalten + 1)
        ReDim sngDatenMatrix(intAnzahlZeilen + 1, intAnzahlSpalten + 1)
        For i = 1 To intAnzahlZeilen
            strDatenMatrix(i, 0) = strZeilenName(i)
        Next
        strDatenMatrix(intAnzahlZeilen + 1, 0) = "Summe"
        For j = 1 To intAnzahlSpalten
            strDatenMatrix(0, j) = strSpaltenName(j)
        Next
        strDatenMatrix(0, intAnzahlSpalten + 1) = "Summe"

        ReDim blnSpalteMitInhalt(intAnzahlSpalten + 1)
        ReDim blnZeileMitInhalt(intAnzahlZeilen + 1)
        ' ReDim zeroes the sum arrays. This is required because the cell loop only adds to them.
        ReDim sngSummeZeile(intAnzahlZeilen + 1)
        ReDim sngSummeSpalte(intAnzahlSpalten + 1)

        '//Wenn Datenermittlung länger aussieht: Fortschrittsanzeige
        prbFortschritt.Value = 0
        lblFortschritt.Text = My.Resources.TexteAllgemein.HinweisDatenberechnung
        panFortschritt.Visible = True
        panFortschritt.BringToFront()
        Application.DoEvents()
        cmdBerechnungAbbrechen.Focus()

        ' Issues one query per cell, so 20 rows by 12 columns means 240 queries. Each query sums
        ' Zeitdauer for one row ID and one column ID under all active filters.
        For i = 1 To intAnzahlZeilen '//Ab hier Datenermittlung
            blnZeileMitInhalt(i) = False

            For j = 1 To intAnzahlSpalten


                ' The flag is cleared here and set again later only from the column sum, so a
                ' column is kept when its sum is nonzero.
                blnSpalteMitInhalt(j) = False

                '// Falls je eine Kategorie Datum mit gewählt wurde dieselbe Datumskonstante für alle abfragen nehmen:
                If cboAnzeigeZeilen.SelectedIndex = 0 And cboAnzeigeSpalten.SelectedIndex = 0 Then
                    strBedingung = "SELECT Zeitdauer from taetigkeiten WHERE " & _
                                                    strDatenfeldBezeichnung(cboAnzeigeZeilen.SelectedIndex) & " = " & strZeilenID(i) & _
                                                    " AND " & strDatenfeldBezeichnung(cboAnzeigeSpalten.SelectedIndex) & " = " & strSpaltenID(j) & " "

                Else
                    ' A date row puts its ID in quotes as a date literal, while the column ID
                    ' stays unquoted.
                    If cboAnzeigeZeilen.SelectedIndex = 0 Then
                        strBedingung = "SELECT Zeitdauer from taetigkeiten WHERE " & _
                                                    strDatenfeldBezeichnung(cboAnzeigeZeilen.SelectedIndex) & " = '" & strZeilenID(i) & "'" & _
                                                    " AND " & strDatenfeldBezeichnung(cboAnzeigeSpalten.SelectedIndex) & " = " & strSpaltenID(j) & " "


                    Else
                        ' Otherwise the column ID is quoted. This covers a date column as well as
                        ' two numeric categories.
                        strBedingung = "SELECT Zeitdauer from taetigkeiten WHERE " & _
                                                    strDatenfeldBezeichnung(cboAnzeigeZeilen.SelectedIndex) & " = " & strZeilenID(i) & _
                                                    " AND " & strDatenfeldBezeichnung(cboAnzeigeSpalten.SelectedIndex) & " = '" & strSpaltenID(j) & "' "
                    End If
                End If

                '//Daten einschränken (unabhängig von Zeilen/spaltenauswahl)
                '// Bedingung für Person erstellen:
                strBedingungPerson = ""
                ' Builds an OR chain over the selected persons. Keys 7 and 9 give "(PersonalID = 7
                ' OR PersonalID = 9 ) ". The chain is rebuilt for every cell with the same result.
                For k = 1 To Eingabedaten.AnzahlPersonen
                    If strBedingungPerson <> "" Then
                        strBedingungPerson &= "OR PersonalID = " & Eingabedaten.Personen(k).Key & " "

                    Else
                        strBedingungPerson = "PersonalID = " & Eingabedaten.Personen(k).Key & " "
                    End If
                Next
                ' The parentheses keep the OR chain inside the surrounding AND conditions.
                If strBedingungPerson <> "" Then strBedingungPerson = "(" & strBedingungPerson & ") "

                '// Bedingung für Kulturen erstellen:
                strBedingungKultur = ""
                ' Same OR chain for cultures.
                For k = 1 To Eingabedaten.AnzahlKulturen
                    If strBedingungKultur <> "" Then
                        strBedingungKultur &= "OR KulturID = " & Eingabedaten.Kulturen(k).Key & " "
                    Else
                        strBedingungKultur = "KulturID = " & Eingabedaten.Kulturen(k).Key & " "
                    End If
                Next
                If strBedingungKultur <> "" Then strBedingungKultur = "(" & strBedingungKultur & ") "

                '// Bedingung für Standorte erstellen:
                strBedingungStandort = ""
                ' Same OR chain for locations.
                For k = 1 To Eingabedaten.AnzahlStandorte
                    If strBedingungStandort <> "" Then
                        strBedingungStandort &= "OR StandortID = " & Eingabedaten.Standorte(k).Key & " "
                    Else
                        strBedingungStandort = "StandortID = " & Eingabedaten.Standorte(k).Key & " "
                    End If
                Next
                If strBedingungStandort <> "" Then strBedingungStandort = "(" & strBedingungStandort & ") "

                '// Bedingung für Tätigkeiten erstellen:
                strBedingungTaetigkeit = ""
                ' Same OR chain for activities, using the TaetigkeitID column.
                For k = 1 To Eingabedaten.AnzahlTaetigkeiten
                    If strBedingungTaetigkeit <> "" Then
                        strBedingungTaetigkeit &= "OR TaetigkeitID = " & Eingabedaten.Taetigkeiten(k).Key & " "
                    Else
                        strBedingungTaetigkeit = "TaetigkeitID = " & Eingabedaten.Taetigkeiten(k).Key & " "
                    End If
                Next
                If strBedingungTaetigkeit <> "" Then strBedingungTaetigkeit = "(" & strBedingungTaetigkeit & ") "

                '// Bedingung für Material erstellen:
                strBedingungMaterial = ""
                ' Same OR chain for materials.
                For k = 1 To Eingabedaten.AnzahlMaterialien
                    If strBedingungMaterial <> "" Then
                        strBedingungMaterial &= "OR MaterialID = " & Eingabedaten.Materialien(k).Key & " "
                    Else
                        strBedingungMaterial = "MaterialID = " & Eingabedaten.Materialien(k).Key & " "
                    End If
                Next
                If strBedingungMaterial <> "" Then strBedingungMaterial = "(" & strBedingungMaterial & ") "


                '// Bedingungen berücksichtigen                 
                If strBedingungPerson <> "" Then strBedingung &= "AND " & strBedingungPerson
                ' Each nonempty chain is ANDed onto the base query. Categories with no selection
                ' add nothing, so they match all values.
                If strBedingungKultur <> "" Then strBedingung &= "AND " & strBedingungKultur
                If strBedingungStandort <> "" Then strBedingung &= "AND " & strBedingungStandort
                If strBedingungTaetigkeit <> "" Then strBedingung &= "AND " & strBedingungTaetigkeit
                If strBedingungMaterial <> "" Then strBedingung &= "AND " & strBedingungMaterial

                '// Zeitraum hinzufügen:
                strBezugBeginn = Zusatzfunktionen.MySQLDate(Eingabedaten.DatumBeginn)
                ' The period always comes from Eingabedaten, not from the range narrowed by
                ' DatumEinschraenken, so narrowing affects only which days become labels.
                strBezugEnde = Zusatzfunktionen.MySQLDate(Eingabedaten.DatumEnde)
                strBezugBeginn = " Datum >= '" & strBezugBeginn & "' AND Datum <= '" & strBezugEnde & "' "
                ' The final clause has the form "<base> AND (chains) AND Datum >= 'begin' AND
                ' Datum <= 'end'".
                strBedingung &= "AND " & strBezugBeginn

                ' The result replaces the cell query data in DatenTabelle before it is read.
                DB_Connection.SQLSelect(strBedingung, DatenTabelle)

                Dim drSuchdaten() As DataRow, strFilter As String = "", strSortierung As String = ""
                Try
                    ' A failing Select aborts the whole calculation, so no partial table is shown.
                    drSuchdaten = DatenTabelle.Select(strFilter, strSortierung)
                Catch ex As Exception
                    BerechnungsAnzeigeBeenden()
                    Exit Sub
                End Try

                '//Daten auslesen und in Matrix
                intZaehlerWiederholung = drSuchdaten.GetUpperBound(0) + 1
                ' The sum restarts for each cell. A cell with no matching rows stays 0.
                sngZeitdauer = 0
                For k = 1 To intZaehlerWiederholung
                    sngZeitdauer += Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(drSuchdaten, k - 1, "Zeitdauer"))
                Next

                ' Only the stored cell is rounded; the row and column totals add the raw value.
                ' Three cells of 0.333 show 0.33 each, but their row sum is about 1.0 and shows 1.
                sngDatenMatrix(i, j) = Math.Round(CDbl(sngZeitdauer), 2)
                sngSummeZeile(i) += sngZeitdauer
                sngSummeSpalte(j) += sngZeitdauer

                '//Fortschrittsanzeige und Abbruchoption
                prbFortschritt.Value = Zusatzfunktionen.CInt2(CDbl(((i - 1) * intAnzahlSpalten + j) / (intAnzahlZeilen * intAnzahlSpalten)) * 100)

                ' The value just set counts finished cells over all cells. With 4 rows by 5
                ' columns, cell i = 2, j = 3 gives (5 + 3) / 20, which is 40 percent.
                Application.DoEvents()
                cmdBerechnungAbbrechen.Focus()

                ' Checked after every cell, so a cancel is honored within one query.
                If blnSchleifeAbbrechen Then
                    blnSchleifeAbbrechen = False
                    BerechnungsAnzeigeBeenden()
                    Exit Sub
                End If
            Next
        Next '//Datenermittlung ENDE

        '//Anzeigen der Summen -> Nur wenn nicht alles = 0 (sonst flüssige Darstellung)
        For i = 1 To intAnzahlZeilen
            ' Row sums go into the last column. Only rows with a nonzero sum are kept in the
            ' result.
            sngDatenMatrix(i, intAnzahlSpalten + 1) = Math.Round(CDbl(sngSummeZeile(i)), 2)
            If sngSummeZeile(i) <> 0 Then
                blnZeileMitInhalt(i) = True
            End If
        Next

        ' The sum column is always kept, even if every value is 0.
        blnSpalteMitInhalt(intAnzahlSpalten + 1) = True

        Dim sngSumme As Single
        ' The grand total is built from the raw column sums and rounded only once at the end.
        For j = 1 To intAnzahlSpalten
            sngDatenMatrix(intAnzahlZeilen + 1, j) = Math.Round(CDbl(sngSummeSpalte(j)), 2)
            sngSumme += sngSummeSpalte(j)
            If sngSummeSpalte(j) <> 0 Then
                blnSpalteMitInhalt(j) = True
            End If
        Next

        ' The sum row is always kept as well.
        blnZeileMitInhalt(intAnzahlZeilen + 1) = True
        sngDatenMatrix(intAnzahlZeilen + 1, intAnzahlSpalten + 1) = Math.Round(CDbl(sngSumme), 2)

        ' The implicit Single-to-String conversion uses the current culture's decimal separator.
        For i = 1 To intAnzahlZeilen + 1
            For j = 1 To intAnzahlSpalten + 1
                strDatenMatrix(i, j) = sngDatenMatrix(i, j)
            Next
        Next

        '//Neue Ergebnismatrix jetzt bilden...
        For i = 1 To intAnzahlZeilen + 1
            ' Counts kept rows, including the sum row. At least one row and one column, the sums,
            ' always survive.
            If blnZeileMitInhalt(i) Then
                intAnzahlZeilenMitInhalt += 1
            End If
        Next

        For j = 1 To intAnzahlSpalten + 1
            If blnSpalteMitInhalt(j) Then
                intAnzahlSpaltenMitInhalt += 1
            End If
        Next

        ' For 5 rows of which 2 have a zero sum, this gives 4 result rows (3 rows plus the sum
        ' row) at indices 1..4, with row 0 for headers.
        ReDim strErgebnisMatrix(intAnzahlZeilenMitInhalt, intAnzahlSpaltenMitInhalt)
        l = 0
        ' Copies the kept column headers into row 0, renumbering them without gaps as l.
        For j = 1 To intAnzahlSpalten + 1
            If blnSpalteMitInhalt(j) Then
                l += 1
                strErgebnisMatrix(0, l) = strDatenMatrix(0, j)
            End If

        Next

        k = 0
        ' Copies the kept rows and, within each, only the kept columns, so row k and column l stay
        ' aligned with the headers.
        For i = 1 To intAnzahlZeilen + 1
            If blnZeileMitInhalt(i) Then
                k += 1
                strErgebnisMatrix(k, 0) = strDatenMatrix(i, 0)
                l = 0
                For j = 1 To intAnzahlSpalten + 1
                    If blnSpalteMitInhalt(j) Then
                        l += 1
                        strErgebnisMatrix(k, l) = strDatenMatrix(i, j)
                    End If
                Next
            End If
        Next

        '//Fortschrittsfenster verstecken und Panel einbleden
        panFortschritt.Visible = False
        ' Shown only on success. Every error path uses BerechnungsAnzeigeBeenden instead.
        panAnzeigeAuswahl.Enabled = True

    End Sub

    ''' <summary>
    ''' Shared exit for errors, cancel and the "no data" case. It restores the panels and resets
    ''' strErgebnisMatrix to (0,0), so the guard in DatenAnzeigen skips the grid and it stays
    ''' hidden.
    ''' </summary>
    Private Sub BerechnungsAnzeigeBeenden()
        panFortschritt.Visible = False
        panAnzeigeAuswahl.Enabled = True
        ReDim strErgebnisMatrix(0, 0)

    End Sub

    ''' <summary>
    ''' Transfers strErgebnisMatrix into the grid. Row 0 becomes the column headers, column 0
    ''' becomes the row headers, and the rest become cell texts. Filter labels are attached as
    ''' Zusatzinfos.
    ''' </summary>
    Private Sub DatenAnzeigen()
        Dim i As Integer, j As Integer
        Dim intZeileTabelle As Integer = 0

        ' Both upper bounds must be above 0. A matrix reset to (0,0) by BerechnungsAnzeigeBeenden
        ' leaves the grid hidden.
        If (strErgebnisMatrix.GetUpperBound(0) > 0) And (strErgebnisMatrix.GetUpperBound(1) > 0) Then

            ' Upper bounds equal the number of data rows and columns, because index 0 holds the
            ' headers.
            btbAnzeige.AnzahlZeilen = strErgebnisMatrix.GetUpperBound(0)
            btbAnzeige.AnzahlSpalten = strErgebnisMatrix.GetUpperBound(1)
            btbAnzeige.ModusFesteSpaltenBreite = True

            btbAnzeige.AnzeigenZeilenUeberschrift = True
            btbAnzeige.ZeilenUeberschriftBreite = 175
            ' Sizes the grid before any header or cell text is written, so those later writes
            ' apply to the new dimensions.
            btbAnzeige.TabelleAnzeigen()

            For i = 1 To strErgebnisMatrix.GetUpperBound(1)
                btbAnzeige.UeberschriftText(i) = strErgebnisMatrix(0, i)
                btbAnzeige.Spaltenformat(i) = 1 'Zahl mit Tausendertrennzeichen und 2 Nachkommastellen
            Next
            ' Column 0 holds the row headers, which are dates only when the row category is Datum.
            If cboAnzeigeZeilen.SelectedIndex = 0 Then btbAnzeige.Spaltenformat(0) = 2 'Als Datum formatieren, wenn Datum angezeigt wird.

            For i = 1 To strErgebnisMatrix.GetUpperBound(0)
                btbAnzeige.ZeilenUeberschriftText(i) = strErgebnisMatrix(i, 0)
            Next

            'Werte eintragen
            For i = 1 To strErgebnisMatrix.GetUpperBound(0)
                For j = 1 To strErgebnisMatrix.GetUpperBound(1)
                    btbAnzeige.ZellenText(i, j) = strErgebnisMatrix(i, j)
                Next
            Next

            ' Cleared before refilling so repeated refreshes do not add the same entries again.
            ' The Excel export reuses this collection.
            btbAnzeige.Zusatzinfos.Clear()
            btbAnzeige.Zusatzinfos.Add(lblZeitraum.Text, lblDatumAnfang.Text & " - " & lblDatumEnde.Text)
            btbAnzeige.Zusatzinfos.Add(lblTitelPersonal.Text, lblPersonal.Text)
            btbAnzeige.Zusatzinfos.Add(lblTitelKulturen.Text, lblKulturen.Text)
            btbAnzeige.Zusatzinfos.Add(lblTitelStandorte.Text, lblStandorte.Text)
            btbAnzeige.Zusatzinfos.Add(lblTitelTaetigkeiten.Text, lblTaetigkeiten.Text)
            btbAnzeige.Zusatzinfos.Add(lblTitelMaterial.Text, lblMaterial.Text)

            btbAnzeige.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' When cultures are selected, moves the two ByRef dates to the earliest and latest entry date
    ''' of those cultures within the Eingabedaten period. Otherwise it returns that period
    ''' unchanged.
    ''' </summary>
    Private Sub DatumEinschraenken(ByRef DatumAnfang As Date, ByRef DatumEnde As Date)
        '// Subroutine legt auf Basis der aktuellen Einstellungen neuen Zeitanfang und neue Endzeit fest
        '// Datum in der Datenbank muss an den Anfang "' - Hochkomma gestellt werden (Sonderzeichen)
        Dim strBedingung As String = ""
        Dim intBedingungKategorie As Integer = 0
        Dim Datenfeld As New DataTable
        Dim Suchdaten() As DataRow, strFilter As String = "", strSortierung As String = "", intAnzahlDatensaetze As Integer = 0
        Dim DatenbankInhalt As Date
        ' The working values start at the opposite ends of the period. The one named for the end
        ' is lowered to the earliest first entry, and the one named for the start is raised to the
        ' latest last entry.
        Dim datDatumEnde As Date = Eingabedaten.DatumEnde
        Dim datDatumAnfang As Date = Eingabedaten.DatumBeginn
        Dim i As Integer '// Zählvariable


        '// Startwert setzen
        DatumAnfang = Eingabedaten.DatumBeginn
        DatumEnde = Eingabedaten.DatumEnde

        '//Kulturen auf Jahr einschränken
        If Eingabedaten.AnzahlKulturen <> 0 Then
            For i = 1 To Eingabedaten.AnzahlKulturen
                intBedingungKategorie = Eingabedaten.Kulturen(i).Key

                '// Datums ermitteln
                Try
                    ' Rows are sorted by Datum ascending, so the first row holds a culture's
                    ' earliest date and the last row its latest date.
                    strBedingung = "Select * from taetigkeiten where KulturID =" & intBedingungKategorie & " And " & _
                        "Datum >= '" & Zusatzfunktionen.MySQLDate(DatumAnfang) & "' And Datum <= '" & _
                    Zusatzfunktionen.MySQLDate(DatumEnde) & "' Order by Datum ASC"


                    DB_Connection.SQLSelect(strBedingung, Datenfeld)

                    Suchdaten = Datenfeld.Select(strFilter, strSortierung)
                    intAnzahlDatensaetze = Suchdaten.GetUpperBound(0) + 1

                    If intAnzahlDatensaetze > 0 Then
                        DatenbankInhalt = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(Suchdaten, 0, "Datum"))

                        ' With days numbered 1..365, culture A having entries on days 10..170 and
                        ' culture B on days 95..273, the earliest becomes 10 and the latest
                        ' becomes 273.
                        If DatenbankInhalt < datDatumEnde Then
                            datDatumEnde = DatenbankInhalt
                        End If

                        DatenbankInhalt = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(Suchdaten, intAnzahlDatensaetze - 1, "Datum"))
                        If DatenbankInhalt > datDatumAnfang Then datDatumAnfang = DatenbankInhalt
                    End If

                Catch ex As Exception
                    ' A failing query skips only that culture, which leaves the other cultures'
                    ' dates in effect.
                    Continue For
                End Try

            Next
            ' Copies the earliest date into the start and the latest into the end. If no culture
            ' had entries, these are the original end and start, which leaves a negative day span.
            DatumAnfang = datDatumEnde
            DatumEnde = datDatumAnfang
        End If
    End Sub
    ''' <summary>
    ''' Returns True as soon as one selected culture has an entry on datTag. With no culture
    ''' selected, any entry on datTag counts.
    ''' </summary>
    Private Function TaetigkeitsEingabenAmTagVorhanden(ByVal datTag As Date) As Boolean
        '//Wenn am angegebenen Tag beider Kategorien Einträge vorhanden sind
        TaetigkeitsEingabenAmTagVorhanden = False 'Immer zuerst auf False setzen...

        ' Used by the day loops in DatenFiltern to decide whether a day becomes a row or column
        ' label.
        Dim strBedingung As String = ""
        Dim intBedingungKategorie As Integer = 0
        Dim Datenfeld As New DataTable
        Dim Suchdaten() As DataRow, strFilter As String = "", strSortierung As String = "", intAnzahlDatensaetze As Integer = 0
        Dim i As Integer '// Zählvariable

        'Kulturen ID durchgehen:
        If Eingabedaten.AnzahlKulturen <> 0 Then
            ' Runs one query per selected culture until the first one with an entry on that day.
            For i = 1 To Eingabedaten.AnzahlKulturen
                intBedingungKategorie = Eingabedaten.Kulturen(i).Key

                '// Datums ermitteln
                Try
                    strBedingung = "Select * from taetigkeiten where KulturID =" & intBedingungKategorie & " And " & _
                        "Datum = '" & Zusatzfunktionen.MySQLDate(datTag) & "' "

                    DB_Connection.SQLSelect(strBedingung, Datenfeld)

                    Suchdaten = Datenfeld.Select(strFilter, strSortierung)
                    intAnzahlDatensaetze = Suchdaten.GetUpperBound(0) + 1

                    If intAnzahlDatensaetze > 0 Then
                        ' Exit For skips the remaining cultures once a match is found.
                        TaetigkeitsEingabenAmTagVorhanden = True
                        Exit For
                    End If

                Catch ex As Exception
                    ' After an error the day counts as having data, and the loop goes on to the
                    ' next culture; the result stays True.
                    TaetigkeitsEingabenAmTagVorhanden = True '//Falls etwas schiefgegangen ist.
                    Continue For
                End Try

            Next


        Else
            ' Ohne gewählte Kultur zählt jeder Eintrag des Tages (bei einem Abfragefehler bleibt der Tag).
            strBedingung = "Select * from taetigkeiten where Datum = '" & Zusatzfunktionen.MySQLDate(datTag) & "' "
            If DB_Connection.SQLSelect(strBedingung, Datenfeld) = False OrElse Datenfeld.Rows.Count > 0 Then TaetigkeitsEingabenAmTagVorhanden = True
        End If

    End Function

    ''' <summary>
    ''' Recalculates with the current combo choices without rebuilding the combos or filter labels,
    ''' which would reset the choices from Einstellungen.
    ''' </summary>
    Private Sub cmdAktualisieren_Click(sender As System.Object, e As System.EventArgs) Handles cmdAktualisieren.Click
        btbAnzeige.Visible = False '// Für flüssige Darstellung
        Application.DoEvents() '// Für flüssige Darstellung
        DatenFiltern()
        DatenAnzeigen()
        Application.DoEvents() '// Für flüssige Darstellung

    End Sub

    ''' <summary>
    ''' Exports what the grid currently shows, including the filter Zusatzinfos set by
    ''' DatenAnzeigen. An empty or hidden grid is passed as it is.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As System.Object, e As System.EventArgs) Handles cmdExcel.Click
        '// Befehl wird aufgerufen, um Inhalt an Excel zu senden

        ExcelUebergabe.UebergabeTabelle = btbAnzeige
        ' The parent form's size and position are passed to the export helper.
        ExcelUebergabe.SetzeHauptform(Me.ParentForm.Width, Me.ParentForm.Height, Me.ParentForm.Left, Me.ParentForm.Top)

        ExcelUebergabe.Zusatzinfos = btbAnzeige.Zusatzinfos
        ExcelUebergabe.ExcelOeffnen("", "")


    End Sub

    ''' <summary>
    ''' Only sets the flag. The running loop notices it at its next DoEvents call and ends the
    ''' calculation through BerechnungsAnzeigeBeenden.
    ''' </summary>
    Private Sub cmdBerechnungAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles cmdBerechnungAbbrechen.Click
        blnSchleifeAbbrechen = True
    End Sub
End Class
