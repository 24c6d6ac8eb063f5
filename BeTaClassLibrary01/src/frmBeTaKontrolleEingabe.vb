' Turns one entry's selected persons, cultures, locations, activities and materials from
' Eingabedaten into single work rows, shows them for checking and writes them to the database.
' DatenSammelnUndAnzeigen has AZTaetigkeitenDatenSammeln fill the parallel arrays Taetigkeiten
' (display text) and TaetigkeitenIDs (keys and numbers), splitting duration and material amounts
' over the rows. It then either builds a label grid with TaetigkeitenAnzeigen, possibly starting
' the auto-save timer, or saves at once. SpeichernUndSchliessen inserts one database row per array
' entry, raises AllesLoeschen and closes, while Back only removes the placeholders the collection
' step added. Resizing only moves the controls TaetigkeitenAnzeigen created.
Imports BrateLor
Imports System.Windows.Forms

Public Class frmBeTaKontrolleEingabe

  ''' <summary>
  ''' Helper object used below for the row and entry IDs (ErstelleID), for reading fields out of
  ''' DataRow arrays, and for formatting numbers and dates for display and for the SQL statements.
  ''' </summary>
  Dim Zusatzfunktionen As New clsZusatz

  ''' <summary>
  ''' Taetigkeiten holds the text shown per row, TaetigkeitenIDs the keys, numbers and IDs that get
  ''' saved, and the same index is the same row in both. Element 0 is never filled and rows start at
  ''' 1, so GetUpperBound(0) is the row count that MaterialAufteilen, the display code and
  ''' TaetigkeitenSpeichern all rely on. Both arrays must always be grown and reset together.
  ''' </summary>
  Dim Taetigkeiten(0) As TaetigkeitenTyp
  Dim TaetigkeitenIDs(0) As TaetigkeitenIDsTyp

  Public frmAufrufendeForm As Form
  ''' <summary>
  ''' Passed to KategorienDatenAusDBLesen in the Load handler. Its Anzeige flags decide which
  ''' columns TaetigkeitenAnzeigen creates, AnzahlAngezeigterKategorien sets the column width, and
  ''' Ueberschrift gives the heading texts.
  ''' </summary>
  Dim KategorienDaten As New clsKategorienDaten
  ''' <summary>
  ''' Control arrays of the display, indexed by row number with element 0 unused.
  ''' TaetigkeitenAnzeigen fills them, and DatenAnzeigeAnNeueGroesseAnpassen later only repositions
  ''' what is in them, so it expects an element for every row and every shown column.
  ''' </summary>
  Dim panZeile(0) As Panel
  ''' <summary>
  ''' As filled in TaetigkeitenAnzeigen, lblZeit carries the formatted date and lblDatum the
  ''' duration text. The heading labels use index 1 up to the number of shown categories, plus the
  ''' two halves of the last column.
  ''' </summary>
  Dim lblAnzeigeUeberschrift(0), lblPerson(0), lblKultur(0), lblTaetigkeiten(0), lblStandort(0), lblMaterial(0), lblBemerkungen(0), lblZeit(0), lblDatum(0) As Windows.Forms.Label
  Dim picTrenner(0) As PictureBox
  ''' <summary>
  ''' KulturenAuswahl is only ever added to by AutoKulturenZaehlen and is not cleared here, so after
  ''' the location loop in AZTaetigkeitenDatenSammeln its AnzahlDaten is the sum of the cultures
  ''' found for all given locations.
  ''' </summary>
  Dim KulturenAuswahl, StandorteAuswahl As New clsDatenAuswahl

  ''' <summary>
  ''' Backing field of TouchscreenModus. AenderungFormGroesse and AnzeigeModusUmschalten read it to
  ''' pick the larger touch sizes.
  ''' </summary>
  Dim blnTouchscreenModus As Boolean = False
  ''' <summary>
  ''' The entry's date, which both entry forms set before they create this form, is used when
  ''' locations or cultures are looked up, as for the areas and the rows.
  ''' </summary>
  Dim datAnzeigeDatum As Date = Eingabedaten.Datum
  ''' <summary>
  ''' Raised only after every insert has succeeded, just before the form closes, so listeners clear
  ''' the entry only once it is stored. Back does not raise it.
  ''' </summary>
  Public Event AllesLoeschen()
  ''' <summary>
  ''' Setting the value resizes header and footer at once through AnzeigeModusUmschalten. The button
  ''' fonts and sizes follow only the next time AenderungFormGroesse runs, for example on Resize.
  ''' </summary>
  Public Property TouchscreenModus() As Boolean
    Get
      Return blnTouchscreenModus
    End Get
    Set(ByVal value As Boolean)
      blnTouchscreenModus = value
      AnzeigeModusUmschalten()
    End Set
  End Property

  Private Sub frmBeTaKontrolleEingabe_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
  End Sub

  ''' <summary>
  ''' A missing connection is built here, and panDBInfo becomes visible only when that attempt
  ''' returns False. The categories are read afterwards in every case, and the main panel and
  ''' scrollbar stay hidden until TaetigkeitenAnzeigen has built the rows.
  ''' </summary>
  Private Sub frmBeTaKontrolleEingabe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If Not blnDBVerbindungOK Then
      'DB-Verbindung aufbauen
      If DB_VerbindungsAufbau() = True Then
        panDBInfo.Visible = False
      Else
        panDBInfo.Visible = True
      End If
    Else
      panDBInfo.Visible = False
    End If

    KategorienDatenAusDBLesen(KategorienDaten)

    panHauptAnzeige.Visible = False
    vscKontrollAnzeige.Visible = False
  End Sub

  ''' <summary>
  ''' Fills Taetigkeiten and TaetigkeitenIDs for the current entry. With BeTaBenutzung = 1 and no
  ''' locations, each culture gets its own locations from the database. With BeTaBenutzung = 1, no
  ''' cultures and given locations, each location gets its cultures. Otherwise every combination of
  ''' the entered lists becomes rows. Each path then splits material amounts and duration, either
  ''' equally or by area. It must run before TaetigkeitenAnzeigen or TaetigkeitenSpeichern, which
  ''' only read the arrays.
  ''' </summary>
  Public Sub AZTaetigkeitenDatenSammeln()

    Dim lngAnzahlPersonen, lngAnzahlKulturen, lngAnzahlStandorte, lngAnzahlTaetigkeiten, lngAnzahlMaterialien As Long
    Dim lngLaufPersonen, lngLaufKulturen, lngLaufStandorte, lngLaufTaetigkeiten, lngLaufMaterialien As Long
    Dim lngZaehlerVgl As Long = 0
    Dim intKulturenZaehler As Integer = 0
    Dim lngGesamtFlaeche As Long

    Dim lngPersZaehler As Long = 0
    Dim lngZeilenAnfang As Long = 0
    Dim lngZeilenEnde As Long = 0

    Dim lngTest As Long

    Dim lngBelegteFlaeche As Long
    Dim intErgebnis As Long
    Dim blnZeitLaengeBerechnen As Boolean
    Dim result As MsgBoxResult = MsgBoxResult.Ok

    ' Both arrays shrink back to the unused element 0, so a repeated call does not keep the rows
    ' of an earlier run.
    ReDim Taetigkeiten(0)
    ReDim TaetigkeitenIDs(0)

    ' True selects the split of the duration by area once all rows exist. Any row with 0 m²
    ' switches the whole entry to the equal split.
    blnZeitLaengeBerechnen = True

    'wenn kein Material: Standardmaterial anlegen
    If Eingabedaten.AnzahlMaterialien = 0 Then Eingabedaten.Materialien.Add(1000, My.Resources.TexteAllgemein.strStandardMaterial, 0, "")
    ' With these placeholders Materialien(1) and Bemerkungen(1) always exist: every row reads the
    ' first remark, and the loops need at least one material. cmdZurueck_Click deletes material
    ' key 1000 and remark key 0 again.
    If Eingabedaten.AnzahlBemerkungen = 0 Then Eingabedaten.Bemerkungen.Add(0, "", 0, "")


    'jeder Auswahl haben wir eine Nummer zugeordnet, die in den Auswahlspalten LV und LI der Auswahltabelle eingetragen sind
    'so können wir bei der Arbeitszeitaufteilung z.B. feststellen, dass ein Standort den einzelnen Kulturen fest zugeordnet ist.
    'Für diese Auswahlart Standort oder Kultur-Standort gilt  BeTaBenutzung = 1

    If Einstellungen.BeTaBenutzung = 1 And Eingabedaten.AnzahlStandorte = 0 Then

      'wenn nur die Kulturen angegeben sind, werden die Standorte den einzelnen Kulturen zugeordnet, und zwar nach Kategorienebene 1
      For lngLaufKulturen = 1 To Eingabedaten.AnzahlKulturen
        ' lngZaehlerVgl is passed by reference, so each call appends its rows after those of the
        ' previous culture and the numbering stays continuous.
        AZTaetigkeitenDatenSammelnKulturAutoStandort(lngLaufKulturen, lngZaehlerVgl)
      Next

      ' Runs once after all cultures are done, so the amounts are divided using the total row
      ' count of all cultures together.
      MaterialAufteilen()

    Else
      'Wenn der Standort den Kulturen zugeordnet ist (BeTaBenutzung = 1), sind die Kulturflächen auf ihren nach Kategorienebene 1, bei der gewählten Auswahl, aufzuteilen
      If Einstellungen.BeTaBenutzung = 1 And Eingabedaten.AnzahlKulturen = 0 Then
        'bei Standort-Kulturbezug wird bei Wahl Auswahl = Standort folgendes ausgeführt:
        'Standortkulturen dem Standort zuordnen, und nach oberster Kategorie (level = 1) aufteilen.
        For lngLaufStandorte = 1 To Eingabedaten.AnzahlStandorte
          ' AutoKulturenZaehlen appends this location's cultures to KulturenAuswahl, so the value
          ' read after the last pass is the total for all locations.
          AutoKulturenZaehlen(lngLaufStandorte)
          intKulturenZaehler = KulturenAuswahl.AnzahlDaten
        Next

        For lngLaufStandorte = 1 To Eingabedaten.AnzahlStandorte
          ' Same shared counter as above, so each location's rows follow those of the previous
          ' one.
          AZTaetigkeitenDatenSammelnStandortAutoKultur(lngLaufStandorte, lngZaehlerVgl, intKulturenZaehler)
        Next

        MaterialAufteilen()


      Else
        'hier immer, wenn Auswahl = Kategorie bei Standort wie normal weitermachen

        If Eingabedaten.AnzahlPersonen = 0 Then Eingabedaten.Personen.Add(1000, "-", 0, "")
        ' Each empty list, persons just above included, gets a "-" entry with key 1000. That way
        ' every nested loop below runs at least once and the row product below cannot be zero.
        ' cmdZurueck_Click removes these key-1000 entries again.
        If Eingabedaten.AnzahlKulturen = 0 Then Eingabedaten.Kulturen.Add(1000, "-", 0, "")
        If Eingabedaten.AnzahlStandorte = 0 Then Eingabedaten.Standorte.Add(1000, "-", 0, "")
        If Eingabedaten.AnzahlTaetigkeiten = 0 Then Eingabedaten.Taetigkeiten.Add(1000, "-", 0, "")

        'Hinweis, wenn mehr als 100 oder 500 Eingabezeilen
        lngTest = Eingabedaten.AnzahlPersonen * Eingabedaten.AnzahlKulturen * Eingabedaten.AnzahlStandorte * Eingabedaten.AnzahlTaetigkeiten * Eingabedaten.AnzahlMaterialien

        ' lngTest counts the combinations before unsuitable locations are skipped. Example: 2
        ' persons, 3 cultures, 4 locations, 5 activities and 1 material give 120, so the OK/Cancel
        ' warning appears. Exactly 100 or exactly 500 triggers neither message.
        If lngTest > 100 And lngTest < 500 Then
          result = MsgBox(My.Resources.TexteAllgemein.Ueber100Eintraege, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "BeTa7-Warnung")
          If result = vbCancel Then
            ' Like Back: the placeholders added above are removed and the form closes. Closing does
            ' not leave this method, so it is left here; DatenSammelnUndAnzeigen then sees the
            ' closed form and neither shows nor saves anything.
            cmdZurueck_Click(Nothing, Nothing)
            Exit Sub
          End If
        End If
        ' Above 500 the warning only informs. Back runs, and the method is left before any row is
        ' built.
        If lngTest > 500 Then
          MsgBox(My.Resources.TexteAllgemein.Ueber500Eintraege, MsgBoxStyle.Exclamation, "BeTa7-Warnung")
          cmdZurueck_Click(Nothing, Nothing)
          Exit Sub
        End If


        ' Rows are built in the order person, culture, location, activity, material, so all rows
        ' of person 1 come first. The area split below relies on that order.
        For lngLaufPersonen = 1 To Eingabedaten.AnzahlPersonen
          For lngLaufKulturen = 1 To Eingabedaten.AnzahlKulturen
            'Standorte
            lngPersZaehler = 0 'setzt Anfangszähler auf 0, falls in einer Runde für die Person kein Standort ermittelt wird
            ' First row number of this person/culture block. Together with lngZeilenEnde it marks
            ' the rows that share this block's equal time share.
            lngZeilenAnfang = lngZaehlerVgl + 1

            ' With BeTaBenutzung = 1, a location that KulturHatBestimmtenStandort does not confirm
            ' for this culture on the entry date falls into the empty Then branch. No rows are
            ' built for it, and lngPersZaehler does not count it. With any other setting every
            ' location is used.
            For lngLaufStandorte = 1 To Eingabedaten.AnzahlStandorte
              'Wenn alle Standorte zu allen Kulturen passen ist die nachfolgende If Abfrage egal
              'Liefert die Abfrage keinen Treffer bedeutet dies, dass der Standort nicht zur Kultur gehört, und dann soll die Datenzeile nicht angelegt werden
              If Einstellungen.BeTaBenutzung = 1 And Not KulturHatBestimmtenStandort(Eingabedaten.Kulturen(lngLaufKulturen).Key, Eingabedaten.Standorte(lngLaufStandorte).Key, Eingabedaten.Datum) Then
              Else
                'Flächen
                lngBelegteFlaeche = BelegteFlaeche(Eingabedaten.Kulturen(lngLaufKulturen).Key, Eingabedaten.Standorte(lngLaufStandorte).Key, Eingabedaten.Datum)

                ' The area of this culture at this location on the entry date is the same for all
                ' activity and material rows of the combination.
                For lngLaufTaetigkeiten = 1 To Eingabedaten.AnzahlTaetigkeiten
                  For lngLaufMaterialien = 1 To Eingabedaten.AnzahlMaterialien
                    ' Both branches fill the row identically, so a change to the row content has
                    ' to be made in both.
                    Select Case Einstellungen.BeTaBenutzung
                      Case 1
                        ' The counter grows before the arrays, so the first row lands at index 1.
                        ' ReDim Preserve copies both arrays once per row.
                        lngZaehlerVgl = lngZaehlerVgl + 1
                        lngPersZaehler = lngPersZaehler + 1

                        'nicht ausgeben aber anlegen wenn Fläche = 0 da die Arbeitszeiten immer auf alle Arbeitsschritte aufgeteilt werden. Z.B. bei Pflanzendiagnose bei Pflanzenschutzmaßnahmen

                        'Keine ausgabe aber Anlegen wenn Person oder Kultur ohne Eintrag
                        ReDim Preserve Taetigkeiten(lngZaehlerVgl)
                        ReDim Preserve TaetigkeitenIDs(lngZaehlerVgl)

                        Taetigkeiten(lngZaehlerVgl).Person = Eingabedaten.Personen(lngLaufPersonen).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Person = Eingabedaten.Personen(lngLaufPersonen).Key
                        Taetigkeiten(lngZaehlerVgl).Kultur = Eingabedaten.Kulturen(lngLaufKulturen).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Kultur = Eingabedaten.Kulturen(lngLaufKulturen).Key
                        Taetigkeiten(lngZaehlerVgl).Standort = Eingabedaten.Standorte(lngLaufStandorte).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Standort = Eingabedaten.Standorte(lngLaufStandorte).Key
                        Taetigkeiten(lngZaehlerVgl).Flaeche = lngBelegteFlaeche & " m²"
                        TaetigkeitenIDs(lngZaehlerVgl).Flaeche = lngBelegteFlaeche

                        ' A single row with 0 m² turns off the area split for the whole entry,
                        ' because that split would give such rows no time.
                        If Taetigkeiten(lngZaehlerVgl).Flaeche = "0 m²" Then blnZeitLaengeBerechnen = False

                        Taetigkeiten(lngZaehlerVgl).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Key

                        Taetigkeiten(lngZaehlerVgl).Material = Eingabedaten.Materialien(lngLaufMaterialien).Text
                        ' The unit text stays in the display array, and MaterialAufteilen later
                        ' appends it to the amount.
                        Taetigkeiten(lngZaehlerVgl).MaterialVE = Eingabedaten.Materialien(lngLaufMaterialien).VE
                        TaetigkeitenIDs(lngZaehlerVgl).Material = Eingabedaten.Materialien(lngLaufMaterialien).Key
                        ' The full amount of the material is stored here. It only becomes a
                        ' per-row share when MaterialAufteilen divides it after all rows exist.
                        TaetigkeitenIDs(lngZaehlerVgl).MaterialAmount = Eingabedaten.Materialien(lngLaufMaterialien).Amount
                        'nur eine Bemerkung, Bemerkung Personen bisher entfallen
                        Taetigkeiten(lngZaehlerVgl).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text
                        'nur eine Bemerkung, Bemerkung Gibt es noch nicht
                        TaetigkeitenIDs(lngZaehlerVgl).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text

                        ' Every row takes the entry date, which feeds both the date label and the
                        ' saved Datum column.
                        Taetigkeiten(lngZaehlerVgl).Datum = Eingabedaten.Datum
                        TaetigkeitenIDs(lngZaehlerVgl).Datum = Eingabedaten.Datum

                        ' Every row gets its own ID, saved in the ID column. The entry as a whole
                        ' gets a separate ID in TaetigkeitenSpeichern.
                        TaetigkeitenIDs(lngZaehlerVgl).ID = Zusatzfunktionen.ErstelleID()

                      Case Else
                        lngZaehlerVgl = lngZaehlerVgl + 1
                        lngPersZaehler = lngPersZaehler + 1

                        'Keine ausgabe aber Anlegen wenn Person oder Kultur ohne Eintrag
                        ReDim Preserve Taetigkeiten(lngZaehlerVgl)
                        ReDim Preserve TaetigkeitenIDs(lngZaehlerVgl)

                        Taetigkeiten(lngZaehlerVgl).Person = Eingabedaten.Personen(lngLaufPersonen).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Person = Eingabedaten.Personen(lngLaufPersonen).Key
                        Taetigkeiten(lngZaehlerVgl).Kultur = Eingabedaten.Kulturen(lngLaufKulturen).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Kultur = Eingabedaten.Kulturen(lngLaufKulturen).Key
                        Taetigkeiten(lngZaehlerVgl).Standort = Eingabedaten.Standorte(lngLaufStandorte).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Standort = Eingabedaten.Standorte(lngLaufStandorte).Key
                        Taetigkeiten(lngZaehlerVgl).Flaeche = lngBelegteFlaeche & " m²"
                        TaetigkeitenIDs(lngZaehlerVgl).Flaeche = lngBelegteFlaeche

                        If Taetigkeiten(lngZaehlerVgl).Flaeche = "0 m²" Then blnZeitLaengeBerechnen = False

                        Taetigkeiten(lngZaehlerVgl).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Text
                        TaetigkeitenIDs(lngZaehlerVgl).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Key
                        Taetigkeiten(lngZaehlerVgl).Material = Eingabedaten.Materialien(lngLaufMaterialien).Text
                        Taetigkeiten(lngZaehlerVgl).MaterialVE = Eingabedaten.Materialien(lngLaufMaterialien).VE
                        TaetigkeitenIDs(lngZaehlerVgl).Material = Eingabedaten.Materialien(lngLaufMaterialien).Key
                        TaetigkeitenIDs(lngZaehlerVgl).MaterialAmount = Eingabedaten.Materialien(lngLaufMaterialien).Amount
                        'nur eine Bemerkung, Bemerkung Personen bisher entfallen
                        Taetigkeiten(lngZaehlerVgl).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text
                        'nur eine Bemerkung, Bemerkung Gibt es noch nicht
                        TaetigkeitenIDs(lngZaehlerVgl).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text

                        Taetigkeiten(lngZaehlerVgl).Datum = Eingabedaten.Datum
                        TaetigkeitenIDs(lngZaehlerVgl).Datum = Eingabedaten.Datum

                        TaetigkeitenIDs(lngZaehlerVgl).ID = Zusatzfunktionen.ErstelleID()


                    End Select
                  Next
                Next
              End If
              intErgebnis = ((lngLaufPersonen - 1) * (Eingabedaten.AnzahlKulturen * Eingabedaten.AnzahlStandorte * Eingabedaten.AnzahlTaetigkeiten) + (lngLaufKulturen - 1) * (Eingabedaten.AnzahlStandorte * Eingabedaten.AnzahlTaetigkeiten) + (lngLaufStandorte - 1) * (Eingabedaten.AnzahlTaetigkeiten))
            Next
            lngZeilenEnde = lngZaehlerVgl
            ' Equal split within a person: each culture gets Zeitdauer / AnzahlKulturen, spread
            ' over the block's rows. Example: 6 h and 2 cultures; culture A with 3 rows gets 6 /
            ' (2 × 3) = 1 h per row, culture B with 2 rows 1.5 h per row, so 3 h each. A block
            ' without rows leaves this loop empty, because lngZeilenAnfang is then past
            ' lngZeilenEnde.
            For i = lngZeilenAnfang To lngZeilenEnde
              TaetigkeitenIDs(i).Zeit = Eingabedaten.Zeitdauer / (Eingabedaten.AnzahlKulturen * lngPersZaehler)
              ' The display value is rounded to three decimals with " h". TaetigkeitenIDs keeps
              ' the unrounded value, which is what gets saved.
              Taetigkeiten(i).Zeit = Math.Round(TaetigkeitenIDs(i).Zeit, 3) & " h"
            Next
          Next
        Next

        ' Runs once, after all rows exist and before the area split, which does not touch the
        ' amounts.
        MaterialAufteilen()

        ' Area split: the first lngZaehlerVgl / AnzahlPersonen rows are the rows of person 1, so
        ' their areas add up to one person's total. Each row then gets Zeitdauer × its area /
        ' total. Example: rows of 300 m² and 100 m² with 4 h give 3 h and 1 h for each person. The
        ' area is read back from the display text by cutting off the unit, and this replaces the
        ' equal split from the loops.
        If blnZeitLaengeBerechnen Then
          'bei Zeitaufteilung nach Flächenanteil
          'hier immer, wenn nur kategorie1 bei standort angegeben ist

          'hier immer, wenn nur jede Kategorie auch mit Eintrag, z.B. nicht -, vorhanden ist.
          For i As Long = 1 To lngZaehlerVgl / Eingabedaten.AnzahlPersonen
            lngGesamtFlaeche = lngGesamtFlaeche + CLng(Taetigkeiten(i).Flaeche.Substring(0, Taetigkeiten(i).Flaeche.Length - 2))
          Next
          ' Applied to the rows of every person, so each person's rows add up to Zeitdauer.
          For i = 1 To lngZaehlerVgl
            TaetigkeitenIDs(i).Zeit = Eingabedaten.Zeitdauer * CLng(Taetigkeiten(i).Flaeche.Substring(0, Taetigkeiten(i).Flaeche.Length - 2)) / lngGesamtFlaeche
            Taetigkeiten(i).Zeit = Math.Round(TaetigkeitenIDs(i).Zeit, 3) & " h"
          Next

        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Turns each row's full material amount into its share and builds the amount text shown after
  ''' the material name.
  ''' </summary>
  Private Sub MaterialAufteilen()
    'bei Materialanteilig gleichzeitig
    Dim i As Integer
    ' Row count, since element 0 is unused.
    Dim iMax As Integer = Taetigkeiten.GetUpperBound(0)

    For i = 1 To iMax
      ' Each row's amount is divided by the number of rows of its material (all rows / number of
      ' materials). Example: 10 units over 4 rows of one material gives 2.5 per row. This has to run
      ' exactly once after all rows exist, because a second call divides again. With no rows the
      ' loop does not run.
      TaetigkeitenIDs(i).MaterialAmount = TaetigkeitenIDs(i).MaterialAmount / iMax * Eingabedaten.AnzahlMaterialien
      ' An amount of 0 gives empty text, so TaetigkeitenAnzeigen shows only the material name.
      If TaetigkeitenIDs(i).MaterialAmount = 0 Then
        Taetigkeiten(i).MaterialAmount = ""
      Else
        Taetigkeiten(i).MaterialAmount = TaetigkeitenIDs(i).MaterialAmount & " " & Taetigkeiten(i).MaterialVE
      End If
    Next
  End Sub

  ''' <summary>
  ''' For one culture, has DatenSammelnStandorteKulturSpezifisch fill a table for that culture and
  ''' datAnzeigeDatum, keeps the rows with Gliederungspunkt = 0 sorted by name, and appends a row
  ''' for each person, location, activity and material after row lngZaehler. The caller's counter
  ''' advances by the rows added. Times are split equally per person and then, if no row has 0 m²,
  ''' by area.
  ''' </summary>
  Public Sub AZTaetigkeitenDatenSammelnKulturAutoStandort(ByVal intDatenAuswahlKulturNr As Integer, ByRef lngZaehler As Integer)

    Dim lngLaufPersonen, lngLaufStandorte, lngLaufTaetigkeiten, lngLaufMaterialien As Long
    Dim lngBelegteFlaeche As Long
    Dim lngZaehlerVgl As Long
    Dim blnZeitLaengeBerechnen, blnStandortNestAuserwaehlt As Boolean
    Dim lngGesamtFlaeche As Long

    Dim intAnzahlStandorteOriginal As Integer  'Anzahl der Standorte wie eingegeben oder Default. ist bei auto Standort oder Kultur immer 1
    Dim lngPersZaehler As Long = 0
    Dim lngZeilenAnfang As Long = 0
    Dim lngZeilenEnde As Long = 0


    Dim tblStandorte As New DataTable
    Dim strFilterExpression, strSortOrder As String
    Dim drStandorte() As DataRow
    Dim intNumberOfRows As Integer


    'Variablen für Standortauswahl. Zuerst alle Standorte sammeln, dann nur die mit bestimmtem Level ausgeben.
    Dim DatenAuswahlKulturAutoStandort, DatenAuswahlStandortAutoStandort As New clsDatenAuswahl

    ' As in AZTaetigkeitenDatenSammeln, any 0 m² row below keeps the equal split. The flag is
    ' local, so only this culture's rows decide.
    blnZeitLaengeBerechnen = True
    'Wenn alle Personen und alle Tätigkeiten und Materialien zu einer gewählten Kultur gehören, ist bei Standortauswahl = Standort nur die übergeordneten Standorte auszuwählen.


    'hier werden alle Standorte zu gewählter Kultur gesammelt
    'Variablen eingeben (schon bei Lesen der Variable, z.B. lblBeispiel.text)
    DatenAuswahlKulturAutoStandort.Add(Eingabedaten.Kulturen(intDatenAuswahlKulturNr).Key, Eingabedaten.Kulturen(intDatenAuswahlKulturNr).Text, 0, "")
    'Standorte, die zur auszuwertenden Kultur gehören, sammeln und filtern
    DatenSammelnStandorteKulturSpezifisch(tblStandorte, DatenAuswahlKulturAutoStandort, datAnzeigeDatum)

    'Filtern: eigentlich nur Standorte anzeigen. Wenn Standortebene bei Standorteinstellung unter 2 ist.
    strFilterExpression = "Gliederungspunkt = 0"
    strSortOrder = ControlChars.Tab & "Standortname ASC"
    ' If filter or sort fails, for example because the table lacks the Gliederungspunkt column,
    ' the culture gets no rows and the counter stays as it was.
    Try
      drStandorte = tblStandorte.Select(strFilterExpression, strSortOrder)
    Catch ex As Exception
      Exit Sub
    End Try
    intNumberOfRows = drStandorte.GetUpperBound(0) + 1  'Anzahl der Datensätze. Option Base 0

    'Standortkategorien aus Datensätzen herausfiltern
    For lngLaufStandorte = 0 To drStandorte.GetUpperBound(0)
      ' The DataRow array is 0-based, while the selection is read 1-based below, from 1 to
      ' AnzahlDaten.
      DatenAuswahlStandortAutoStandort.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drStandorte, lngLaufStandorte, "StandortID")), Zusatzfunktionen.AuslesenRows(drStandorte, lngLaufStandorte, "Standortname"), 0, "")
    Next

    'lngAnzahlTaetigkeiten und lngAnzahlMaterialien sind immer min. 1
    Dim lngAnzahlZeilen As Long = Eingabedaten.AnzahlPersonen * 1 * DatenAuswahlStandortAutoStandort.AnzahlDaten * Eingabedaten.AnzahlTaetigkeiten * Eingabedaten.AnzahlMaterialien

    ' lngZeilenAnfang marks this person's first row for this culture, so the equal split below
    ' covers exactly the rows built for that person.
    For lngLaufPersonen = 1 To Eingabedaten.AnzahlPersonen
      lngZeilenAnfang = lngZaehler + 1
      'alle Standorte der ausgewählten Kultur berücksichtigen, Filter nach Kategorie wird erst späte gemacht.
      For lngLaufStandorte = 1 To DatenAuswahlStandortAutoStandort.AnzahlDaten
        'Flächen
        lngBelegteFlaeche = BelegteFlaeche(Eingabedaten.Kulturen(intDatenAuswahlKulturNr).Key, DatenAuswahlStandortAutoStandort(lngLaufStandorte).Key, Eingabedaten.Datum)
        ' Area of the culture at this location on the entry date, shared by all activity and
        ' material rows of that location.
        For lngLaufTaetigkeiten = 1 To Eingabedaten.AnzahlTaetigkeiten
          For lngLaufMaterialien = 1 To Eingabedaten.AnzahlMaterialien
            ' Increments the caller's counter through ByRef, so numbering continues across
            ' cultures.
            lngZaehler = lngZaehler + 1
            ReDim Preserve Taetigkeiten(lngZaehler)
            ReDim Preserve TaetigkeitenIDs(lngZaehler)

            Taetigkeiten(lngZaehler).Person = Eingabedaten.Personen(lngLaufPersonen).Text
            TaetigkeitenIDs(lngZaehler).Person = Eingabedaten.Personen(lngLaufPersonen).Key

            Taetigkeiten(lngZaehler).Kultur = Eingabedaten.Kulturen(intDatenAuswahlKulturNr).Text

            TaetigkeitenIDs(lngZaehler).Kultur = Eingabedaten.Kulturen(intDatenAuswahlKulturNr).Key

            Taetigkeiten(lngZaehler).Standort = DatenAuswahlStandortAutoStandort(lngLaufStandorte).Text
            TaetigkeitenIDs(lngZaehler).Standort = DatenAuswahlStandortAutoStandort(lngLaufStandorte).Key

            Taetigkeiten(lngZaehler).Flaeche = lngBelegteFlaeche & " m²"
            TaetigkeitenIDs(lngZaehler).Flaeche = lngBelegteFlaeche

            If Taetigkeiten(lngZaehler).Flaeche = "0 m²" Then blnZeitLaengeBerechnen = False

            Taetigkeiten(lngZaehler).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Text
            TaetigkeitenIDs(lngZaehler).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Key

            Taetigkeiten(lngZaehler).Material = Eingabedaten.Materialien(lngLaufMaterialien).Text
            Taetigkeiten(lngZaehler).MaterialVE = Eingabedaten.Materialien(lngLaufMaterialien).VE
            TaetigkeitenIDs(lngZaehler).Material = Eingabedaten.Materialien(lngLaufMaterialien).Key
            TaetigkeitenIDs(lngZaehler).MaterialAmount = Eingabedaten.Materialien(lngLaufMaterialien).Amount

            Taetigkeiten(lngZaehler).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text
            TaetigkeitenIDs(lngZaehler).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text

            Taetigkeiten(lngZaehler).Datum = Eingabedaten.Datum
            TaetigkeitenIDs(lngZaehler).Datum = Eingabedaten.Datum

            TaetigkeitenIDs(lngZaehler).ID = Zusatzfunktionen.ErstelleID()

          Next
        Next
      Next
      lngZeilenEnde = lngZaehler
      'Auswahl Kultur - auto Standort, wird die Zeit zunächst gleich aufgeteilt
      For i = lngZeilenAnfang To lngZeilenEnde
        TaetigkeitenIDs(i).Zeit = Eingabedaten.Zeitdauer / (Eingabedaten.AnzahlKulturen * (lngZeilenEnde - lngZeilenAnfang + 1))
        Taetigkeiten(i).Zeit = Math.Round(TaetigkeitenIDs(i).Zeit, 3) & " h"
      Next
    Next

    ' Both loops start at row 1, not at this call's first row. The area split therefore also
    ' rewrites the times of rows that earlier calls built for other cultures, and the sum runs
    ' over the first lngZaehler / AnzahlPersonen rows of the whole array. Example for a single
    ' culture: locations of 200 m² and 600 m² with 4 h give 1 h and 3 h per person.
    If blnZeitLaengeBerechnen Then
      'bei Zeitaufteilung nach Flächenanteil
      'hier immer, wenn nur kategorie1 bei standort angegeben ist
      'hier immer, wenn nur jede Kategorie auch mit Eintrag, z.B. nicht -, vorhanden ist.
      For i As Long = 1 To lngZaehler / Eingabedaten.AnzahlPersonen
        lngGesamtFlaeche = lngGesamtFlaeche + CLng(Taetigkeiten(i).Flaeche.Substring(0, Taetigkeiten(i).Flaeche.Length - 2))
      Next
      'siehe oberste Ebene  < -mehrere Gleichungen
      For i = 1 To lngZaehler
        TaetigkeitenIDs(i).Zeit = Eingabedaten.Zeitdauer * CLng(Taetigkeiten(i).Flaeche.Substring(0, Taetigkeiten(i).Flaeche.Length - 2)) / lngGesamtFlaeche
        Taetigkeiten(i).Zeit = Math.Round(TaetigkeitenIDs(i).Zeit, 3) & " h"
      Next
    End If

  End Sub

  ''' <summary>
  ''' Mirror of AZTaetigkeitenDatenSammelnKulturAutoStandort for one location.
  ''' DatenSammelnKulturenStandortSpezifisch fills a table for that location and datAnzeigeDatum,
  ''' and its cultures with Gliederungspunkt = 0, sorted by name, each get rows for every person,
  ''' activity and material, appended after lngZaehler. The equal time share is set while the rows
  ''' are built, then replaced by the area split if no row has 0 m².
  ''' </summary>
  Public Sub AZTaetigkeitenDatenSammelnStandortAutoKultur(ByVal intDatenAuswahlStandortNr As Integer, ByRef lngZaehler As Integer, ByVal intKulturenZaehler As Integer)

    Dim lngLaufPersonen, lngLaufKulturen, lngLaufTaetigkeiten, lngLaufMaterialien, lngAnzahlZeilen As Long
    Dim lngBelegteFlaeche As Long
    Dim intVGLAnfang, intVGLEnde As Long
    Dim blnZeitLaengeBerechnen, blnStandortNestAuserwaehlt As Boolean
    Dim lngGesamtFlaeche As Long

    Dim intAnzahlStandorteOriginal As Integer  'Anzahl der Standorte wie eingegeben oder Default. ist bei auto Standort oder Kultur immer 1
    Dim lngPersZaehler As Long = 0
    Dim lngZeilenAnfang As Long = 0
    Dim lngZeilenEnde As Long = 0

    Dim tblKulturen As New DataTable
    Dim strFilterExpression, strSortOrder As String
    Dim drKulturen() As DataRow
    Dim intNumberOfRows As Integer
    Dim VariablenAuswahlSpalte, StandortKategorieSpalte, VariablenfeldSpalte As String
    Dim intAuswahlNummer As Integer

    'Variablen für Standortauswahl. Zuerst alle Standorte sammeln, dann nur die mit bestimmtem Level ausgeben.
    Dim DatenAuswahlStandortAutoKultur, DatenAuswahlKulturAutoKultur As New clsDatenAuswahl

    ' Local flag, so only this location's rows decide between the equal and the area split.
    blnZeitLaengeBerechnen = True
    'Wenn alle Personen und alle Tätigkeiten und Materialien zu einer gewählten Kultur gehören, ist bei Standortauswahl = Standort nur die übergeordneten Standorte auszuwählen.

    'hier werden alle Standorte zu gewählter Kultur gesammelt
    'Variablen eingeben (schon bei Lesen der Variable, z.B. lblBeispiel.text)
    DatenAuswahlStandortAutoKultur.Add(Eingabedaten.Standorte(intDatenAuswahlStandortNr).Key, Eingabedaten.Standorte(intDatenAuswahlStandortNr).Text, 0, "")
    'Standorte, die zur auszuwertenden Kultur gehören, sammeln und filtern
    DatenSammelnKulturenStandortSpezifisch(tblKulturen, DatenAuswahlStandortAutoKultur, datAnzeigeDatum)

    'Filtern: eigentlich nur Standorte anzeigen. Wenn Standortebene bei Standorteinstellung unter 2 ist.
    strFilterExpression = "Gliederungspunkt = 0"
    strSortOrder = "Kulturname ASC"
    ' If Select fails, the location gets no rows and the caller's counter stays unchanged.
    Try
      drKulturen = tblKulturen.Select(strFilterExpression, strSortOrder)
    Catch ex As Exception
      Exit Sub
    End Try
    intNumberOfRows = drKulturen.GetUpperBound(0) + 1  'Anzahl der Datensätze. Option Base 0

    'Standortkategorien aus Datensätzen herausfiltern
    For lngLaufKulturen = 0 To drKulturen.GetUpperBound(0)
      ' Fills the 1-based selection read by the loop below from the 0-based DataRow array.
      DatenAuswahlKulturAutoKultur.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufKulturen, "KulturID")), Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufKulturen, "Kulturname"), 0, "")
    Next

    'lngAnzahlTaetigkeiten und intAnzahlMaterialien sind immer min. 1
    lngAnzahlZeilen = Eingabedaten.AnzahlPersonen * DatenAuswahlKulturAutoKultur.AnzahlDaten * 1 * Eingabedaten.AnzahlTaetigkeiten * Eingabedaten.AnzahlMaterialien

    ' The order is person, culture, activity, material, so person 1's rows for this location come
    ' first.
    For lngLaufPersonen = 1 To Eingabedaten.AnzahlPersonen
      'alle Standorte der ausgewählten Kultur berücksichtigen, Filter nach Kategorie wird erst späte gemacht.
      For i = 1 To DatenAuswahlKulturAutoKultur.AnzahlDaten
        lngZeilenAnfang = lngZaehler + 1
        'Flächen
        lngBelegteFlaeche = BelegteFlaeche(DatenAuswahlKulturAutoKultur(i).Key, Eingabedaten.Standorte(intDatenAuswahlStandortNr).Key, Eingabedaten.Datum)
        ' Area of each found culture at this fixed location on the entry date.
        For lngLaufTaetigkeiten = 1 To Eingabedaten.AnzahlTaetigkeiten
          For lngLaufMaterialien = 1 To Eingabedaten.AnzahlMaterialien
            lngZaehler = lngZaehler + 1
            ReDim Preserve Taetigkeiten(lngZaehler)
            ReDim Preserve TaetigkeitenIDs(lngZaehler)

            Taetigkeiten(lngZaehler).Person = Eingabedaten.Personen(lngLaufPersonen).Text
            TaetigkeitenIDs(lngZaehler).Person = Eingabedaten.Personen(lngLaufPersonen).Key

            Taetigkeiten(lngZaehler).Kultur = DatenAuswahlKulturAutoKultur(i).Text
            TaetigkeitenIDs(lngZaehler).Kultur = DatenAuswahlKulturAutoKultur(i).Key

            Taetigkeiten(lngZaehler).Standort = Eingabedaten.Standorte(intDatenAuswahlStandortNr).Text
            TaetigkeitenIDs(lngZaehler).Standort = Eingabedaten.Standorte(intDatenAuswahlStandortNr).Key

            Taetigkeiten(lngZaehler).Flaeche = lngBelegteFlaeche & " m²"
            TaetigkeitenIDs(lngZaehler).Flaeche = lngBelegteFlaeche

            If Taetigkeiten(lngZaehler).Flaeche = "0 m²" Then blnZeitLaengeBerechnen = False

            Taetigkeiten(lngZaehler).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Text
            TaetigkeitenIDs(lngZaehler).Taetigkeit = Eingabedaten.Taetigkeiten(lngLaufTaetigkeiten).Key

            Taetigkeiten(lngZaehler).Material = Eingabedaten.Materialien(lngLaufMaterialien).Text
            Taetigkeiten(lngZaehler).MaterialVE = Eingabedaten.Materialien(lngLaufMaterialien).VE
            TaetigkeitenIDs(lngZaehler).Material = Eingabedaten.Materialien(lngLaufMaterialien).Key
            TaetigkeitenIDs(lngZaehler).MaterialAmount = Eingabedaten.Materialien(lngLaufMaterialien).Amount

            Taetigkeiten(lngZaehler).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text
            TaetigkeitenIDs(lngZaehler).Erlaeuterung = Eingabedaten.Bemerkungen(1).Text

            Taetigkeiten(lngZaehler).Datum = Eingabedaten.Datum
            TaetigkeitenIDs(lngZaehler).Datum = Eingabedaten.Datum

            'Auswahl Standort - auto Kultur, wird die Zeit zunächst gleich aufgeteilt
            TaetigkeitenIDs(lngZaehler).Zeit = Eingabedaten.Zeitdauer / (Eingabedaten.AnzahlStandorte * DatenAuswahlKulturAutoKultur.AnzahlDaten * Eingabedaten.AnzahlTaetigkeiten * Eingabedaten.AnzahlMaterialien)
            ' The share set just above divides Zeitdauer by AnzahlStandorte, this location's
            ' culture count, the activities and the materials, so each given location gets
            ' 1/AnzahlStandorte of the duration per person. Example: 2 locations, this one with 3
            ' cultures, 1 activity and 2 materials: 6 h / (2 × 3 × 1 × 2) = 0.5 h per row, 3 h for
            ' the location.
            Taetigkeiten(lngZaehler).Zeit = Math.Round(TaetigkeitenIDs(lngZaehler).Zeit, 3) & " h"

            ' Own ID per row, as in the main loop.
            TaetigkeitenIDs(lngZaehler).ID = Zusatzfunktionen.ErstelleID()

          Next
        Next
      Next
      lngZeilenEnde = lngZaehler
    Next

    ' As in the culture variant, both loops start at row 1. The times of rows built for earlier
    ' locations are recomputed too, with the area total taken over the first lngZaehler /
    ' AnzahlPersonen rows.
    If blnZeitLaengeBerechnen Then
      'bei Zeitaufteilung nach Flächenanteil
      'hier immer wenn Flächen vorhanden
      For i As Long = 1 To lngZaehler / Eingabedaten.AnzahlPersonen
        lngGesamtFlaeche = lngGesamtFlaeche + CLng(Taetigkeiten(i).Flaeche.Substring(0, Taetigkeiten(i).Flaeche.Length - 2))
      Next
      'siehe obere zwar < -mehrere Gleichungen
      For i = 1 To lngZaehler
        TaetigkeitenIDs(i).Zeit = Eingabedaten.Zeitdauer * CLng(Taetigkeiten(i).Flaeche.Substring(0, Taetigkeiten(i).Flaeche.Length - 2)) / lngGesamtFlaeche
        Taetigkeiten(i).Zeit = Math.Round(TaetigkeitenIDs(i).Zeit, 3) & " h"
      Next
    End If

  End Sub

  ''' <summary>
  ''' Adds the cultures of one location to the form-wide KulturenAuswahl: those with
  ''' Gliederungspunkt = 0 in the table filled for datAnzeigeDatum, sorted by name.
  ''' AZTaetigkeitenDatenSammeln reads the count after calling this for every location. If Select
  ''' fails, nothing is added.
  ''' </summary>
  Private Sub AutoKulturenZaehlen(ByVal intDatenAuswahlStandortNr As Integer)

    Dim lngLaufKulturen, lngAnzahlStandorte As Long
    Dim VariablenAuswahlSpalte, StandortKategorieSpalte As String
    Dim intAuswahlNummer As Integer
    Dim DatenAuswahlStandortAutoKultur As New clsDatenAuswahl
    Dim tblKulturen As New DataTable

    'Variablen für Kulturenauswahl

    DatenAuswahlStandortAutoKultur.Add(Eingabedaten.Standorte(intDatenAuswahlStandortNr).Key, Eingabedaten.Standorte(intDatenAuswahlStandortNr).Text, 0, "")

    DatenSammelnKulturenStandortSpezifisch(tblKulturen, DatenAuswahlStandortAutoKultur, datAnzeigeDatum)

    'Filtern: eigentlich nur Standorte anzeigen die für die gewählte Einstellung gelten
    Dim strFilterExpressionKulturen, strSortOrderKulturen As String
    Dim drKulturen() As DataRow
    Dim intNumberOfRows As Integer
    strFilterExpressionKulturen = "Gliederungspunkt = 0"
    strSortOrderKulturen = "Kulturname ASC"
    Try
      drKulturen = tblKulturen.Select(strFilterExpressionKulturen, strSortOrderKulturen)
    Catch ex As Exception
      Exit Sub
    End Try
    intNumberOfRows = drKulturen.GetUpperBound(0) + 1  'Anzahl der Datensätze. Option Base 0

    'Standortkategorien aus Datensätzen herausfiltern
    For lngLaufKulturen = 0 To intNumberOfRows - 1
      'für alle Kulturen, die für einen Standort gelten, zählen und Kategoriebezeichnungen erfassen
      KulturenAuswahl.Add(Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufKulturen, "KulturID")), Zusatzfunktionen.AuslesenRows(drKulturen, lngLaufKulturen, "Kulturname"), 0, "")
    Next

  End Sub


  ''' <summary>
  ''' Builds the check display from Taetigkeiten: heading labels in panEingabe and, per row, a panel
  ''' in panScrollAnzeige. Each panel holds one label per shown category, the date and duration
  ''' halves, and a separator line. It adds new controls each time it runs, and
  ''' DatenAnzeigeAnNeueGroesseAnpassen later repositions these same controls.
  ''' </summary>
  Private Sub TaetigkeitenAnzeigen()
    Dim lngLaufZeilen, lngLaufZeilen2 As Integer
    Dim inthPanHoehe, intLaengepanzeile As Integer

    Dim intSpaltenPosition(0) As Integer
    Dim intAnzahlSpaltenumbruch, intSpaltenzaehler As Integer
    Dim fontUeberschrift As Font

    'prüfen ob vScrollbar eingeblendet werden muss
    inthPanHoehe = 24 'Panelhöhe
    intLaengepanzeile = 0
    intLaengepanzeile = inthPanHoehe * Taetigkeiten.GetUpperBound(0)

    If intLaengepanzeile > panHauptAnzeige.Height Then  'Zeile länger als Panel
      panScrollAnzeige.Width = panHauptAnzeige.Width - vscKontrollAnzeige.Width
      vscKontrollAnzeige.Left = panHauptAnzeige.Width - vscKontrollAnzeige.Width
      vscKontrollAnzeige.Height = panHauptAnzeige.Height
      vscKontrollAnzeige.Maximum = (Taetigkeiten.GetUpperBound(0)) * 2
      vscKontrollAnzeige.Visible = True
    Else
      panScrollAnzeige.Width = panHauptAnzeige.Width
      vscKontrollAnzeige.Visible = False
    End If


    'Überschriften Anzeige
    'Spaltenpositionen anpassen
    For lngLaufZeilen = 1 To 8
      ReDim Preserve intSpaltenPosition(lngLaufZeilen)

      intSpaltenPosition(lngLaufZeilen) = (panScrollAnzeige.Width) / (KategorienDaten.AnzahlAngezeigterKategorien + 1) * (lngLaufZeilen - 1)
    Next

    ' Bold copy of the form font, shared by all headings.
    fontUeberschrift = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)

    intSpaltenzaehler = 0

    ' Headings sit in panEingabe above the scrolled area, so panHauptAnzeige.Left is added to line
    ' them up with the cells, whose positions are relative to panScrollAnzeige. The texts come
    ' from Ueberschrift in index order, while the cells below follow the fixed order person,
    ' culture, location, activity, material, remark. Heading and cell match only if Ueberschrift
    ' lists the shown categories in that order.
    For lngLaufZeilen = 1 To KategorienDaten.AnzahlAngezeigterKategorien
      intSpaltenzaehler = intSpaltenzaehler + 1
      ReDim Preserve lblAnzeigeUeberschrift(intSpaltenzaehler)
      lblAnzeigeUeberschrift(intSpaltenzaehler) = New Label
      panEingabe.Controls.Add(lblAnzeigeUeberschrift(intSpaltenzaehler))
      lblAnzeigeUeberschrift(intSpaltenzaehler).TextAlign = ContentAlignment.TopLeft
      lblAnzeigeUeberschrift(intSpaltenzaehler).Font = fontUeberschrift
      lblAnzeigeUeberschrift(intSpaltenzaehler).Visible = True
      lblAnzeigeUeberschrift(intSpaltenzaehler).AutoSize = False
      lblAnzeigeUeberschrift(intSpaltenzaehler).AutoEllipsis = True
      lblAnzeigeUeberschrift(intSpaltenzaehler).Top = 13
      lblAnzeigeUeberschrift(intSpaltenzaehler).Left = panHauptAnzeige.Left + intSpaltenPosition(intSpaltenzaehler)
      lblAnzeigeUeberschrift(intSpaltenzaehler).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      lblAnzeigeUeberschrift(intSpaltenzaehler).Height = inthPanHoehe
      lblAnzeigeUeberschrift(intSpaltenzaehler).Text = KategorienDaten.Ueberschrift(lngLaufZeilen)

    Next

    ' The last column is split in half: the date heading sits over the left half and the duration
    ' heading over the right, matching lblZeit and lblDatum in each row.
    intSpaltenzaehler = intSpaltenzaehler + 1
    ReDim Preserve lblAnzeigeUeberschrift(intSpaltenzaehler)
    lblAnzeigeUeberschrift(intSpaltenzaehler) = New Label
    panEingabe.Controls.Add(lblAnzeigeUeberschrift(intSpaltenzaehler))
    lblAnzeigeUeberschrift(intSpaltenzaehler).TextAlign = ContentAlignment.TopRight
    lblAnzeigeUeberschrift(intSpaltenzaehler).Font = fontUeberschrift
    lblAnzeigeUeberschrift(intSpaltenzaehler).Visible = True
    lblAnzeigeUeberschrift(intSpaltenzaehler).AutoSize = False
    lblAnzeigeUeberschrift(intSpaltenzaehler).AutoEllipsis = True
    lblAnzeigeUeberschrift(intSpaltenzaehler).Top = 13
    lblAnzeigeUeberschrift(intSpaltenzaehler).Left = panHauptAnzeige.Left + intSpaltenPosition(intSpaltenzaehler)
    lblAnzeigeUeberschrift(intSpaltenzaehler).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
    lblAnzeigeUeberschrift(intSpaltenzaehler).Height = inthPanHoehe
    lblAnzeigeUeberschrift(intSpaltenzaehler).Text = My.Resources.TexteAllgemein.DatumName

    ReDim Preserve lblAnzeigeUeberschrift(intSpaltenzaehler + 1)
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1) = New Label
    panEingabe.Controls.Add(lblAnzeigeUeberschrift(intSpaltenzaehler + 1))
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).TextAlign = ContentAlignment.TopRight
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Font = fontUeberschrift
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Visible = True
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).AutoSize = False
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).AutoEllipsis = True
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Top = 13
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Left = panHauptAnzeige.Left + intSpaltenPosition(intSpaltenzaehler) + (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Height = inthPanHoehe
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Text = My.Resources.TexteAllgemein.ZeitdauerName

    'für jede Zeile in Tabelle einzelne Tätigkeiten, zuordnen
    'Spalten erfassen
    For lngLaufZeilen = 1 To Taetigkeiten.GetUpperBound(0)

      ' Each row panel is placed directly below the previous one, and after the loop the scroll
      ' panel height is taken from the last panel's bottom edge.
      ReDim Preserve panZeile(lngLaufZeilen)

      'Zeilenpanel erzeugen
      panZeile(lngLaufZeilen) = New Panel
      panScrollAnzeige.Controls.Add(panZeile(lngLaufZeilen))
      panZeile(lngLaufZeilen).Visible = True
      panZeile(lngLaufZeilen).Left = 0
      panZeile(lngLaufZeilen).Height = inthPanHoehe
      panZeile(lngLaufZeilen).Width = panScrollAnzeige.Width
      If lngLaufZeilen = 1 Then
        panZeile(lngLaufZeilen).Top = 0
      Else
        panZeile(lngLaufZeilen).Top = panZeile(lngLaufZeilen - 1).Top + panZeile(lngLaufZeilen - 1).Height
      End If

      intSpaltenzaehler = 0
      'zugeordnete Zelle in Zeilenpanel erstellen und positionieren

      If KategorienDaten.AnzeigePersonal Then
        ' The column counter advances only for shown categories, so hidden ones leave no gap.
        ' DatenAnzeigeAnNeueGroesseAnpassen has to walk the same flags in the same order.
        intSpaltenzaehler = intSpaltenzaehler + 1

        ReDim Preserve lblPerson(lngLaufZeilen)
        lblPerson(lngLaufZeilen) = New Label
        panZeile(lngLaufZeilen).Controls.Add(lblPerson(lngLaufZeilen))
        lblPerson(lngLaufZeilen).TextAlign = ContentAlignment.TopLeft
        lblPerson(lngLaufZeilen).Visible = True
        lblPerson(lngLaufZeilen).AutoSize = False
        lblPerson(lngLaufZeilen).AutoEllipsis = True
        lblPerson(lngLaufZeilen).Top = 3
        lblPerson(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblPerson(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
        lblPerson(lngLaufZeilen).Height = inthPanHoehe
        lblPerson(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Person
        ' AutoEllipsis cuts long texts, so the tooltip carries the full text; the same holds for
        ' each cell below.
        ttiKompletteAnzeige.SetToolTip(lblPerson(lngLaufZeilen), lblPerson(lngLaufZeilen).Text)
      End If

      If KategorienDaten.AnzeigeKulturen Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        ReDim Preserve lblKultur(lngLaufZeilen)
        lblKultur(lngLaufZeilen) = New Label
        panZeile(lngLaufZeilen).Controls.Add(lblKultur(lngLaufZeilen))
        lblKultur(lngLaufZeilen).TextAlign = ContentAlignment.TopLeft
        lblKultur(lngLaufZeilen).Visible = True
        lblKultur(lngLaufZeilen).AutoSize = False
        lblKultur(lngLaufZeilen).AutoEllipsis = True
        lblKultur(lngLaufZeilen).Top = 3
        lblKultur(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblKultur(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
        lblKultur(lngLaufZeilen).Height = inthPanHoehe
        lblKultur(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Kultur
        ttiKompletteAnzeige.SetToolTip(lblKultur(lngLaufZeilen), lblKultur(lngLaufZeilen).Text)
      End If

      If KategorienDaten.AnzeigeStandorte Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        ReDim Preserve lblStandort(lngLaufZeilen)
        lblStandort(lngLaufZeilen) = New Label
        panZeile(lngLaufZeilen).Controls.Add(lblStandort(lngLaufZeilen))
        lblStandort(lngLaufZeilen).TextAlign = ContentAlignment.TopLeft
        lblStandort(lngLaufZeilen).Visible = True
        lblStandort(lngLaufZeilen).AutoSize = False
        lblStandort(lngLaufZeilen).AutoEllipsis = True
        lblStandort(lngLaufZeilen).Top = 3
        lblStandort(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblStandort(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
        lblStandort(lngLaufZeilen).Height = inthPanHoehe
        lblStandort(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Standort
        ttiKompletteAnzeige.SetToolTip(lblStandort(lngLaufZeilen), lblStandort(lngLaufZeilen).Text)
      End If

      If KategorienDaten.AnzeigeTaetigkeiten Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        ReDim Preserve lblTaetigkeiten(lngLaufZeilen)
        lblTaetigkeiten(lngLaufZeilen) = New Label
        panZeile(lngLaufZeilen).Controls.Add(lblTaetigkeiten(lngLaufZeilen))
        lblTaetigkeiten(lngLaufZeilen).TextAlign = ContentAlignment.TopLeft
        lblTaetigkeiten(lngLaufZeilen).Visible = True
        lblTaetigkeiten(lngLaufZeilen).AutoSize = False
        lblTaetigkeiten(lngLaufZeilen).AutoEllipsis = True
        lblTaetigkeiten(lngLaufZeilen).Top = 3
        lblTaetigkeiten(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblTaetigkeiten(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
        lblTaetigkeiten(lngLaufZeilen).Height = inthPanHoehe
        lblTaetigkeiten(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Taetigkeit
        ttiKompletteAnzeige.SetToolTip(lblTaetigkeiten(lngLaufZeilen), lblTaetigkeiten(lngLaufZeilen).Text)
      End If

      If KategorienDaten.AnzeigeMaterial Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        ReDim Preserve lblMaterial(lngLaufZeilen)
        lblMaterial(lngLaufZeilen) = New Label
        panZeile(lngLaufZeilen).Controls.Add(lblMaterial(lngLaufZeilen))
        lblMaterial(lngLaufZeilen).TextAlign = ContentAlignment.TopLeft
        lblMaterial(lngLaufZeilen).Visible = True
        lblMaterial(lngLaufZeilen).AutoSize = False
        lblMaterial(lngLaufZeilen).AutoEllipsis = True
        lblMaterial(lngLaufZeilen).Top = 3
        lblMaterial(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblMaterial(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
        lblMaterial(lngLaufZeilen).Height = inthPanHoehe
        ' MaterialAufteilen leaves MaterialAmount empty for zero amounts. Otherwise the share and
        ' its unit are shown in parentheses after the material.
        If Taetigkeiten(lngLaufZeilen).MaterialAmount <> "" Then
          lblMaterial(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Material & "  (" & Taetigkeiten(lngLaufZeilen).MaterialAmount & ")"
        Else
          lblMaterial(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Material
        End If
        ttiKompletteAnzeige.SetToolTip(lblMaterial(lngLaufZeilen), lblMaterial(lngLaufZeilen).Text)
      End If

      If KategorienDaten.AnzeigeBemerkungen Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        ReDim Preserve lblBemerkungen(lngLaufZeilen)
        lblBemerkungen(lngLaufZeilen) = New Label
        panZeile(lngLaufZeilen).Controls.Add(lblBemerkungen(lngLaufZeilen))
        lblBemerkungen(lngLaufZeilen).TextAlign = ContentAlignment.TopLeft
        lblBemerkungen(lngLaufZeilen).Visible = True
        lblBemerkungen(lngLaufZeilen).AutoSize = False
        lblBemerkungen(lngLaufZeilen).AutoEllipsis = True
        lblBemerkungen(lngLaufZeilen).Top = 3
        lblBemerkungen(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblBemerkungen(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
        lblBemerkungen(lngLaufZeilen).Height = inthPanHoehe
        lblBemerkungen(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Erlaeuterung
        ttiKompletteAnzeige.SetToolTip(lblBemerkungen(lngLaufZeilen), lblBemerkungen(lngLaufZeilen).Text)
      End If

      ' Last column: lblZeit gets the country-specific date in the left half, and lblDatum gets
      ' the rounded duration text in the right half.
      intSpaltenzaehler = intSpaltenzaehler + 1
      ReDim Preserve lblZeit(lngLaufZeilen)
      lblZeit(lngLaufZeilen) = New Label
      panZeile(lngLaufZeilen).Controls.Add(lblZeit(lngLaufZeilen))
      lblZeit(lngLaufZeilen).TextAlign = ContentAlignment.TopRight
      lblZeit(lngLaufZeilen).Visible = True
      lblZeit(lngLaufZeilen).AutoSize = False
      lblZeit(lngLaufZeilen).AutoEllipsis = True
      lblZeit(lngLaufZeilen).Top = 3
      lblZeit(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
      lblZeit(lngLaufZeilen).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
      lblZeit(lngLaufZeilen).Height = inthPanHoehe
      lblZeit(lngLaufZeilen).Text = Zusatzfunktionen.LaenderspezifischesDatum(Taetigkeiten(lngLaufZeilen).Datum)

      ReDim Preserve lblDatum(lngLaufZeilen)
      lblDatum(lngLaufZeilen) = New Label
      panZeile(lngLaufZeilen).Controls.Add(lblDatum(lngLaufZeilen))
      lblDatum(lngLaufZeilen).TextAlign = ContentAlignment.TopRight
      lblDatum(lngLaufZeilen).Visible = True
      lblDatum(lngLaufZeilen).AutoSize = False
      lblDatum(lngLaufZeilen).AutoEllipsis = True
      lblDatum(lngLaufZeilen).Top = 3
      lblDatum(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler) + ((intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2)
      lblDatum(lngLaufZeilen).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
      lblDatum(lngLaufZeilen).Height = inthPanHoehe
      lblDatum(lngLaufZeilen).Text = Taetigkeiten(lngLaufZeilen).Zeit

      'Zeilenabstandszeile erstellen
      ReDim Preserve picTrenner(lngLaufZeilen)
      ' A 1-px light-gray line at the bottom edge of the row panel. BringToFront keeps it above
      ' the labels, which reach from 3 px down past the panel edge.
      picTrenner(lngLaufZeilen) = New PictureBox
      panZeile(lngLaufZeilen).Controls.Add(picTrenner(lngLaufZeilen))
      picTrenner(lngLaufZeilen).BackColor = Color.LightGray
      picTrenner(lngLaufZeilen).Visible = True
      picTrenner(lngLaufZeilen).Top = panZeile(lngLaufZeilen).Height - 1
      picTrenner(lngLaufZeilen).Left = 0
      picTrenner(lngLaufZeilen).Width = panZeile(lngLaufZeilen).Width
      picTrenner(lngLaufZeilen).Height = 1
      picTrenner(lngLaufZeilen).BringToFront()


    Next

    ' After the loop lngLaufZeilen is one past the last row. Without rows (a culture with no
    ' location assigned) there is no row panel to measure.
    If lngLaufZeilen > 1 Then panScrollAnzeige.Height = panZeile(lngLaufZeilen - 1).Top + panZeile(lngLaufZeilen - 1).Height
    ' The main panel stays hidden from Load until the rows are in place.
    panHauptAnzeige.Visible = True


  End Sub

  ''' <summary>
  ''' Recomputes scrollbar, column positions and widths for the current size, moving the labels and
  ''' panels TaetigkeitenAnzeigen created without creating new ones. It uses the same formulas and
  ''' KategorienDaten flags as at creation, so those must not change in between.
  ''' </summary>
  Private Sub DatenAnzeigeAnNeueGroesseAnpassen()
    Dim lngLaufZeilen, lngLaufZeilen2 As Integer
    Dim inthPanHoehe, intLaengepanzeile As Integer
    Dim intSpaltenPosition(0) As Integer
    Dim intAnzahlSpaltenumbruch, intSpaltenzaehler As Integer
    Dim fontUeberschrift As Font

    inthPanHoehe = 24 'Panelhöhe
    intLaengepanzeile = 0

    ' Before TaetigkeitenAnzeigen has run only element 0 exists, for example on a Resize during
    ' loading, so there is nothing to move.
    If lblAnzeigeUeberschrift.GetUpperBound(0) = 0 Then Exit Sub

    intLaengepanzeile = inthPanHoehe * Taetigkeiten.GetUpperBound(0)
    'prüfen ob vScrollbar eingeblendet werden muss
    If intLaengepanzeile > panHauptAnzeige.Height Then  'Zeile länger als Panel
      panScrollAnzeige.Width = panHauptAnzeige.Width - vscKontrollAnzeige.Width
      vscKontrollAnzeige.Left = panHauptAnzeige.Width - vscKontrollAnzeige.Width
      vscKontrollAnzeige.Height = panHauptAnzeige.Height
      vscKontrollAnzeige.Maximum = (Taetigkeiten.GetUpperBound(0)) * 2
      vscKontrollAnzeige.Visible = True
    Else
      panScrollAnzeige.Width = panHauptAnzeige.Width
      vscKontrollAnzeige.Visible = False
    End If


    'Überschriften Anzeige
    'Spaltenpositionen anpassen
    For lngLaufZeilen = 1 To 8
      ReDim Preserve intSpaltenPosition(lngLaufZeilen)
      intSpaltenPosition(lngLaufZeilen) = (panScrollAnzeige.Width) / (KategorienDaten.AnzahlAngezeigterKategorien + 1) * (lngLaufZeilen - 1)
    Next

    intSpaltenzaehler = 0

    For lngLaufZeilen = 1 To KategorienDaten.AnzahlAngezeigterKategorien
      intSpaltenzaehler = intSpaltenzaehler + 1
      lblAnzeigeUeberschrift(intSpaltenzaehler).Left = panHauptAnzeige.Left + intSpaltenPosition(intSpaltenzaehler)
      lblAnzeigeUeberschrift(intSpaltenzaehler).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
    Next

    intSpaltenzaehler = intSpaltenzaehler + 1
    lblAnzeigeUeberschrift(intSpaltenzaehler).Left = panHauptAnzeige.Left + intSpaltenPosition(intSpaltenzaehler)
    lblAnzeigeUeberschrift(intSpaltenzaehler).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2

    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Left = panHauptAnzeige.Left + intSpaltenPosition(intSpaltenzaehler) + (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
    lblAnzeigeUeberschrift(intSpaltenzaehler + 1).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2

    'für jede Zeile in der Tabelle einzelne Tätigkeiten, zuordnen
    'Spalten erfassen
    For lngLaufZeilen = 1 To Taetigkeiten.GetUpperBound(0)

      'Zeilenpanel anpassen
      panZeile(lngLaufZeilen).Left = 0
      ' Only horizontal values change here. Row tops and heights stay as created, so the scroll
      ' panel height set then remains valid.
      panZeile(lngLaufZeilen).Width = panScrollAnzeige.Width

      intSpaltenzaehler = 0
      'zugeordnete Zelle in Zeilenpanel positionieren

      If KategorienDaten.AnzeigePersonal Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        lblPerson(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblPerson(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      End If

      If KategorienDaten.AnzeigeKulturen Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        lblKultur(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblKultur(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      End If

      If KategorienDaten.AnzeigeStandorte Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        lblStandort(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblStandort(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      End If

      If KategorienDaten.AnzeigeTaetigkeiten Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        lblTaetigkeiten(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblTaetigkeiten(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      End If

      If KategorienDaten.AnzeigeMaterial Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        lblMaterial(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblMaterial(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      End If

      If KategorienDaten.AnzeigeBemerkungen Then
        intSpaltenzaehler = intSpaltenzaehler + 1

        lblBemerkungen(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
        lblBemerkungen(lngLaufZeilen).Width = intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)
      End If

      intSpaltenzaehler = intSpaltenzaehler + 1

      lblZeit(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler)
      lblZeit(lngLaufZeilen).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2
      lblDatum(lngLaufZeilen).Left = intSpaltenPosition(intSpaltenzaehler) + ((intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2)
      lblDatum(lngLaufZeilen).Width = (intSpaltenPosition(intSpaltenzaehler + 1) - intSpaltenPosition(intSpaltenzaehler)) / 2

      picTrenner(lngLaufZeilen).Left = 0
      picTrenner(lngLaufZeilen).Width = panZeile(lngLaufZeilen).Width
      picTrenner(lngLaufZeilen).BringToFront()


    Next

  End Sub

  ''' <summary>
  ''' Shows all entries of the five selection lists in one message box as "text / key", one per
  ''' line, with blank lines between the lists.
  ''' </summary>
  Private Sub Kurzanzeige_Ausgewaehltedaten()
    Dim i As Integer
    Dim lngbox1 As Long
    Dim lngBox2 As String

    lngBox2 = ""
    For i = 1 To Eingabedaten.AnzahlPersonen
      lngBox2 = lngBox2 & Eingabedaten.Personen(i).Text & " / " & Eingabedaten.Personen(i).Key & vbCr
    Next
    lngBox2 = lngBox2 & vbCr & vbCr

    For i = 1 To Eingabedaten.AnzahlKulturen
      lngBox2 = lngBox2 & Eingabedaten.Kulturen(i).Text & " / " & Eingabedaten.Kulturen(i).Key & vbCr
    Next
    lngBox2 = lngBox2 & vbCr & vbCr

    For i = 1 To Eingabedaten.AnzahlStandorte
      lngBox2 = lngBox2 & Eingabedaten.Standorte(i).Text & " / " & Eingabedaten.Standorte(i).Key & vbCr
    Next
    lngBox2 = lngBox2 & vbCr & vbCr

    For i = 1 To Eingabedaten.AnzahlTaetigkeiten
      lngBox2 = lngBox2 & Eingabedaten.Taetigkeiten(i).Text & " / " & Eingabedaten.Taetigkeiten(i).Key & vbCr
    Next
    lngBox2 = lngBox2 & vbCr & vbCr

    For i = 1 To Eingabedaten.AnzahlMaterialien
      lngBox2 = lngBox2 & Eingabedaten.Materialien(i).Text & " / " & Eingabedaten.Materialien(i).Key & vbCr
    Next

    MsgBox(lngBox2)

  End Sub

  ''' <summary>
  ''' The wheel moves the scrollbar by 2 per notch. It is clamped to 0 at the top and, at the
  ''' bottom, to Maximum − LargeChange + SmallChange, the value the ValueChanged handler treats as
  ''' fully scrolled. Example: Maximum 60, LargeChange 10, SmallChange 1 gives steps of 2 up to 48,
  ''' then a jump to 51.
  ''' </summary>
  Private Sub frmBeTaKontrolleEingabe_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

    If vscKontrollAnzeige.Visible = True Then
      If e.Delta < 1 Then
        If vscKontrollAnzeige.Value < vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange - 3 Then
          vscKontrollAnzeige.Value += 2
        Else
          vscKontrollAnzeige.Value = vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange
        End If
      Else
        If vscKontrollAnzeige.Value > 2 Then
          vscKontrollAnzeige.Value -= 2
        Else
          vscKontrollAnzeige.Value = 0
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Any size change reflows buttons, panels and rows.
  ''' </summary>
  Private Sub frmBeTaKontrolleEingabe_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    AenderungFormGroesse()
  End Sub

  ''' <summary>
  ''' Chooses button font and size by TouchscreenModus and right-aligns Save and Back in the footer
  ''' with intRand between them. panHauptAnzeige fills panEingabe with the same margin on both
  ''' sides; for example 1000 px wide with Left 12 gives 976 px. The scroll panel narrows by the
  ''' scrollbar width only while the scrollbar is visible.
  ''' </summary>
  Public Sub AenderungFormGroesse()

    lblUeberschrift.Width = panKopf.Width

    Dim fontbefehle As Font

    If Not blnTouchscreenModus Then
      fontbefehle = New Font(cmdSpeichernKo.Font.Name, 10, cmdSpeichernKo.Font.Style)
      cmdSpeichernKo.Font = fontbefehle
      cmdZurueck.Font = fontbefehle

      cmdSpeichernKo.Width = 207
      cmdSpeichernKo.Height = 37
      cmdZurueck.Width = 207
      cmdZurueck.Height = 37
    Else
      fontbefehle = New Font(cmdSpeichernKo.Font.Name, 16, cmdSpeichernKo.Font.Style)
      cmdSpeichernKo.Font = fontbefehle
      cmdZurueck.Font = fontbefehle
      cmdSpeichernKo.Width = 307
      cmdSpeichernKo.Height = 75
      cmdZurueck.Width = 307
      cmdZurueck.Height = 75
    End If

    cmdSpeichernKo.Left = panFuss.Width - cmdSpeichernKo.Width - intRand
    cmdZurueck.Left = cmdSpeichernKo.Left - cmdZurueck.Width - intRand

    panHauptAnzeige.Width = panEingabe.Width - 2 * panHauptAnzeige.Left
    panHauptAnzeige.Height = panEingabe.Height - 2 * panHauptAnzeige.Top

    If vscKontrollAnzeige.Visible Then
      vscKontrollAnzeige.Left = panHauptAnzeige.Width - vscKontrollAnzeige.Width
      vscKontrollAnzeige.Height = panHauptAnzeige.Height
      panScrollAnzeige.Width = panHauptAnzeige.Width - vscKontrollAnzeige.Width
    Else
      panScrollAnzeige.Width = panHauptAnzeige.Width
    End If

    ' Then the rows follow the new widths. Before the first display this returns at once.
    DatenAnzeigeAnNeueGroesseAnpassen()

  End Sub

  Private Sub cmdSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichernKo.Click
    SpeichernUndSchliessen()
  End Sub

  ''' <summary>
  ''' Saving comes first, then AllesLoeschen lets listeners clear their input, then the form closes.
  ''' When an insert failed, TaetigkeitenSpeichern reports it and the input and the form stay.
  ''' </summary>
  Private Sub SpeichernUndSchliessen()
    If Not TaetigkeitenSpeichern() Then Exit Sub
    RaiseEvent AllesLoeschen()
    Me.Close()
  End Sub

  ''' <summary>
  ''' Removes only the placeholder entries that AZTaetigkeitenDatenSammeln may have added (key 1000
  ''' in the lists, key 0 in the remarks), then closes without raising AllesLoeschen, so the user's
  ''' input remains. The row-count warnings call it too.
  ''' </summary>
  Private Sub cmdZurueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZurueck.Click
    ' "alle Eingaben löschen" ausführen
    Eingabedaten.Personen.Delete(1000)
    Eingabedaten.Kulturen.Delete(1000)
    Eingabedaten.Standorte.Delete(1000)
    Eingabedaten.Taetigkeiten.Delete(1000)
    Eingabedaten.Materialien.Delete(1000)
    Eingabedaten.Bemerkungen.Delete(0)
    Me.Close()

  End Sub

  ''' <summary>
  ''' Rows are always built. strEingabeModus decides whether they are shown or saved at once. Any
  ''' value other than "Maus" or "Barcode" builds them but neither shows nor saves them. When the
  ''' form was closed while the rows were built (a warning about too many rows), nothing follows.
  ''' </summary>
  Public Sub DatenSammelnUndAnzeigen()
    AZTaetigkeitenDatenSammeln()
    If IsDisposed Then Exit Sub

    ' Rows are shown or saved per input mode. With the check window off for that mode, they go
    ' straight to SpeichernUndSchliessen without being shown.
    Select Case strEingabeModus
      Case "Maus"
        If Einstellungen.KontrollfensterZeigenMaus Then
          TaetigkeitenAnzeigen()
          'zusätzlich auto zeit starten
          If Einstellungen.KontrollfensterAutoSpeichernMaus Then
            ' The setting is in seconds and the timer works in milliseconds, so 5 becomes 5000 ms.
            timAutoSpeichern.Interval = Einstellungen.KontrollfensterAutoZeitMaus * 1000
            timAutoSpeichern.Enabled = True
          End If

        Else
          SpeichernUndSchliessen()

        End If

      Case "Barcode"
        If Einstellungen.KontrollfensterZeigenBarcode Then
          TaetigkeitenAnzeigen()
          If Einstellungen.KontrollfensterAutoSpeichernBarcode Then
            timAutoSpeichern.Interval = Einstellungen.KontrollfensterAutoZeitBarcode * 1000
            timAutoSpeichern.Enabled = True
          End If

        Else
          SpeichernUndSchliessen()
        End If

      Case Else

    End Select
  End Sub

  ''' <summary>
  ''' Moves the content up by its hidden height in proportion to the scroll value: Top = −(content −
  ''' view) × Value / (Maximum − LargeChange + SmallChange). Example: content 720 px, view 500 px,
  ''' Maximum 60, LargeChange 10, SmallChange 1; Value 51 gives Top −220, showing the last row at
  ''' the bottom, and Value 0 gives Top 0.
  ''' </summary>
  Private Sub vscKontrollAnzeige_ValueChanged(sender As Object, e As EventArgs) Handles vscKontrollAnzeige.ValueChanged
    panScrollAnzeige.Top = (0 - (panScrollAnzeige.Height - panHauptAnzeige.Height)) * vscKontrollAnzeige.Value / (vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange)
  End Sub

  ''' <summary>
  ''' Same wheel stepping and limits as the form's MouseWheel handler.
  ''' </summary>
  Private Sub ScrollAnzeige_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
    If vscKontrollAnzeige.Visible = True Then
      If e.Delta < 1 Then
        If vscKontrollAnzeige.Value < vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange - 3 Then
          vscKontrollAnzeige.Value += 2
        Else
          vscKontrollAnzeige.Value = vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange
        End If
      Else
        If vscKontrollAnzeige.Value > 2 Then
          vscKontrollAnzeige.Value -= 2
        Else
          vscKontrollAnzeige.Value = 0
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Inserts every row of TaetigkeitenIDs with one shared entry ID and returns False if any insert
  ''' failed. Without blnProdisModus the rows go to taetigkeiten with all keys, location, entry ID
  ''' and row ID. Otherwise they go to Work without location or IDs, with every value quoted. Failed
  ''' inserts do not stop the loop, so False can follow after some of the rows were stored.
  ''' </summary>
  Private Function TaetigkeitenSpeichern() As Boolean

    Dim i As Integer
    Dim strDBSpeichern As String

    Dim blnEintragOK As Boolean = True
    Dim strLetzterEintragsID As String

    ' One ID for the whole entry, written into every row as EingabeID and kept in
    ' strLetzteEingabeID.
    strLetzterEintragsID = Zusatzfunktionen.ErstelleID()
    strLetzteEingabeID = strLetzterEintragsID

    If Not blnProdisModus Then
      For i = 1 To TaetigkeitenIDs.GetUpperBound(0)

        ' Numeric amounts and times pass through PunktAusKomma, the date through MySQLDate and the
        ' change time (the moment of saving) through MySQLDateTime. The remark goes through
        ' SQLText inside quotes, while the keys are inserted unquoted.
        strDBSpeichern = "INSERT INTO taetigkeiten (PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,MaterialMenge,Bemerkung,Datum,Zeitdauer,EingabeID,ID,LetzteAenderung) VALUES (" &
                         TaetigkeitenIDs(i).Person & "," &
                         TaetigkeitenIDs(i).Kultur & "," &
                         TaetigkeitenIDs(i).Standort & "," &
                         TaetigkeitenIDs(i).Taetigkeit & "," &
                         TaetigkeitenIDs(i).Material & "," &
                         Zusatzfunktionen.PunktAusKomma(TaetigkeitenIDs(i).MaterialAmount) & ",'" &
                         SQLText(TaetigkeitenIDs(i).Erlaeuterung) & "','" &
                         Zusatzfunktionen.MySQLDate(TaetigkeitenIDs(i).Datum) & "'," &
                         Zusatzfunktionen.PunktAusKomma(TaetigkeitenIDs(i).Zeit) & ",'" &
                         strLetzterEintragsID & "','" &
                         TaetigkeitenIDs(i).ID & "','" &
                         Zusatzfunktionen.MySQLDateTime(Now) & "' )"

        ' A failed insert is only noted, and the loop continues with the next row.
        If Not DB_Connection.SQLCommand(strDBSpeichern) Then
          blnEintragOK = False
        End If

      Next
    Else

      For i = 1 To TaetigkeitenIDs.GetUpperBound(0)

        ' The same rows in the Work layout: location, entry ID and row ID are not written.
        strDBSpeichern = "INSERT INTO Work (FK_Staff,FK_ICultures,FK_Jobs,Notes,Timestamp,Duration,FK_Resources,ResourcesAmount) VALUES (" &
                         "'" & TaetigkeitenIDs(i).Person & "'," &
                         "'" & TaetigkeitenIDs(i).Kultur & "'," &
                         "'" & TaetigkeitenIDs(i).Taetigkeit & "'," &
                         "'" & SQLText(TaetigkeitenIDs(i).Erlaeuterung) & "'," &
                         "'" & Zusatzfunktionen.MySQLDate(TaetigkeitenIDs(i).Datum) & "'," &
                         "'" & Zusatzfunktionen.PunktAusKomma(TaetigkeitenIDs(i).Zeit) & "'," &
                         "'" & TaetigkeitenIDs(i).Material & "'," &
                         "'" & Zusatzfunktionen.PunktAusKomma(TaetigkeitenIDs(i).MaterialAmount) & "')"

        If Not DB_Connection.SQLCommand(strDBSpeichern) Then
          blnEintragOK = False
        End If
      Next

    End If

    ' The message appears once for the whole save, and False keeps both the entry and the form in
    ' SpeichernUndSchliessen.
    If Not blnEintragOK Then
      MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Backslashes are doubled first, then single quotes, so both appear doubled within the quoted
  ''' value of the statements above. Example: a'b\c becomes a''b\\c.
  ''' </summary>
  Private Function SQLText(ByVal strText As String) As String
    'Text für SQL-Zeichenkette maskieren
    Return Replace(Replace(strText, "\", "\\"), "'", "''")
  End Function

  ''' <summary>
  ''' Uses header font 12 with heights 32 and 50 normally, and font 24 with heights 46 and 100 in
  ''' touch mode. Called from the TouchscreenModus setter.
  ''' </summary>
  Private Sub AnzeigeModusUmschalten()

    If Not blnTouchscreenModus Then
      Dim fontUeberschrift As New Font(lblUeberschrift.Font.Name, 12, lblUeberschrift.Font.Style)
      lblUeberschrift.Font = fontUeberschrift
      lblUeberschrift.Height = 32
      panKopf.Height = 32
      panFuss.Height = 50

    Else
      Dim fontUeberschrift As New Font(lblUeberschrift.Font.Name, 24, lblUeberschrift.Font.Style)
      lblUeberschrift.Font = fontUeberschrift
      lblUeberschrift.Height = 46
      panKopf.Height = 46
      panFuss.Height = 100

    End If

  End Sub

  ''' <summary>
  ''' Disabling first makes the timer fire only once. A failed save leaves the form open but is not
  ''' retried.
  ''' </summary>
  Private Sub timAutoSpeichern_Tick(sender As Object, e As EventArgs) Handles timAutoSpeichern.Tick
    timAutoSpeichern.Enabled = False
    SpeichernUndSchliessen()
  End Sub
End Class
