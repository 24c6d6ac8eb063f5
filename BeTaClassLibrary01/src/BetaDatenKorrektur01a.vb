''' <summary>
''' Shows the diary entries that match the user's selection (date range and the chosen Personen,
''' Kulturen, Standorte, Taetigkeiten and Materialien) in the grid btbAnzeige, and lets the user
''' delete entries or open a single cell for correction. Data flows one way. DatenFiltern builds a
''' SELECT that joins six tables, runs it and copies the visible fields into the shared
''' strDatenMatrix and strSpaltenDBDatenfeld. DatenAnzeigen then pushes that matrix into btbAnzeige,
''' so it must always run after DatenFiltern. Sort clicks, visibility clicks, deletes and the
''' refresh button all repeat that pair. The sort state in blnSortierungAufsteigend and
''' intSortierungsReihenfolge is set once by Initialisiere on Load and afterwards changed only by
''' sort clicks.
''' </summary>
Public Class BetaDatenKorrektur01a

    'Klassenvariablen Zusatzfunktionen
    Private Zusatzfunktionen As New BrateLor.clsZusatz

    ''' <summary>
    ''' Used only by cmdExcel_Click, which hands it the grid control and the parent form's geometry.
    ''' </summary>
    Private ExcelUebergabe As New Tabelle.clsExcelUebergabe

    ''' <summary>
    ''' The caller must assign this before cmdSchliessen is clicked, because that handler closes and
    ''' disposes it without checking for Nothing.
    ''' </summary>
    Public frmAufrufendeForm As Form

    'Klassenvariablen
    Private intAnzahlZeilen As Integer = 0           'Anzahl Zeilen der angezeigten Daten
    ''' <summary>
    ''' Set from the number of visible positions. The matrix has one more column than this to hold
    ''' the record ID.
    ''' </summary>
    Private intAnzahlSpalten As Integer = 0              'Anzahl Spalten der angezeigten Daten
    ''' <summary>
    ''' Indexed from 1 in both dimensions, so row 0 and column 0 stay unused. Column
    ''' intAnzahlSpalten + 1 holds the TaetigkeitenID of the row. A size of (0, 0) means no data,
    ''' and DatenAnzeigen checks for that.
    ''' </summary>
    Private strDatenMatrix(0, 0) As String     'Variable 1. Dimesion: Zeile 2. Dimension: Spalte
    ''' <summary>
    ''' Slots 1 to 8 hold the DB field name for each display position. They are refreshed at the
    ''' start of every DatenFiltern call because the order can change.
    ''' </summary>
    Private strDatenfeldBezeichnung(10) As String
    ''' <summary>
    ''' Maps a visible column number, starting at 1, to its DB field name. ZellenKlick uses it to
    ''' tell the correction form which field it is editing.
    ''' </summary>
    Private strSpaltenDBDatenfeld(0) As String
    ''' <summary>
    ''' Indexed by field number 1 to 8. True means the field sorts ASC and False means DESC in the
    ''' ORDER BY built by DatenFiltern.
    ''' </summary>
    Private blnSortierungAufsteigend(8) As Boolean
    ''' <summary>
    ''' For each field number 1 to 8, holds its sort rank, where rank 1 is the first ORDER BY key.
    ''' Index 0 is unused.
    ''' </summary>
    Private intSortierungsReihenfolge(8) As Integer

    Private TestForm As frmTest


    'Klasseninitialisierung
    Private Sub Initialisiere()
        ' Copies the configured positions into the sort ranks only here, so later Rauf/Runter
        ' clicks move the panels but do not change the sort order of the current session.
        Dim intStelle As Integer = 0

        For intStelle = 1 To 8
            blnSortierungAufsteigend(intStelle) = True      'Die Sortierung des Tagebuches wird anfangs aufsteigend angezeigt
            intSortierungsReihenfolge(intStelle) = Einstellungen.ReihenfolgeTagebuch.Stelle(intStelle)     'Die Sortierungsreihenfolge entspricht der Einstellung
        Next intStelle

    End Sub

    ''' <summary>
    ''' Routine wird aufgerufen, wenn der User das Fenster schließt (also auch beim Beenden des Programms)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BeTaDatenAuswertung01a_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Einstellungsdatei erzeugen
        EinstellungenSpeichern(True, False, False)

    End Sub


    '''<summary>
    '''Form beim Laden vorbereiten
    '''</summary>
    '''
    Private Sub frmBetaDatenKorrektur01a_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' Must run before any DatenFiltern call, because the ORDER BY is built from the ranks and
        ' directions set here.
        Initialisiere()

        btbAnzeige.KorrekturModus = True
        KategorienAnzeigeOrdnen()

    End Sub

    ''' <summary>
    '''Ordnungsmaßnahmen nach Fenstervergrößerung
    ''' </summary>
    Private Sub frmBeTaDatenAuswertung01a_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Lays out the data panel from the bottom up. The delete button sits one margin above the
        ' bottom edge, the hint label is right-aligned on the same row, and the grid fills the
        ' space between panAnzeigeAuswahl and the button. Example with intRand 10, panel height
        ' 600, button height 30 and selection panel height 100: the button top is 560, the grid
        ' top is 110 and the grid height is 560 - 110 - 10 = 440.
        lblUeberschrift.Width = panKopf.Width                                                                    'Breite der Kopfzeile anpassen (Überschrift)

        cmdLoeschen.Top = panAnzeigeDaten.Height - cmdLoeschen.Height - intRand
        lblHinweis.Top = cmdLoeschen.Top + 4
        lblHinweis.Left = panAnzeigeDaten.Width - lblHinweis.Width - intRand

        btbAnzeige.Top = panAnzeigeAuswahl.Height + intRand
        btbAnzeige.Left = intRand
        btbAnzeige.Width = panAnzeigeDaten.Width - 2 * intRand
        btbAnzeige.Height = cmdLoeschen.Top - btbAnzeige.Top - intRand

    End Sub

    ''' <summary>
    ''' Beenden der Anwendung
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click

        ' Closes and disposes the calling form first and clears the reference, then closes this
        ' form, which raises FormClosing and saves the settings.
        frmAufrufendeForm.Close()
        frmAufrufendeForm.Dispose()
        frmAufrufendeForm = Nothing
        Close()

    End Sub


    '''<summary>
    ''' Vorbereitungen und Aufruf der Datenfilterung
    ''' </summary>
    '''
    Public Sub DatenAuswerten()

        ' Hides the grid while it is rebuilt. DoEvents lets the hide and the updated selection
        ' lists paint before the database query blocks the UI thread.
        btbAnzeige.Visible = False
        Application.DoEvents()

        AuswahlAnzeigen()                                           'Anzeige der vom Benutzer ausgewählten Werte

        Application.DoEvents()

        ' DatenFiltern must come before DatenAnzeigen because the display reads only the
        ' strDatenMatrix filled here.
        DatenFiltern()                                              'Daten filtern nach Userkriterien

        DatenAnzeigen()                                             'Gefilterte Daten in Tabelle anzeigen

        btbAnzeige.Visible = True
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Ordnet die Positionierung der Auswahlfelder entsprechend der Einstellungen
    ''' </summary>
    ''' 
    Private Sub KategorienAnzeigeOrdnen()

        ' Each panel's Top comes from its configured position n as 2 + (n - 1) * 27, so the panels
        ' stack 27 pixels apart. For example, position 3 gives a Top of 56. Category numbers 1 to
        ' 6 here match the numbers passed to Rauf and Runter.
        panPersonal.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(1) - 1) * 27      'Obere Ecke des Panels positionieren
        panKulturen.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(2) - 1) * 27
        panStandorte.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(3) - 1) * 27
        panTaetigkeiten.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(4) - 1) * 27
        panMaterial.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(5) - 1) * 27
        panDatum.Top = 2 + (Einstellungen.ReihenfolgeTagebuch.Stelle(6) - 1) * 27


    End Sub

    '''<summary>
    '''Anzeige der vom Benutzer ausgewählten Einschränkungen
    ''' </summary>
    '''
    Private Sub AuswahlAnzeigen()

        ' Rebuilds each list from the 1-based Eingabedaten arrays. An empty selection is shown as
        ' "Alle" (or "Alles" for materials), which matches DatenFiltern adding no condition for an
        ' empty category.
        Dim intAnzahl As Integer
        Dim intLaufindex As Integer

        'Datum
        lblDatumAnfang.Text = Zusatzfunktionen.LaenderspezifischesDatum(Eingabedaten.DatumBeginn)
        lblDatumEnde.Text = Zusatzfunktionen.LaenderspezifischesDatum(Eingabedaten.DatumEnde)

        'Personal
        lstPersonal.Items.Clear()
        intAnzahl = Eingabedaten.AnzahlPersonen
        ' With a count of 0 the loop body never runs, and the check below adds the "Alle" entry
        ' instead.
        For intLaufindex = 1 To intAnzahl Step 1
            lstPersonal.Items.Add(Eingabedaten.Personen(intLaufindex).Text)
        Next intLaufindex

        If Eingabedaten.AnzahlPersonen = 0 Then
            lstPersonal.Items.Add("Alle")
        End If

        'Kulturen
        lstKulturen.Items.Clear()
        intAnzahl = Eingabedaten.AnzahlKulturen
        For intLaufindex = 1 To intAnzahl Step 1
            lstKulturen.Items.Add((Eingabedaten.Kulturen(intLaufindex).Text))
        Next intLaufindex

        If Eingabedaten.AnzahlKulturen = 0 Then
            lstKulturen.Items.Add("Alle")
        End If

        'Standorte
        lstStandorte.Items.Clear()
        intAnzahl = Eingabedaten.AnzahlStandorte
        For intLaufindex = 1 To intAnzahl Step 1
            lstStandorte.Items.Add((Eingabedaten.Standorte(intLaufindex).Text))
        Next intLaufindex

        If Eingabedaten.AnzahlStandorte = 0 Then
            lstStandorte.Items.Add("Alle")
        End If

        'Tätigkeiten
        lstTaetigkeiten.Items.Clear()
        intAnzahl = Eingabedaten.AnzahlTaetigkeiten
        For intLaufindex = 1 To intAnzahl Step 1
            lstTaetigkeiten.Items.Add((Eingabedaten.Taetigkeiten(intLaufindex).Text))
        Next intLaufindex

        If Eingabedaten.AnzahlTaetigkeiten = 0 Then
            lstTaetigkeiten.Items.Add("Alle")
        End If

        'Materialien
        lstMaterial.Items.Clear()
        intAnzahl = Eingabedaten.AnzahlMaterialien
        For intLaufindex = 1 To intAnzahl Step 1
            lstMaterial.Items.Add((Eingabedaten.Materialien(intLaufindex).Text))
        Next intLaufindex

        If Eingabedaten.AnzahlMaterialien = 0 Then
            ' This list uses "Alles" instead of "Alle".
            lstMaterial.Items.Add("Alles")
        End If

    End Sub

    ''' <summary>
    ''' Only closes this form. The FormClosing handler still saves the settings, and the calling
    ''' form stays open.
    ''' </summary>
    Private Sub cmdNeueAuswahl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeueAuswahl.Click

        Close()                                             'Formular beenden

    End Sub

    '''<summary>
    '''Reihenfolge der Kategorien in der Datenauswahl verändert sich (nach Klick auf Positionierungspfeil)
    ''' </summary>
    '''
    Private Sub picPersonalRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPersonalRauf.Click
        Einstellungen.ReihenfolgeTagebuch.Rauf(1)                      'Position des "Personal"-Felds in der Reihenfolge der Datenauswahl verändern
        KategorienAnzeigeOrdnen()                   'Sichtbare Übereinanderanordnung der Panels verändern
    End Sub

    ''' <summary>
    ''' Each Runter handler mirrors the matching Rauf handler with the same category number and then
    ''' re-stacks the panels. None of these handlers touches the grid's sort ranks.
    ''' </summary>
    Private Sub picPersonalRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPersonalRunter.Click
        Einstellungen.ReihenfolgeTagebuch.Runter(1)
        KategorienAnzeigeOrdnen()
    End Sub

    Private Sub picKulturenRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKulturenRauf.Click
        Einstellungen.ReihenfolgeTagebuch.Rauf(2)       'Position des "Kulturen"-Felds in der Reihenfolge der Datenauswahl verändern
        KategorienAnzeigeOrdnen()                   'Sichtbare Übereinanderanordnung der Panels verändern
    End Sub

    Private Sub picKulturenRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKulturenRunter.Click
        Einstellungen.ReihenfolgeTagebuch.Runter(2)
        KategorienAnzeigeOrdnen()
    End Sub

    Private Sub picStandorteRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStandorteRauf.Click
        Einstellungen.ReihenfolgeTagebuch.Rauf(3)       'Position des "Standorte"-Felds in der Reihenfolge der Datenauswahl verändern
        KategorienAnzeigeOrdnen()                   'Sichtbare Übereinanderanordnung der Panels verändern
    End Sub

    Private Sub picStandorteRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStandorteRunter.Click
        Einstellungen.ReihenfolgeTagebuch.Runter(3)
        KategorienAnzeigeOrdnen()
    End Sub

    Private Sub picTaetigkeitenRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTaetigkeitenRauf.Click
        Einstellungen.ReihenfolgeTagebuch.Rauf(4)       'Position des "Tätigkeiten"-Felds in der Reihenfolge der Datenauswahl verändern
        KategorienAnzeigeOrdnen()                   'Sichtbare Übereinanderanordnung der Panels verändern
    End Sub

    Private Sub picTaetigkeitenRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTaetigkeitenRunter.Click
        Einstellungen.ReihenfolgeTagebuch.Runter(4)
        KategorienAnzeigeOrdnen()
    End Sub


    Private Sub picMaterialRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMaterialRauf.Click
        Einstellungen.ReihenfolgeTagebuch.Rauf(5)       'Position des "Material"-Felds in der Reihenfolge der Datenauswahl verändern
        KategorienAnzeigeOrdnen()                   'Sichtbare Übereinanderanordnung der Panels verändern
    End Sub

    Private Sub picMaterialRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMaterialRunter.Click
        Einstellungen.ReihenfolgeTagebuch.Runter(5)
        KategorienAnzeigeOrdnen()
    End Sub

    ''' <summary>
    ''' Builds one SQL statement from a fixed six-table join, one OR-group per restricted category
    ''' joined with AND, an inclusive date range and an ORDER BY from the sort ranks. It runs the
    ''' statement and copies the visible fields of every row into strDatenMatrix, with the record ID
    ''' in the last column.
    ''' </summary>
    Private Sub DatenFiltern()

        Dim intLaufindex1 As Integer                        'Laufindex (Dimension 1 Array)
        Dim intLaufindex2 As Integer                        'Laufindex (nachrangig)
        Dim intStelle As Integer
        Dim strWhereBereich As String = ""                  'Anfang der WHERE-Anweisung (Datum)
        Dim strDatum1 As String = ""                        'Anfangsdatum MySQL-Format
        Dim strDatum2 As String = ""                        'Enddatum MySQL-Format
        Dim strPersonal As String = ""                      'String mit allen markierten Namen
        Dim strKulturen As String = ""                      'String mit allen markierten Kulturen
        Dim strStandorte As String = ""                     'String mit allen markierten Standorten
        Dim strTaetigkeiten As String = ""                  'String mit allen markierten Tätigkeiten
        Dim strMaterialien As String = ""                   'String mit allen Materialien
        Dim strOrderBy1 As String = ""                      'Reihenfolgewirkung je nach Einstellung
        Dim strAuswahlDatenfeld As String = ""
        ' This local string holds a single cell value and shadows the field of the same name,
        ' which is why the matrix is always written through Me.strDatenMatrix.
        Dim strDatenMatrix As String = ""
        Dim tableAnzeige As New DataTable
        Dim DataRows() As DataRow
        Dim strFilter As String                             'Select-Filter
        Dim strSortierung As String                         'Sortierungsstring
        Dim blnSortOrderVorgabeAktiv As Boolean = False
        Dim strSortOrderDetail As String = ""


        ' Slot n receives the field name of display position n, so the matrix columns follow the
        ' configured left-to-right order.
        strDatenfeldBezeichnung(1) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(1)
        strDatenfeldBezeichnung(2) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(2)
        strDatenfeldBezeichnung(3) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(3)
        strDatenfeldBezeichnung(4) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(4)
        strDatenfeldBezeichnung(5) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(5)
        strDatenfeldBezeichnung(6) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(6)
        strDatenfeldBezeichnung(7) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(7)
        strDatenfeldBezeichnung(8) = Einstellungen.ReihenfolgeTagebuch.DBFeldnameNachStelle(8)

        ' Grundabfrage: Verknüpfung aller Tabellen über die IDs, danach Filter und Sortierung
        strAuswahlDatenfeld = "SELECT * FROM taetigkeiten,stdtaetigkeiten,kulturen,personal,standorte,material WHERE "
        ' Every join clause except the last ends in "AND ". The last ends in a space so that the
        ' later "AND " pieces can be appended directly.
        strAuswahlDatenfeld = strAuswahlDatenfeld & "(taetigkeiten.TaetigkeitID = stdtaetigkeiten.StdTaetigkeitID) AND "
        strAuswahlDatenfeld = strAuswahlDatenfeld & "(taetigkeiten.KulturID = kulturen.KulturID) AND "
        strAuswahlDatenfeld = strAuswahlDatenfeld & "(taetigkeiten.PersonalID = personal.PersonalID) AND "
        strAuswahlDatenfeld = strAuswahlDatenfeld & "(taetigkeiten.StandortID = standorte.StandortID) AND "
        strAuswahlDatenfeld = strAuswahlDatenfeld & "(taetigkeiten.MaterialID = material.MaterialID) "

        ' Joins the selected keys with OR and wraps them in parentheses. Example with person keys
        ' 3 and 7: "(taetigkeiten.PersonalID = 3 OR taetigkeiten.PersonalID = 7 ) ". No selected
        ' persons leaves the string empty, so no person condition is added.
        For intLaufindex1 = 1 To Eingabedaten.AnzahlPersonen
            If strPersonal <> "" Then
                strPersonal = strPersonal & "OR taetigkeiten.PersonalID = " & Eingabedaten.Personen(intLaufindex1).Key & " "
            Else
                strPersonal = "taetigkeiten.PersonalID = " & Eingabedaten.Personen(intLaufindex1).Key & " "
            End If
        Next intLaufindex1
        If strPersonal <> "" Then
            strPersonal = "(" & strPersonal & ") "
        End If

        For intLaufindex1 = 1 To Eingabedaten.AnzahlKulturen
            If strKulturen <> "" Then
                strKulturen = strKulturen & "OR taetigkeiten.KulturID = " & Eingabedaten.Kulturen(intLaufindex1).Key & " "
            Else
                strKulturen = "taetigkeiten.KulturID = " & Eingabedaten.Kulturen(intLaufindex1).Key & " "
            End If
        Next intLaufindex1
        If strKulturen <> "" Then
            strKulturen = "(" & strKulturen & ") "
        End If

        For intLaufindex1 = 1 To Eingabedaten.AnzahlStandorte
            If strStandorte <> "" Then
                strStandorte = strStandorte & "OR taetigkeiten.StandortID = " & Eingabedaten.Standorte(intLaufindex1).Key & " "
            Else
                strStandorte = "taetigkeiten.StandortID = " & Eingabedaten.Standorte(intLaufindex1).Key & " "
            End If
        Next intLaufindex1
        If strStandorte <> "" Then
            strStandorte = "(" & strStandorte & ") "
        End If

        For intLaufindex1 = 1 To Eingabedaten.AnzahlTaetigkeiten
            If strTaetigkeiten <> "" Then
                strTaetigkeiten = strTaetigkeiten & "OR taetigkeiten.TaetigkeitID = " & Eingabedaten.Taetigkeiten(intLaufindex1).Key & " "
            Else
                strTaetigkeiten = "taetigkeiten.TaetigkeitID = " & Eingabedaten.Taetigkeiten(intLaufindex1).Key & " "
            End If
        Next intLaufindex1
        If strTaetigkeiten <> "" Then
            strTaetigkeiten = "(" & strTaetigkeiten & ") "
        End If

        For intLaufindex1 = 1 To Eingabedaten.AnzahlMaterialien
            If strMaterialien <> "" Then
                strMaterialien = strMaterialien & "OR taetigkeiten.MaterialID = " & Eingabedaten.Materialien(intLaufindex1).Key & " "
            Else
                strMaterialien = "taetigkeiten.MaterialID = " & Eingabedaten.Materialien(intLaufindex1).Key & " "
            End If
        Next intLaufindex1
        If strMaterialien <> "" Then
            strMaterialien = "(" & strMaterialien & ") "
        End If


        ' Each non-empty group is ANDed on, so a row must match one of the chosen IDs in every
        ' restricted category.
        If strPersonal <> "" Then
            strAuswahlDatenfeld = strAuswahlDatenfeld & "AND " & strPersonal
        End If

        If strKulturen <> "" Then
            strAuswahlDatenfeld = strAuswahlDatenfeld & "AND " & strKulturen
        End If

        If strStandorte <> "" Then
            strAuswahlDatenfeld = strAuswahlDatenfeld & "AND " & strStandorte
        End If

        If strTaetigkeiten <> "" Then
            strAuswahlDatenfeld = strAuswahlDatenfeld & "AND " & strTaetigkeiten
        End If

        If strMaterialien <> "" Then
            strAuswahlDatenfeld = strAuswahlDatenfeld & "AND " & strMaterialien
        End If

        strDatum1 = Zusatzfunktionen.MySQLDate(Eingabedaten.DatumBeginn)                               'Umwandlung des Datums nach MySQL-Anforderung
        strDatum2 = Zusatzfunktionen.MySQLDate(Eingabedaten.DatumEnde)
        ' Both bounds are inclusive. The date condition is always appended, so even with no
        ' category restriction the query is limited to the chosen date range.
        strWhereBereich = " Datum >= '" & strDatum1 & "' AND Datum <= '" & strDatum2 & "' "
        strAuswahlDatenfeld = strAuswahlDatenfeld & "AND " & strWhereBereich


        'Ist die Sortierung vorgeschrieben?
        If Not blnSortOrderVorgabeAktiv Then

            'Erzeugung des Teilstrings "Order by ..."
            For intStelle = 1 To 8                          'Schleife für alle 8 Sortierstellen
                ' Walks ranks 1 to 8 and looks up which field holds each rank. The first match
                ' starts the list and later matches are added after a comma. Example: field 6 at
                ' rank 1 ascending and field 1 at rank 2 descending give "F6 ASC , F1 DESC ",
                ' where F is that field's DBFeldname.
                If strOrderBy1 = "" Then                    'ist noch kein Sortierkriterium bestimmt, dann...
                    For intLaufindex2 = 1 To 8
                        If intSortierungsReihenfolge(intLaufindex2) = intStelle Then                 'genau das aktuell selektierte Feld steht genau an (aktueller) Sortierstelle der Feldreihenfolge
                            ' Uses DBFeldname by field number here, while the columns use
                            ' DBFeldnameNachStelle by display position.
                            strOrderBy1 = Einstellungen.ReihenfolgeTagebuch.DBFeldname(intLaufindex2)
                            If blnSortierungAufsteigend(intLaufindex2) = True Then
                                strOrderBy1 = strOrderBy1 & " ASC "
                            Else
                                strOrderBy1 = strOrderBy1 & " DESC "
                            End If
                        End If
                    Next intLaufindex2
                Else                                        'folgt Sortierstring wird angehängt (mit Komma)
                    For intLaufindex2 = 1 To 8
                        If intSortierungsReihenfolge(intLaufindex2) = intStelle Then                 'genau das aktuell selektierte Feld steht genau an (aktueller) Sortierstelle der Feldreihenfolge
                            strOrderBy1 = strOrderBy1 & ", " & Einstellungen.ReihenfolgeTagebuch.DBFeldname(intLaufindex2)
                            If blnSortierungAufsteigend(intLaufindex2) = True Then
                                strOrderBy1 = strOrderBy1 & " ASC "
                            Else
                                strOrderBy1 = strOrderBy1 & " DESC "
                            End If
                        End If
                    Next intLaufindex2
                End If
            Next intStelle

            strAuswahlDatenfeld = strAuswahlDatenfeld & " ORDER BY " & strOrderBy1                  'SELECT-Anweisung um einen Addendum (Sortierung) erweitern

        Else                                                'wenn Sortierung vorgeschrieben

            strAuswahlDatenfeld = strAuswahlDatenfeld & " ORDER BY " & strSortOrderDetail                  'SELECT-Anweisung um einen Addendum (Sortierung) erweitern

        End If

        'Aufruf der Datenbankabfrage
        DB_Connection.SQLSelect(strAuswahlDatenfeld, tableAnzeige)

        ' Empty filter and empty sort strings return every row in the order the query delivered.
        ' If Select throws, the method returns and leaves the previous matrix and counts
        ' unchanged.
        strFilter = ""                                                               'alle Datensätze bearbeiten
        strSortierung = ""                                                               'Orginalreihenfolge
        Try
            DataRows = tableAnzeige.Select(strFilter, strSortierung)                                      'Datensätze gefiltert holen
        Catch Ex As Exception
            Exit Sub
        End Try


        ' GetUpperBound(0) is one less than the row count. For example, 5 rows give an upper bound
        ' of 4 and so 5.
        intAnzahlZeilen = DataRows.GetUpperBound(0) + 1 'Anzahl der Datensätze feststellen
        intAnzahlSpalten = Einstellungen.ReihenfolgeTagebuch.AnzahlSichtbareSpalten

        If intAnzahlZeilen = 0 Then '  Es gab keine Datensätze, bzw. alle Datensätze wurden heraus gefiltert

            MsgBox(My.Resources.TexteAllgemein.HinweisKeineDaten, MsgBoxStyle.Information, "BeTa7")
            ' Shrinking to (0, 0) makes DatenAnzeigen skip its whole body, so the grid is not
            ' changed.
            ReDim Me.strDatenMatrix(0, 0)
        Else
            'Bereitstellung der Datenmatrix
            ReDim Me.strDatenMatrix(intAnzahlZeilen, intAnzahlSpalten + 1)

            'Datenübertragung in die Datenmatrix
            For intLaufindex1 = 0 To intAnzahlZeilen - 1 'Schleife alle Zeilen "nach unten arbeiten"

                ' intStelle counts only visible positions, so hidden fields leave no gap. Example:
                ' if positions 1, 3 and 4 are visible, they fill columns 1, 2 and 3, and the ID
                ' goes to column 4.
                intStelle = 0
                'Schleife alle Spalten "nach rechts arbeiten"
                For intLaufindex2 = 1 To 8

                    If Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(intLaufindex2) Then
                        intStelle = intStelle + 1
                        ' Grows the column-to-field map with Preserve. It writes the same values
                        ' for every row, so after the loop it holds exactly one entry per visible
                        ' column.
                        ReDim Preserve strSpaltenDBDatenfeld(intStelle)
                        strSpaltenDBDatenfeld(intStelle) = strDatenfeldBezeichnung(intLaufindex2)

                        ' The "Name" field is shown as the first name, a space, then the "Name"
                        ' value of the row.
                        If Not strDatenfeldBezeichnung(intLaufindex2) = "Name" Then
                            strDatenMatrix = Zusatzfunktionen.AuslesenRows(DataRows, intLaufindex1, strDatenfeldBezeichnung(intLaufindex2))
                        Else
                            strDatenMatrix = Zusatzfunktionen.AuslesenRows(DataRows, intLaufindex1, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(DataRows, intLaufindex1, strDatenfeldBezeichnung(intLaufindex2))
                        End If

                        Me.strDatenMatrix(intLaufindex1 + 1, intStelle) = strDatenMatrix 'Feld des Datensatzes auslesen

                    End If
                Next intLaufindex2

                ' Stores the row's TaetigkeitenID in the extra last column. DatenAnzeigen passes
                ' it to the grid as ZeilenID.
                strDatenMatrix = Zusatzfunktionen.AuslesenRows(DataRows, intLaufindex1, "TaetigkeitenID")
                Me.strDatenMatrix(intLaufindex1 + 1, intAnzahlSpalten + 1) = strDatenMatrix


            Next intLaufindex1
            'Nach der Filterung bearbeitete Daten liegen nun in einer Matrix vor
        End If


    End Sub

    ''' <summary>
    ''' Anzeige aller Tagebuchdaten in Tabellenform
    ''' </summary>
    ''' 
    Private Sub DatenAnzeigen()
        Dim intStelle As Integer
        Dim intZeile As Integer
        Dim intSpalte As Integer = 0

        ' Requires at least one data row and a column upper bound of at least 2, meaning one
        ' visible column plus the ID column. With no visible column the matrix is (n, 1) and
        ' nothing is shown.
        If strDatenMatrix.GetUpperBound(0) > 0 And strDatenMatrix.GetUpperBound(1) > 1 Then
            'Grunddaten der Tabelle übergeben
            For intStelle = 1 To 8
                ' Fills the visibility context menu for all 8 positions, hidden ones included, so
                ' the user can switch hidden ones back on.
                btbAnzeige.TextKontextMenueSichtbar(intStelle) = Einstellungen.ReihenfolgeTagebuch.NameNachStelle(intStelle)
                btbAnzeige.KontextMenueSichtbar(intStelle) = Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(intStelle)
            Next

            btbAnzeige.CreateKontextMenuSichtbar()

            ' Rebuilds the grid only when its size changes. The column count is the upper bound
            ' minus 1 because the last matrix column is the ID. Example: a (20, 4) matrix gives 20
            ' rows and 3 columns.
            If btbAnzeige.AnzahlZeilen <> strDatenMatrix.GetUpperBound(0) Or btbAnzeige.AnzahlSpalten <> strDatenMatrix.GetUpperBound(1) - 1 Then

                btbAnzeige.AnzahlZeilen = strDatenMatrix.GetUpperBound(0)
                btbAnzeige.AnzahlSpalten = strDatenMatrix.GetUpperBound(1) - 1
                btbAnzeige.KontextMenuesAn = True
                btbAnzeige.TabelleAnzeigen()

            End If


            ' Headers are numbered over visible positions in the same order DatenFiltern used, so
            ' each header lines up with its matrix column.
            For intStelle = 1 To 8
                If Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(intStelle) = True Then

                    intSpalte = intSpalte + 1

                    btbAnzeige.UeberschriftText(intSpalte) = Einstellungen.ReihenfolgeTagebuch.NameNachStelle(intStelle)
                    btbAnzeige.UeberschriftIndex(intSpalte) = Einstellungen.ReihenfolgeTagebuch.IndexNachStelle(intStelle)

                End If
            Next intStelle

            For intZeile = 1 To strDatenMatrix.GetUpperBound(0)

                ' The row ID comes from the last matrix column, which holds the TaetigkeitenID
                ' text converted with CInt.
                btbAnzeige.ZeilenID(intZeile) = CInt(strDatenMatrix(intZeile, strDatenMatrix.GetUpperBound(1)))

                For intSpalte = 1 To strDatenMatrix.GetUpperBound(1) - 1
                    btbAnzeige.ZellenText(intZeile, intSpalte) = strDatenMatrix(intZeile, intSpalte)
                Next intSpalte

            Next intZeile
        End If


    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click

        ' Hands over the grid itself, not the matrix, together with the size and position of
        ' ParentForm.
        ExcelUebergabe.UebergabeTabelle = btbAnzeige                      'Tabellendaten Übergabe
        ExcelUebergabe.SetzeHauptform(ParentForm.Width, ParentForm.Height, ParentForm.Left, ParentForm.Top)
        ExcelUebergabe.ExcelOeffnen("", "")

    End Sub

    ''' <summary>
    ''' Routine zum Aktualisieren der Datentabelle
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAktualisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAktualisieren.Click

        ' Same sequence as DatenAuswerten but without rebuilding the selection lists, so it
        ' re-reads the database with the unchanged selection.
        btbAnzeige.Visible = False
        Application.DoEvents()

        DatenFiltern()
        DatenAnzeigen()

        btbAnzeige.Visible = True
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Category 6 is the date panel, matching Stelle(6) in KategorienAnzeigeOrdnen.
    ''' </summary>
    Private Sub picDatumRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDatumRauf.Click
        Einstellungen.ReihenfolgeTagebuch.Rauf(6)                  'Position des "Datum"-Felds in der Reihenfolge der Datenauswahl verändern
        KategorienAnzeigeOrdnen()                   'Sichtbare Übereinanderanordnung der Panels verändern
    End Sub

    Private Sub picDatumRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDatumRunter.Click
        Einstellungen.ReihenfolgeTagebuch.Runter(6)
        KategorienAnzeigeOrdnen()
    End Sub

    Private Sub btbAnzeige_SichtbarKlick(ByVal intNummer As Integer, ByVal blnAn As Boolean) Handles btbAnzeige.SichtbarKlick

        ' Stores the new visibility in the settings and then re-queries, because the matrix
        ' columns and strSpaltenDBDatenfeld depend on it.
        Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(intNummer) = blnAn

        DatenFiltern()
        DatenAnzeigen()

    End Sub


    Private Sub btbAnzeige_SortierungsKlick(ByVal intNummer As Integer, ByVal blnAuf As Boolean) Handles btbAnzeige.SortierungsKlick

        Dim intStelle As Integer, intLaufindex As Integer

        ' Field intNummer becomes the primary sort key. Fields ranked ahead of it move back one
        ' rank and fields behind it keep their rank, so the ranks stay a permutation. Example with
        ' ranks 1 to 8 in field order: clicking field 4 gives fields 1, 2 and 3 the ranks 2, 3 and
        ' 4, and field 4 gets rank 1.
        blnSortierungAufsteigend(intNummer) = blnAuf                                '„Sortierung auf wird übernommen“

        intStelle = intSortierungsReihenfolge(intNummer)

        For intLaufindex = 1 To 8
            If intSortierungsReihenfolge(intLaufindex) < intStelle Then
                intSortierungsReihenfolge(intLaufindex) = intSortierungsReihenfolge(intLaufindex) + 1
            End If
        Next intLaufindex

        intSortierungsReihenfolge(intNummer) = 1

        DatenFiltern()
        DatenAnzeigen()


    End Sub


    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click

        Dim blnReallyWanaDo As Boolean = False                          'Antwort des Benutzers
        Dim intIDs(0) As Integer
        Dim intLaufindex As Integer
        Dim strLoesch As String = ""

        Dim blnUebertragungOK = True


        ' Zero marked rows only shows a notice. One row or several rows use different confirmation
        ' texts, and only Yes sets the flag.
        Select Case btbAnzeige.AnzahlMarkierterZeilen

            Case 0
                MsgBox(My.Resources.TexteAllgemein.KeinEintragGewaehlt, MsgBoxStyle.Information)

            Case 1

                Select Case MsgBox(My.Resources.TexteAllgemein.EintragLoeschen, vbQuestion + vbCritical + vbYesNo, "BeTa7")
                    Case vbYes
                        blnReallyWanaDo = True
                    Case vbNo

                End Select

            Case Else

                Select Case MsgBox(My.Resources.TexteAllgemein.EintraegeLoeschen, vbQuestion + vbCritical + vbYesNo, "BeTa7")
                    Case vbYes
                        blnReallyWanaDo = True
                    Case vbNo

                End Select

        End Select


        If blnReallyWanaDo Then

            ' The loop starts at 1, so slot 0 of the ID array is never used.
            btbAnzeige.MarkierungenIDs(intIDs)
            For intLaufindex = 1 To intIDs.GetUpperBound(0)
                ' Each marked row is deleted with its own statement by TaetigkeitenID, the same ID
                ' stored in the matrix's last column.
                strLoesch = "Delete from taetigkeiten Where TaetigkeitenID = " & intIDs(intLaufindex)
                ' A failure shows a message for that row and the loop continues with the remaining
                ' IDs.
                If Not DB_Connection.SQLCommand(strLoesch) Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                    blnUebertragungOK = False
                End If
            Next intLaufindex

            ' The table is reloaded only if every delete succeeded.
            If blnUebertragungOK Then
                DatenFiltern()
                DatenAnzeigen()
            End If

        End If


    End Sub

    Private Sub btbAnzeige_ZellenKlick(ByVal intID As Integer, ByVal intZeile As Integer, ByVal intSpalte As Integer, ByVal strText As String, ByVal strUeberschrift As String) Handles btbAnzeige.ZellenKlick


        Dim intX As Integer = 0
        Dim intY As Integer = 0

        ' Creates a fresh correction form on every click, so no values carry over from the
        ' previous cell.
        EinzelKorrektur = New frmBeTaEinzelKorrektur               'neues Formular EinzelKorrektur erzeugen


        EinzelKorrektur.Name = "EinzelKorrektur"    'Da kein Name beim Formularaufruf mitgegeben wird, muss es hier vergeben werden.
        EinzelKorrektur.intID = intID                      'Übergabe der Datensatz-ID an das neue Formular

        EinzelKorrektur.intZeile = intZeile             'Übergabe Datensatz-Zeilennummer an das neue Formular
        EinzelKorrektur.intSpalte = intSpalte           'Übergabe Datensatz-spaltennummer an das neue Formular

        EinzelKorrektur.strKategorie = strUeberschrift          'Übergabe des Namens der Kategorie (Personal, Kultur, ...) an das neue Formular
        EinzelKorrektur.strText = strText                       'Übergabe des Texts (soll - Wert) an das neue Formular
        ' The grid's column number indexes the map from the last DatenFiltern call, so it must
        ' still match the visible-column order.
        EinzelKorrektur.strDBDatenfeld = strSpaltenDBDatenfeld(intSpalte)


        ' Sizes the form to the field type. Any other field keeps the form's designed width.
        Select Case EinzelKorrektur.strDBDatenfeld

            Case "Name", "Kulturname", "Standortname", "Taetigkeiten", "MaterialName"
                EinzelKorrektur.Width = 506
            Case "Datum"
                EinzelKorrektur.Width = 232
            Case "Zeitdauer"
                EinzelKorrektur.Width = 293
            Case "Bemerkung"
                EinzelKorrektur.Width = 403

        End Select


        ' Centres the form horizontally on the cursor and keeps it at least 10 pixels inside the
        ' working area. Example: cursor X 100 with width 506 gives 100 - 253 = -153, which is
        ' raised to 10.
        intX = CInt(System.Windows.Forms.Cursor.Position.X - EinzelKorrektur.Width / 2)
        If intX < 10 Then
            intX = 10
        End If
        If intX + EinzelKorrektur.Width > My.Computer.Screen.WorkingArea.Width Then
            intX = My.Computer.Screen.WorkingArea.Width - EinzelKorrektur.Width - 10
        End If

        ' Opens 10 pixels below the cursor, or above it if the bottom edge would run past the
        ' working area.
        intY = CInt(System.Windows.Forms.Cursor.Position.Y + 10)
        If intY + EinzelKorrektur.Height > My.Computer.Screen.WorkingArea.Height Then
            intY = CInt(System.Windows.Forms.Cursor.Position.Y - EinzelKorrektur.Height - 10)
        End If

        EinzelKorrektur.Left = intX
        EinzelKorrektur.Top = intY

        ' Modal, so the single-cell marking is cleared only after the dialog closes. The table is
        ' not re-queried here.
        EinzelKorrektur.ShowDialog()

        btbAnzeige.LoeschenEinzelMarkierung()


    End Sub

    Private Sub btbAnzeige_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub


    Private Sub panAnzeigeDaten_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles panAnzeigeDaten.Paint

    End Sub
End Class
