' Filters diary entries from the database by the chosen people, crops, locations, activities,
' materials and date range, and shows them in a table whose columns, order and sorting can be
' changed. DatenAuswerten is the public entry point: it lists the current selection in the side
' list boxes, then DatenFiltern builds and runs one SQL query and copies the result into
' strDatenMatrix, then DatenAnzeigen pushes that matrix, the column headings and a summary of the
' selection into btbAnzeige. Column order and visibility come from
' Einstellungen.ReihenfolgeTagebuch, which is shared settings, while the sort ranks and directions
' are kept per form instance in two arrays. Clicks on the table's header or visibility menu change
' those settings and rerun the filter and display steps, and closing the form hands the settings
' to EinstellungenSpeichern.
Imports Tabelle.KorrekturTabelle
Imports BrateLor
Imports BrateLor.LaenderspezifischeKonstanten
Imports BeTa7_DB_Connector.DB_Connection

Public Class BeTaDatenAuswertung01a

    ' Unterprogramm zum Anzeigen von Daten in der Datenbank
    ' Dieses Unterprogramm kann sowohl in Tabellenform als auch
    ' in Matrixform die Ergebnisse darstellen

    Dim Zusatzfunktionen As New clsZusatz
    ''' <summary>
    ''' One transfer object is created with the form and reused for every export; cmdExcel_Click
    ''' overwrites its table, geometry and extra info each time.
    ''' </summary>
    Dim ExcelUebergabe As New Tabelle.clsExcelUebergabe

    ''' <summary>
    ''' Set by the caller before the close button is used; cmdSchliessen_Click closes and disposes
    ''' this form as well as itself.
    ''' </summary>
    Public frmAufrufendeForm As Form

    ''' <summary>
    ''' Row and column counts of the last query result; DatenFiltern sets them and sizes
    ''' strDatenMatrix from them.
    ''' </summary>
    Dim intAnzahlZeilen As Integer = 0
    Dim intAnzahlSpalten As Integer = 0
    ''' <summary>
    ''' Result matrix used 1-based: rows 1..intAnzahlZeilen and visible columns 1..intAnzahlSpalten,
    ''' with row 0 and column 0 left empty; (0,0) means no data, which makes DatenAnzeigen do
    ''' nothing.
    ''' </summary>
    Dim strDatenMatrix(0, 0) As String
    ''' <summary>
    ''' Database field names by display position 1..8, refreshed at the start of each DatenFiltern
    ''' run.
    ''' </summary>
    Dim strDatenfeldBezeichnung(10) As String
    ''' <summary>
    ''' Per-column sort direction and sort rank, both indexed 1..8 with index 0 unused; the ranks
    ''' form an ordering in which rank 1 is the first ORDER BY key.
    ''' </summary>
    Dim blnSortierungAufsteigend(8) As Boolean
    Dim intSortierungsReihenfolge(8) As Integer

    Dim TestForm As frmTest

    ''' <summary>
    ''' Starts every column ascending and takes the sort ranks from the stored column positions, so
    ''' the first query sorts in display order.
    ''' </summary>
    Private Sub Initialisiere()

        Dim i As Integer

        For i = 1 To 8
            blnSortierungAufsteigend(i) = True
            intSortierungsReihenfolge(i) = Einstellungen.ReihenfolgeTagebuch.Stelle(i)
        Next

    End Sub

    ''' <summary>
    ''' Runs on every close path, including cmdNeueAuswahl and cmdSchliessen, so order and
    ''' visibility changes made here are handed to EinstellungenSpeichern.
    ''' </summary>
    Private Sub BeTaDatenAuswertung01a_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        EinstellungenSpeichern()
    End Sub

    Private Sub frmBetaDatenKorrektur01a_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Sort arrays must be filled before any query; the panel layout only reads the stored
        ' positions.
        Initialisiere()
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub frmBeTaDatenAuswertung01a_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        lblUeberschrift.Width = panKopf.Width

        ' Places the table just below panAnzeigeAuswahl inside panAnzeigeDaten with a margin of
        ' intRand; for example, a panel height of 500, a selection height of 100 and intRand 5
        ' give Top 105 and Height 390.
        btbAnzeige.Top = panAnzeigeAuswahl.Height + intRand
        btbAnzeige.Left = intRand
        btbAnzeige.Width = panAnzeigeDaten.Width - 2 * intRand
        btbAnzeige.Height = panAnzeigeDaten.Height - panAnzeigeAuswahl.Height - 2 * intRand

    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click

        ' Closes and disposes the calling form first, then this one; frmAufrufendeForm must not be
        ' Nothing here.
        frmAufrufendeForm.Close()
        frmAufrufendeForm.Dispose()
        frmAufrufendeForm = Nothing

        Me.Close()

    End Sub

    ''' <summary>
    ''' AuswahlAnzeigen has to run before DatenAnzeigen, because DatenAnzeigen copies the date
    ''' labels and list box contents into the table's extra info.
    ''' </summary>
    Public Sub DatenAuswerten()

        ' Anzeigetabelle unsichtbar setzen
        btbAnzeige.Visible = False
        ' Lets the hidden table be repainted before the query blocks the UI thread.
        Application.DoEvents()

        ' Auswahl unten anzeigen
        AuswahlAnzeigen()
        Application.DoEvents()

        ' Datensätze aus der Datenbank abholen
        DatenFiltern()

        ' Daten in die Tabelle / Matrix einfügen
        DatenAnzeigen()

        ' Anzeigetabelle wieder sichtbar setzen
        btbAnzeige.Visible = True
        Application.DoEvents()

    End Sub

    Private Sub KategorienAnzeigeOrdnen()

        ' Each category panel is stacked 27 pixels per position below a 2-pixel top margin;
        ' position 3 gives Top = 2 + 2 * 27 = 56. Only positions 1 to 6 have panels here.
        panPersonal.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(1) - 1) * 27
        panKulturen.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(2) - 1) * 27
        panStandorte.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(3) - 1) * 27
        panTaetigkeiten.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(4) - 1) * 27
        panMaterial.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(5) - 1) * 27
        panDatum.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(6) - 1) * 27

    End Sub

    Private Sub AuswahlAnzeigen()

        lblDatumAnfang.Text = Zusatzfunktionen.LaenderspezifischesDatum(Eingabedaten.DatumBeginn)
        lblDatumEnde.Text = Zusatzfunktionen.LaenderspezifischesDatum(Eingabedaten.DatumEnde)

        Dim i As Integer

        ' Each list is rebuilt from Eingabedaten, whose arrays are read from index 1 to the count.
        lstPersonal.Items.Clear()
        For i = 1 To Eingabedaten.AnzahlPersonen
            lstPersonal.Items.Add(Eingabedaten.Personen(i).Text)
        Next
        ' A count of zero adds no condition in DatenFiltern, so the list shows the "all entries"
        ' text instead of staying empty.
        If Eingabedaten.AnzahlPersonen = 0 Then
            lstPersonal.Items.Add(My.Resources.TexteAllgemein.strAlleEintraege)
        End If


        lstKulturen.Items.Clear()
        For i = 1 To Eingabedaten.AnzahlKulturen
            lstKulturen.Items.Add(Eingabedaten.Kulturen(i).Text)
        Next
        If Eingabedaten.AnzahlKulturen = 0 Then
            lstKulturen.Items.Add(My.Resources.TexteAllgemein.strAlleEintraege)
        End If


        lstStandorte.Items.Clear()
        For i = 1 To Eingabedaten.AnzahlStandorte
            lstStandorte.Items.Add(Eingabedaten.Standorte(i).Text)
        Next
        If Eingabedaten.AnzahlStandorte = 0 Then
            lstStandorte.Items.Add(My.Resources.TexteAllgemein.strAlleEintraege)
        End If

        lstTaetigkeiten.Items.Clear()
        For i = 1 To Eingabedaten.AnzahlTaetigkeiten
            lstTaetigkeiten.Items.Add(Eingabedaten.Taetigkeiten(i).Text)
        Next
        If Eingabedaten.AnzahlTaetigkeiten = 0 Then
            lstTaetigkeiten.Items.Add(My.Resources.TexteAllgemein.strAlleEintraege)
        End If

        lstMaterial.Items.Clear()
        For i = 1 To Eingabedaten.AnzahlMaterialien
            lstMaterial.Items.Add(Eingabedaten.Materialien(i).Text)
        Next
        If Eingabedaten.AnzahlMaterialien = 0 Then
            lstMaterial.Items.Add(My.Resources.TexteAllgemein.strAlleEintraege)
        End If

    End Sub

    Private Sub cmdNeueAuswahl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeueAuswahl.Click

        ' Closes only this form and leaves the calling form open for a new selection.
        Me.Close()

    End Sub

    Private Sub picPersonalRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPersonalRauf.Click

        ' Moves a category one position in the shared order and re-lays the panels; the table
        ' changes only when data is next filtered, since DatenFiltern reads the order again.
        Einstellungen.ReihenfolgeTagebuch.Rauf(1)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picPersonalRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPersonalRunter.Click

        Einstellungen.ReihenfolgeTagebuch.Runter(1)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picKulturenRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKulturenRauf.Click

        Einstellungen.ReihenfolgeTagebuch.Rauf(2)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picKulturenRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKulturenRunter.Click

        Einstellungen.ReihenfolgeTagebuch.Runter(2)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picStandorteRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStandorteRauf.Click

        Einstellungen.ReihenfolgeTagebuch.Rauf(3)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picStandorteRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStandorteRunter.Click

        Einstellungen.ReihenfolgeTagebuch.Runter(3)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picTaetigkeitenRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTaetigkeitenRauf.Click

        Einstellungen.ReihenfolgeTagebuch.Rauf(4)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picTaetigkeitenRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTaetigkeitenRunter.Click

        Einstellungen.ReihenfolgeTagebuch.Runter(4)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picMaterialRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMaterialRauf.Click

        Einstellungen.ReihenfolgeTagebuch.Rauf(5)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picMaterialRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMaterialRunter.Click

        Einstellungen.ReihenfolgeTagebuch.Runter(5)
        KategorienAnzeigeOrdnen()

    End Sub

    ''' <summary>
    ''' Builds the SQL from the selection and sort state, runs it through DB_Connection.SQLSelect
    ''' and fills strDatenMatrix with the visible columns. On an empty result it shows a message and
    ''' resets the matrix to (0,0).
    ''' </summary>
    Private Sub DatenFiltern()

        Dim i As Integer
        Dim n As Integer
        Dim k As Integer

        Dim SQLAnweisung As String = ""
        Dim SQLDatum As String = ""
        Dim StrDatumBeginn As String = ""
        Dim StrDatumEnde As String = ""
        Dim SQLPersonalID As String = ""
        Dim SQLKulturenID As String = ""
        Dim SQLStandortID As String = ""
        Dim SQLTaetigkeitID As String = ""
        Dim SQLMaterialID As String = ""
        Dim SQLSortierungName As String = ""
        Dim strWert As String
        Dim sngWert As Single

        Dim ErgebnisTabelle As New DataTable

        ' Datenfelder in der DB
        strDatenfeldBezeichnung(1) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(1)
        ' Position n here is the display position, so strDatenfeldBezeichnung(n) lines up with
        ' SichtbarNachStelle(n) in the copy loop below.
        strDatenfeldBezeichnung(2) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(2)
        strDatenfeldBezeichnung(3) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(3)
        strDatenfeldBezeichnung(4) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(4)
        strDatenfeldBezeichnung(5) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(5)
        strDatenfeldBezeichnung(6) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(6)
        strDatenfeldBezeichnung(7) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(7)
        strDatenfeldBezeichnung(8) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(8)

        ' SQL-Anweisung zusammenbasteln
        SQLAnweisung = "SELECT * FROM taetigkeiten,stdtaetigkeiten,kulturen,personal,standorte,material WHERE "

        ' The comma joins combined with these equalities keep only entries that have a match in
        ' all five lookup tables.
        SQLAnweisung &= "(taetigkeiten.TaetigkeitID = stdtaetigkeiten.StdTaetigkeitID) AND "
        SQLAnweisung &= "(taetigkeiten.KulturID = kulturen.KulturID) AND "
        SQLAnweisung &= "(taetigkeiten.PersonalID = personal.PersonalID) AND "
        SQLAnweisung &= "(taetigkeiten.StandortID = standorte.StandortID) AND "
        SQLAnweisung &= "(taetigkeiten.MaterialID = material.MaterialID) "

        ' Personalsuche nach Kategorie - ODER-Verknüpfungen
        For i = 1 To Eingabedaten.AnzahlPersonen
            ' Selected keys of one category are ORed; keys 3 and 7 give "taetigkeiten.PersonalID =
            ' 3 OR taetigkeiten.PersonalID = 7 ".
            If SQLPersonalID <> "" Then
                SQLPersonalID &= "OR taetigkeiten.PersonalID = " & Eingabedaten.Personen(i).Key & " "
            Else
                SQLPersonalID = "taetigkeiten.PersonalID = " & Eingabedaten.Personen(i).Key & " "
            End If
        Next
        If SQLPersonalID <> "" Then
            ' The parentheses keep the OR group from binding against the join conditions once it
            ' is appended with AND.
            SQLPersonalID = "(" & SQLPersonalID & ") "
        End If

        ' Kulturensuche nach Kategorie - ODER-Verknüpfungen
        For i = 1 To Eingabedaten.AnzahlKulturen
            If SQLKulturenID <> "" Then
                SQLKulturenID &= "OR taetigkeiten.KulturID = " & Eingabedaten.Kulturen(i).Key & " "
            Else
                SQLKulturenID = "taetigkeiten.KulturID = " & Eingabedaten.Kulturen(i).Key & " "
            End If
        Next
        If SQLKulturenID <> "" Then
            SQLKulturenID = "(" & SQLKulturenID & ") "
        End If


        ' Standortesuche nach Kategorie - ODER-Verknüpfungen
        For i = 1 To Eingabedaten.AnzahlStandorte
            If SQLStandortID <> "" Then
                SQLStandortID &= "OR taetigkeiten.StandortID = " & Eingabedaten.Standorte(i).Key & " "
            Else
                SQLStandortID = "taetigkeiten.StandortID = " & Eingabedaten.Standorte(i).Key & " "
            End If
        Next
        If SQLStandortID <> "" Then
            SQLStandortID = "(" & SQLStandortID & ") "
        End If

        ' Tätigkeitensuche nach Kategorie - ODER-Verknüpfungen
        For i = 1 To Eingabedaten.AnzahlTaetigkeiten
            If SQLTaetigkeitID <> "" Then
                SQLTaetigkeitID &= "OR taetigkeiten.TaetigkeitID = " & Eingabedaten.Taetigkeiten(i).Key & " "
            Else
                SQLTaetigkeitID = "taetigkeiten.TaetigkeitID = " & Eingabedaten.Taetigkeiten(i).Key & " "
            End If
        Next
        If SQLTaetigkeitID <> "" Then
            SQLTaetigkeitID = "(" & SQLTaetigkeitID & ") "
        End If

        ' Materialsuche nach Kategorie - ODER-Verknüpfungen
        For i = 1 To Eingabedaten.AnzahlMaterialien
            If SQLMaterialID <> "" Then
                SQLMaterialID &= "OR taetigkeiten.MaterialID = " & Eingabedaten.Materialien(i).Key & " "
            Else
                SQLMaterialID = "taetigkeiten.MaterialID = " & Eingabedaten.Materialien(i).Key & " "
            End If
        Next
        If SQLMaterialID <> "" Then
            SQLMaterialID = "(" & SQLMaterialID & ") "
        End If


        ' Alle Einschränkungen konnjunktiv verknüpfen
        If SQLPersonalID <> "" Then
            ' Only categories with a selection add a condition, so an empty category does not
            ' restrict the result.
            SQLAnweisung &= "AND " & SQLPersonalID
        End If

        If SQLKulturenID <> "" Then
            SQLAnweisung &= "AND " & SQLKulturenID
        End If

        If SQLStandortID <> "" Then
            SQLAnweisung &= "AND " & SQLStandortID
        End If

        If SQLTaetigkeitID <> "" Then
            SQLAnweisung &= "AND " & SQLTaetigkeitID
        End If

        If SQLMaterialID <> "" Then
            SQLAnweisung &= "AND " & SQLMaterialID
        End If


        ' Datumsbereich festlegen
        StrDatumBeginn = Zusatzfunktionen.MySQLDate(Eingabedaten.DatumBeginn)
        StrDatumEnde = Zusatzfunktionen.MySQLDate(Eingabedaten.DatumEnde)

        ' Both ends are inclusive; dates are formatted by MySQLDate and compared as quoted
        ' strings.
        SQLDatum = " Datum >= '" & StrDatumBeginn & "' AND Datum <= '" & StrDatumEnde & "' "


        SQLAnweisung &= "AND " & SQLDatum


        ' SQLAnweisung abschließen

        Dim blnPers As Boolean = False
        Dim strPers As String = ""

        ' Sorteirungsaufstellung zusammenbasteln
        If blnPers = False Then
            ' For each rank k from 1 to 8, every column whose rank is k is appended, with the
            ' first one found starting the list and later ones joined by ", ". Ranks (2,1,3,...)
            ' give "field2 ASC , field1 ASC , field3 ASC ..." with each direction taken from
            ' blnSortierungAufsteigend.
            For k = 1 To 8
                If SQLSortierungName = "" Then
                    For i = 1 To 8
                        If intSortierungsReihenfolge(i) = k Then
                            ' Here the field name is looked up by column index i through
                            ' DBFeldname, not by display position.
                            SQLSortierungName = Einstellungen.ReihenfolgeTagebuch.DBFeldname(i)
                            If blnSortierungAufsteigend(i) = True Then
                                SQLSortierungName &= " ASC "
                            Else
                                SQLSortierungName &= " DESC "
                            End If
                        End If
                    Next
                Else
                    For i = 1 To 8
                        If intSortierungsReihenfolge(i) = k Then
                            SQLSortierungName &= ", " & Einstellungen.ReihenfolgeTagebuch.DBFeldname(i)
                            If blnSortierungAufsteigend(i) = True Then
                                SQLSortierungName &= " ASC "
                            Else
                                SQLSortierungName &= " DESC "
                            End If
                        End If
                    Next
                End If
            Next

            SQLAnweisung &= " ORDER BY " & SQLSortierungName
        Else
            SQLAnweisung &= " ORDER BY " & strPers
        End If


        ' Datenbank-SQL-Abfrage generieren und ausführen
        DB_Connection.SQLSelect(SQLAnweisung, ErgebnisTabelle)

        ' Tabelle in Datenmatrix umwandeln

        ' Alle Datensäze einzeln aus Datenbanktabelle auslesen
        Dim Selektion As String = ""
        Dim Reihenfolge As String = ""

        Dim Datensaetze As DataRow()

        ' An empty filter and empty sort select every row and keep the order the ORDER BY
        ' produced.
        Try
            ' Daten aus Datenbank in Matrix übertragen mit richtiger Sortierung
            Datensaetze = ErgebnisTabelle.Select(Selektion, Reihenfolge)
        Catch expection As Exception

            ' On failure the previous matrix and counts stay as they were, so DatenAnzeigen shows
            ' the earlier data again.
            Return

        End Try

        ' Anzahl der Zeilen holen

        intAnzahlZeilen = Datensaetze.GetUpperBound(0) + 1

        ' Anzahl Spalten holen

        intAnzahlSpalten = Einstellungen.ReihenfolgeTagebuch.AnzahlSichtbareSpalten

        ' An empty Select result has an upper bound of -1, which gives zero rows here.
        If intAnzahlZeilen <> 0 Then
            ' Ergebnis-Datenmatrix ist sofort in der richtigen Sortierung!
            ReDim strDatenMatrix(intAnzahlZeilen, intAnzahlSpalten)

            ' k counts only visible positions, so matrix column k holds the k-th visible field in
            ' display order, the same order DatenAnzeigen uses for headings.
            For i = 0 To intAnzahlZeilen - 1
                k = 0
                For n = 1 To 8
                    ' Position 8 is the duration column and is handled numerically below;
                    ' positions 1 to 7 are copied as text.
                    If Not n = 8 Then
                        If Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(n) Then
                            k += 1
                            ' The name field is shown as "Vorname Name" by joining both columns
                            ' with a space.
                            If Not strDatenfeldBezeichnung(n) = "Name" Then
                                strWert = Zusatzfunktionen.AuslesenRows(Datensaetze, i, strDatenfeldBezeichnung(n))
                            Else
                                strWert = Zusatzfunktionen.AuslesenRows(Datensaetze, i, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(Datensaetze, i, strDatenfeldBezeichnung(n))
                            End If
                            strDatenMatrix(i + 1, k) = strWert
                        End If
                    Else
                        ' Dauer in Stunden umrechnen auf zwei Nachkommastellen
                        If Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(n) Then
                            k += 1
                            sngWert = Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(Datensaetze, i, strDatenfeldBezeichnung(n)))
                            ' The duration is parsed with CSng2 and rounded to two decimals before
                            ' being stored as text, so 1.236 becomes 1.24.
                            strDatenMatrix(i + 1, k) = Math.Round(sngWert, 2)
                        End If
                    End If
                Next n
            Next i
        Else
            MsgBox(My.Resources.TexteAllgemein.HinweisKeineDaten, MsgBoxStyle.Information, "BeTa7")
            ' Resetting to (0,0) makes DatenAnzeigen skip every update, so the table keeps its
            ' previous contents.
            ReDim strDatenMatrix(0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Copies strDatenMatrix, headings, column formats and a selection summary into btbAnzeige; it
    ''' relies on DatenFiltern and AuswahlAnzeigen having run first.
    ''' </summary>
    Private Sub DatenAnzeigen()

        ' Eingabedatenmatrix in Tabelle darstellen

        ' Spaltenanzeige der Tagebuch-Datenbank bestimmen 
        ' diese hat 9 Spalten, wobei im Array aber nur 8 enthalten sind ...
        Dim i, n As Integer
        Dim k As Integer = 0

        ' Upper bounds above zero in both dimensions mean at least one row and one visible column.
        If strDatenMatrix.GetUpperBound(0) > 0 And strDatenMatrix.GetUpperBound(1) > 0 Then
            ' Spaltenüberschriften einfügen 
            For i = 1 To 8
                ' The visibility menu always lists all 8 positions, hidden ones included, so a
                ' hidden column can be switched back on.
                btbAnzeige.TextKontextMenueSichtbar(i) = Einstellungen.ReihenfolgeTagebuch.NameNachStelle(i)
                btbAnzeige.KontextMenueSichtbar(i) = Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(i)
            Next

            btbAnzeige.CreateKontextMenuSichtbar()

            ' Inhalte der Tabelle einfügen
            If btbAnzeige.AnzahlZeilen <> strDatenMatrix.GetUpperBound(0) Or btbAnzeige.AnzahlSpalten <> strDatenMatrix.GetUpperBound(1) Then
                ' The table is resized and rebuilt only when its dimensions change; otherwise the
                ' existing cells are overwritten below.
                btbAnzeige.AnzahlZeilen = strDatenMatrix.GetUpperBound(0)
                btbAnzeige.AnzahlSpalten = strDatenMatrix.GetUpperBound(1)
                btbAnzeige.KontextMenuesAn = True
                btbAnzeige.TabelleAnzeigen()
            End If

            ' Überschriften und Spaltenformat einfügen
            For i = 1 To 8
                ' Headings are numbered by visible position with the same k counting as
                ' DatenFiltern, so heading k matches matrix column k.
                If Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(i) Then
                    k += 1
                    btbAnzeige.UeberschriftText(k) = Einstellungen.ReihenfolgeTagebuch.NameNachStelle(i)
                    btbAnzeige.UeberschriftIndex(k) = Einstellungen.ReihenfolgeTagebuch.IndexNachStelle(i)
                    btbAnzeige.Spaltenformat(k) = Einstellungen.ReihenfolgeTagebuch.SpaltenformatNachStelle(i)
                End If
            Next

            ' Indexes start at 1 because row 0 and column 0 of the matrix are unused.
            For i = 1 To strDatenMatrix.GetUpperBound(0)
                For n = 1 To strDatenMatrix.GetUpperBound(1)
                    btbAnzeige.ZellenText(i, n) = strDatenMatrix(i, n)
                Next n
            Next i

            ' Title File neu generieren
            btbAnzeige.Zusatzinfos.Clear()
            ' These label and value pairs describe the filter and are handed on with the table
            ' when exporting.
            btbAnzeige.Zusatzinfos.Add(lblZeitraum.Text, lblDatumAnfang.Text & " - " & lblDatumEnde.Text)
            btbAnzeige.Zusatzinfos.Add(lblTitelPersonal.Text, ListBoxAuslesen(lstPersonal))
            btbAnzeige.Zusatzinfos.Add(lblTitelKulturen.Text, ListBoxAuslesen(lstKulturen))
            btbAnzeige.Zusatzinfos.Add(lblTitelStandorte.Text, ListBoxAuslesen(lstStandorte))
            btbAnzeige.Zusatzinfos.Add(lblTitelTaetigkeiten.Text, ListBoxAuslesen(lstTaetigkeiten))
            btbAnzeige.Zusatzinfos.Add(lblTitelMaterial.Text, ListBoxAuslesen(lstMaterial))

        End If

    End Sub

    Private Function ListBoxAuslesen(ByVal lstBox As ListBox) As String

        Dim strText As String = ""
        Dim i As Long

        ' After the loop i equals Items.Count, so the check below is true whenever at least one
        ' item was added.
        For i = 0 To lstBox.Items.Count - 1
            strText &= lstBox.Items(i) & ", "
        Next

        If i > 0 Then
            ' Drops the trailing ", "; the items "A" and "B" give "A, B, " and then "A, B".
            strText = strText.Substring(0, strText.Length - 2)
        End If

        Return strText

    End Function

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click

        ' The export receives the displayed table, the parent form's size and position, and the
        ' selection summary; the empty strings are passed straight to ExcelOeffnen.
        ExcelUebergabe.UebergabeTabelle = btbAnzeige
        ExcelUebergabe.SetzeHauptform(Me.ParentForm.Width, Me.ParentForm.Height, Me.ParentForm.Left, Me.ParentForm.Top)
        ExcelUebergabe.Zusatzinfos = btbAnzeige.Zusatzinfos

        ExcelUebergabe.ExcelOeffnen("", "")

    End Sub

    ''' <summary>
    ''' Reruns the query and display without AuswahlAnzeigen, so the list boxes and date labels keep
    ''' the selection shown before.
    ''' </summary>
    Private Sub cmdAktualisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAktualisieren.Click

        ' Anzeigetabelle unsichtbar setzen
        btbAnzeige.Visible = False
        Application.DoEvents()

        DatenFiltern()
        DatenAnzeigen()

        ' Anzeigetabelle wieder sichtbar setzen
        btbAnzeige.Visible = True
        Application.DoEvents()

    End Sub

    Private Sub picDatumRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDatumRauf.Click

        ' Moves the date category; position 6 is the last one that has a panel here.
        Einstellungen.ReihenfolgeTagebuch.Rauf(6)
        KategorienAnzeigeOrdnen()

    End Sub

    Private Sub picDatumRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDatumRunter.Click

        Einstellungen.ReihenfolgeTagebuch.Runter(6)
        KategorienAnzeigeOrdnen()

    End Sub

    ''' <summary>
    ''' Stores the new visibility for position intNummer and rebuilds the matrix, because the column
    ''' count and the mapping from positions to columns both change.
    ''' </summary>
    Private Sub btbAnzeige_SichtbarKlick(ByVal intNummer As Integer, ByVal blnAn As Boolean) Handles btbAnzeige.SichtbarKlick
        ' Sichtbarkeit andern
        Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(intNummer) = blnAn

        ' Datensätze aus der Datenbank abholen
        DatenFiltern()

        ' Daten in die Tabelle / Matrix einfügen
        DatenAnzeigen()
    End Sub

    Private Sub btbAnzeige_SortierungsKlick(ByVal intNummer As Integer, ByVal blnAuf As Boolean) Handles btbAnzeige.SortierungsKlick
        ' Sortierung nach Spalte bestimmen
        Dim intSortierung As Integer = 0
        Dim intNeu As Integer = 0

        ' Auf oder Absteigend?
        blnSortierungAufsteigend(intNummer) = blnAuf

        ' Sortierungsreihenfolge
        intSortierung = intSortierungsReihenfolge(intNummer)
        ' Every column ranked before the clicked one moves back by one, and columns ranked after
        ' it keep their rank, so the ranks stay a permutation. Ranks (1,2,3,4,...) with column 3
        ' clicked become (2,3,1,4,...).
        For intNeu = 1 To 8
            If intSortierungsReihenfolge(intNeu) < intSortierung Then
                intSortierungsReihenfolge(intNeu) = intSortierungsReihenfolge(intNeu) + 1
            End If
        Next
        ' The clicked column becomes the first sort key, and the query is rerun because sorting
        ' happens in SQL.
        intSortierungsReihenfolge(intNummer) = 1

        ' Datensätze aus der Datenbank abholen
        DatenFiltern()

        ' Daten in die Tabelle / Matrix einfügen
        DatenAnzeigen()
    End Sub


End Class
