' Drives a data-entry form that shows up to six selection masks (DatenPersonal to
' DatenErlaeuterungen) side by side, lets the user drag them and page through them, and on save
' hands the selections, date and duration to a frmBeTaKontrolleEingabe window. Load reads the
' settings and the database, fills the masks and the category check list clbAnzeige, and lays the
' active masks out from Left 0; closing writes tree states, the last date and the settings back.
' UCO_LocationChanged pushes neighbouring masks aside while blnVerschiebeModus is on. A mask
' reaching the right edge is queued in UCOTauchWarteschlange, sunk by timUntertauchen and recorded
' in UntergetauchtesUCO, from where timAuftauchenTest and timAuftauchen raise it again at the
' left. The paging buttons run timer chains that slide, sink and raise masks by 10 or 15 pixels
' per tick, while RFID scans and date or culture/location choices refilter the masks.
Imports BrateLor
Imports BeTa_DD_DatenEingabe
Public Class BeTaDatenEingabe01
#Region "Modul-Variable"
    ''' <summary>
    ''' Supplies the CDate2 and CInt2 conversions used for the touchscreen date text and the
    ''' duration, and the InnenHoehe/InnenBreite sizes used when the control window is opened as an
    ''' MDI child.
    ''' </summary>
    Private Zusatzfunktionen As New clsZusatz

    'Schiebecontrol-Variable
    Private CurrentMousePosition As New Point
    Private CurrentUCOPosition As New Point
    Private MouseButton As MouseButtons = MouseButtons.None
    ''' <summary>
    ''' Slot number (1 to 6) of the mask the mouse is pressed on, set in UCO_MouseDown and reset to
    ''' 0 in UCO_MouseUp. Both collision functions skip this slot, so a dragged mask is not pushed
    ''' back by the masks it moves into; 0 matches no slot and excludes nothing.
    ''' </summary>
    Public intAktivesSchiebeUCO As Integer = 0
    Private intDeltaX As Integer
    Private intAltesDeltaX As Integer
    ''' <summary>
    ''' Number of entries in UntergetauchtesUCO. Every place that adds or removes an entry keeps it
    ''' equal to that array's upper bound, because slot 0 stays empty.
    ''' </summary>
    Private intZaehlerUntergetaucht As Integer = 0

    ''' <summary>
    ''' Slots 1 to 6 hold the six masks in the fixed order set in EingabeMaskenAnzeigen; slot 0
    ''' stays empty. Each mask's VerschiebeUCONummer equals its slot, which is how the event
    ''' handlers map a sender back into this array.
    ''' </summary>
    Private VerschiebeUCO(6) As UCOTyp
    ''' <summary>
    ''' Masks that have sunk below the form, in resurfacing order. timAuftauchen raises entry 1 and
    ''' shifts the rest forward, while the left-paging chain inserts at 1 and raises from the end.
    ''' The array starts with only the empty slot 0.
    ''' </summary>
    Private UntergetauchtesUCO(0) As UCOTyp
    ''' <summary>
    ''' Masks waiting to sink. timUntertauchen animates entry 1 and removes it once it is out of
    ''' sight; an upper bound of 0 means the queue is empty.
    ''' </summary>
    Private UCOTauchWarteschlange(0) As UCOTyp
    ''' <summary>
    ''' Set by ErmittelErstesUCO to the visible active mask with the smallest Left; paging right
    ''' slides it, paging left sinks it.
    ''' </summary>
    Private ErstesUCO As UCOTyp
    ''' <summary>
    ''' Set by ErmittelLetztesUCO to the visible active mask with the largest Left; the left-paging
    ''' timers slide it into the last column.
    ''' </summary>
    Private LetztesUCO As UCOTyp

    ''' <summary>
    ''' Gate for UCO_LocationChanged: while it is False, moving a mask neither pushes its neighbours
    ''' nor queues it for sinking. Code that moves masks itself switches it off around the move and
    ''' back on afterwards.
    ''' </summary>
    Private blnVerschiebeModus As Boolean = False

    Private blnTouchscreenModus As Boolean = False

    Private intZaehler As Integer = 0

    ''' <summary>
    ''' Category headings and display flags read from the database in Load; they give the check list
    ''' texts, the mask headings and each mask's Aktiv state.
    ''' </summary>
    Private KategorienDaten As New clsKategorienDaten

    ''' <summary>
    ''' 0 when neither side leads, 2 after a click in DatenKulturen started a location refilter, 3
    ''' after a click in DatenStandorte started a culture refilter. While one side leads, refilter
    ''' requests from the other side are ignored.
    ''' </summary>
    Private intKlickPrioritaet As Integer = 0

    ''' <summary>
    ''' Date the culture and location lists were last loaded for; the cross-filter handlers query
    ''' with it so their results match those lists.
    ''' </summary>
    Private datAnzeigeDatum As Date = Now

    ''' <summary>
    ''' Declared WithEvents so the received and Abbruch handlers below are bound. Reading starts in
    ''' Load when RFIDModus is set and stops on close.
    ''' </summary>
    Private WithEvents RFID_GIS As New clsRFID_GIS
    ''' <summary>
    ''' Filled by UserAusRFID for each scanned code and reused across scans.
    ''' </summary>
    Private AktuellerRFIDUser As New clsUser

#End Region
#Region "Typendefinition"
    ''' <summary>
    ''' Quelltext für eine Kompositstruktur
    ''' </summary>
    Public Structure UCOTyp
        ''' <summary>
        ''' Wraps one mask reference. Because UCOTyp is a Structure, copying an element copies only
        ''' the reference, so two array slots can point at the same control, and setting properties
        ''' through either one changes that control.
        ''' </summary>
        Public UCO As ucoBeTa_DD_DatenEingabe
    End Structure
#End Region
#Region "Eigenschaften"


    ''' <summary>
    ''' Bestimmen, ob Touchscreen-Modus ein- oder ausgeschaltet ist.
    ''' </summary>
    Property TouchscreenModus As Boolean
        Get
            Return blnTouchscreenModus
        End Get
        Set(ByVal blnWert As Boolean)
            ' The flag has to be stored before AnzeigeModusUmschalten runs, because that method
            ' reads blnTouchscreenModus to pick its font sizes. The side panel is laid out for the
            ' mode in the Resize handler, not here.
            blnTouchscreenModus = blnWert
            AnzeigeModusUmschalten()
        End Set

    End Property
#End Region
#Region "Klassenevents"
    ''' <summary>
    ''' Form wird geschlossen
    ''' </summary>
    Private Sub BeTaDatenEingabe01_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Everything below needs the database and the mask data set up in Load, so nothing is
        ' saved or stopped when the connection never came up.
        If blnDBVerbindungOK Then
            SpeichernTreeViewKnoten()

            ' The date to remember is taken from whichever date input the current mode shows: the
            ' calendar normally, the three combos in touchscreen mode.
            Dim datDatum As Date
            If Not blnTouchscreenModus Then
                datDatum = mocDatum.SelectionRange.Start
            Else
                ' In touchscreen mode the date is rebuilt from the three combo texts, joined as
                ' year-month-day (the same in every culture), and parsed by CDate2.
                datDatum = Zusatzfunktionen.CDate2(cboDatumJahr.Text & "-" & cboDatumMonat.Text & "-" & cboDatumTag.Text)
            End If

            ' LetztesDatum and the tree states from SpeichernTreeViewKnoten go into Einstellungen
            ' before the settings are written, so both are part of the save; the database is
            ' closed after that.
            Einstellungen.LetztesDatum = datDatum
            EinstellungenSpeichern(False, False, True)
            DB_Schliessen()
            RFID_GIS.Auto_Lesen_Stoppen()
        End If

    End Sub

    ''' <summary>
    ''' Copies each tree mask's node state into Einstellungen. KnotenStatusSpeichern runs first so
    ''' that TreeStatus reflects the current tree. DatenErlaeuterungen has no tree state here, and
    ''' Load restores the same five values.
    ''' </summary>
    Private Sub SpeichernTreeViewKnoten()

        DatenPersonal.KnotenStatusSpeichern()
        Einstellungen.PersonalTreeStatus = DatenPersonal.TreeStatus

        DatenKulturen.KnotenStatusSpeichern()
        Einstellungen.KulturTreeStatus = DatenKulturen.TreeStatus

        DatenStandorte.KnotenStatusSpeichern()
        Einstellungen.StandortTreeStatus = DatenStandorte.TreeStatus

        DatenTaetigkeiten.KnotenStatusSpeichern()
        Einstellungen.TaetigkeitTreeStatus = DatenTaetigkeiten.TreeStatus

        DatenMaterialeinsatz.KnotenStatusSpeichern()
        Einstellungen.MaterialTreeStatus = DatenMaterialeinsatz.TreeStatus
    End Sub

    ''' <summary>
    ''' Form wird geladen. Datenbankverbindung wird aufgebaut.
    ''' </summary>
    Private Sub BeTaDatenEingabe01_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Settings are loaded first because the tree states and tooltip option handed to the masks
        ' below come from Einstellungen. DatenErlaeuterungen receives only the Prodis flag.
        EinstellungenLaden()
        DatenPersonal.ProdisModus = blnProdisModus
        DatenKulturen.ProdisModus = blnProdisModus
        DatenStandorte.ProdisModus = blnProdisModus
        DatenTaetigkeiten.ProdisModus = blnProdisModus
        DatenMaterialeinsatz.ProdisModus = blnProdisModus
        DatenErlaeuterungen.ProdisModus = blnProdisModus

        DatenPersonal.TreeStatus = Einstellungen.PersonalTreeStatus
        DatenKulturen.TreeStatus = Einstellungen.KulturTreeStatus
        DatenStandorte.TreeStatus = Einstellungen.StandortTreeStatus
        DatenTaetigkeiten.TreeStatus = Einstellungen.TaetigkeitTreeStatus
        DatenMaterialeinsatz.TreeStatus = Einstellungen.MaterialTreeStatus

        DatenPersonal.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenKulturen.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenStandorte.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenTaetigkeiten.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenMaterialeinsatz.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview

        ' The same handlers serve all six masks. UCO_MouseDown and UCO_LocationChanged tell masks
        ' apart through the late-bound sender and its VerschiebeUCONummer, so any added mask needs
        ' these registrations and a slot in VerschiebeUCO.
        AddHandler DatenPersonal.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenKulturen.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenStandorte.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenTaetigkeiten.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenMaterialeinsatz.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenErlaeuterungen.LocationChanged, AddressOf UCO_LocationChanged

        AddHandler DatenPersonal.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenKulturen.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenStandorte.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenTaetigkeiten.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenMaterialeinsatz.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenErlaeuterungen.MouseDown, AddressOf UCO_MouseDown

        AddHandler DatenPersonal.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenKulturen.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenStandorte.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenTaetigkeiten.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenMaterialeinsatz.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenErlaeuterungen.MouseUp, AddressOf UCO_MouseUp

        AddHandler DatenPersonal.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenKulturen.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenStandorte.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenTaetigkeiten.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenMaterialeinsatz.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenErlaeuterungen.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung

        ' A connection may already exist; DB_VerbindungsAufbau is tried only when it does not.
        ' panDBInfo is shown exactly when no connection is available afterwards.
        If Not blnDBVerbindungOK Then
            If DB_VerbindungsAufbau() Then
                panDBInfo.Visible = False
            Else
                panDBInfo.Visible = True
            End If
        Else
            panDBInfo.Visible = False
        End If

        If blnDBVerbindungOK Then
            ' System variables and category data are read before the check list and the masks are
            ' built, because both take their texts and Aktiv states from KategorienDaten.
            SystemVariablenAusDBLesen(Einstellungen)

            KategorienDatenAusDBLesen(KategorienDaten)

            DatenPersonal.BeTaBenutzung = Einstellungen.BeTaBenutzung
            DatenKulturen.BeTaBenutzung = Einstellungen.BeTaBenutzung
            DatenStandorte.BeTaBenutzung = Einstellungen.BeTaBenutzung
            DatenTaetigkeiten.BeTaBenutzung = Einstellungen.BeTaBenutzung
            DatenMaterialeinsatz.BeTaBenutzung = Einstellungen.BeTaBenutzung
            DatenErlaeuterungen.BeTaBenutzung = Einstellungen.BeTaBenutzung

            ' In Prodis mode the check list gets no StandorteName entry, so it has five entries
            ' instead of six and every entry after KulturenName sits one index lower.
            ' AnzeigeEingabemaskenAktualisieren and clbAnzeige_SelectedIndexChanged use the same
            ' shifted indices.
            If Not blnProdisModus Then
                clbAnzeige.Items.Clear()
                clbAnzeige.Items.Add(KategorienDaten.PersonalName)
                clbAnzeige.Items.Add(KategorienDaten.KulturenName)
                clbAnzeige.Items.Add(KategorienDaten.StandorteName)
                clbAnzeige.Items.Add(KategorienDaten.TaetigkeitenName)
                clbAnzeige.Items.Add(KategorienDaten.MaterialName)
                clbAnzeige.Items.Add(KategorienDaten.BemerkungenName)
            Else
                clbAnzeige.Items.Clear()
                clbAnzeige.Items.Add(KategorienDaten.PersonalName)
                clbAnzeige.Items.Add(KategorienDaten.KulturenName)
                clbAnzeige.Items.Add(KategorienDaten.TaetigkeitenName)
                clbAnzeige.Items.Add(KategorienDaten.MaterialName)
                clbAnzeige.Items.Add(KategorienDaten.BemerkungenName)
            End If
            ' This must follow the list fill, since it checks entries by index.
            ' EingabeMaskenAnzeigen then loads the data and places the masks.
            AnzeigeEingabemaskenAktualisieren()
            EingabeMaskenAnzeigen()

            ' Index 0 of both duration combos is the starting state; cmdSpeichern_Click treats
            ' both at index 0 as no duration entered.
            cboZeitdauerStunden.SelectedIndex = 0 'Stunden
            cboZeitdauerMinuten.SelectedIndex = 0 'Minuten
            ' The date combos are set by index: day-of-month minus one, so the 7th selects index
            ' 6, and likewise for the month and the two-digit year. This relies on each list
            ' starting at 1 and counting up. The calendar is set only when the last date is
            ' reused; otherwise it keeps its own default.
            If Not Einstellungen.VerwendeLetztesDatum Then
                cboDatumTag.SelectedIndex = Zusatzfunktionen.CInt2(Format(Now, "dd")) - 1
                cboDatumMonat.SelectedIndex = Zusatzfunktionen.CInt2(Format(Now, "MM")) - 1
                cboDatumJahr.SelectedIndex = Zusatzfunktionen.CInt2(Format(Now, "yy")) - 1
            Else
                mocDatum.SelectionRange = New SelectionRange(Einstellungen.LetztesDatum, Einstellungen.LetztesDatum)
                cboDatumTag.SelectedIndex = Zusatzfunktionen.CInt2(Format(Einstellungen.LetztesDatum, "dd")) - 1
                cboDatumMonat.SelectedIndex = Zusatzfunktionen.CInt2(Format(Einstellungen.LetztesDatum, "MM")) - 1
                cboDatumJahr.SelectedIndex = Zusatzfunktionen.CInt2(Format(Einstellungen.LetztesDatum, "yy")) - 1
            End If

            ' RFID reading is started only when the settings ask for it, and only after the masks
            ' exist, since a scan fills DatenPersonal.
            If Einstellungen.RFIDModus Then
                RFID_GIS.Auto_Lesen_Starten(False)
            End If
        Else
            ' Without a database the masks are hidden and the inputs that need data or would save
            ' it are disabled.
            DatenPersonal.Visible = False
            DatenKulturen.Visible = False
            DatenStandorte.Visible = False
            DatenTaetigkeiten.Visible = False
            DatenMaterialeinsatz.Visible = False
            DatenErlaeuterungen.Visible = False

            cboZeitdauerStunden.Enabled = False
            cboZeitdauerMinuten.Enabled = False
            mocDatum.Enabled = False
            clbAnzeige.Enabled = False
            cmdBlaetternNachLinks.Enabled = False
            cmdBlaetternNachRechts.Enabled = False
            cmdLoeschen.Enabled = False
            cmdSpeichern.Enabled = False
        End If
        ' Set whether or not the connection succeeded.
        strEingabeModus = "Maus"

    End Sub


#End Region
#Region "RFID-Klassenevents"
    Private Sub RFID_GIS_Abbruch() Handles RFID_GIS.Abbruch
    End Sub

    Private Sub RFID_GIS_received(ByVal e As clsRecieveEventArgs) Handles RFID_GIS.received
        ' The received text is trimmed and looked up with UserAusRFID, which fills
        ' AktuellerRFIDUser; an empty result string is taken as a match.
        Dim strCode As String = e.ReceivedText.Trim()
        Dim strErgebnis As String = ""

        strErgebnis = UserAusRFID(strCode, AktuellerRFIDUser)

        If strErgebnis = "" Then
            'Gefundenen Personaldatensatz auswählen
            DatenPersonal.Datenauswahl.Gesperrt = False
            DatenPersonal.AuswahldatenLoeschen()
            DatenPersonal.Datenauswahl.Add(AktuellerRFIDUser.PersonalID, AktuellerRFIDUser.Name, 0, "")
            DatenPersonal.AusfuellenAnzeigeDatenauswahl()
            If AktuellerRFIDUser.IsAdmin Then
                DatenPersonal.Datenauswahl.Gesperrt = False
            Else
                DatenPersonal.Datenauswahl.Gesperrt = True
            End If
        Else
            ' An unmatched code clears all entries through EingabenLoeschen and leaves the person
            ' selection locked.
            EingabenLoeschen()
            DatenPersonal.Datenauswahl.Gesperrt = True
        End If

        ' Reading is started again after every received code, matched or not.
        RFID_GIS.Auto_Lesen_Starten(False)
    End Sub
#End Region
#Region "Klassenmethoden"
    ''' <summary>
    ''' Breite der Datenauswahl-Listboxen in den Eingabemasken haben sich geändert. 
    ''' Sichtbarkeitseigenschaften neu vergeben. Kein Verschiebemodus.
    ''' </summary>
    ''' <param name="intNeueBreite">Neue Breite des UCO Datenauswahl</param>
    Private Sub EingabemaskenBreitenAenderung(ByVal intNeueBreite As Integer)
        Dim intLaufvariable As Integer
        Dim intCounterLeft As Integer

        ' The new width is stored under the setting for the current mode, so normal and
        ' touchscreen widths are kept apart, and then applied to all six masks.
        If Not blnTouchscreenModus Then
            Einstellungen.UCOBreite = intNeueBreite
        Else
            Einstellungen.UCOBreiteTouchScreen = intNeueBreite
        End If

        For intLaufvariable = 1 To 6
            VerschiebeUCO(intLaufvariable).UCO.Width = intNeueBreite
        Next intLaufvariable

        ' Relayout with pushing off. Active masks are placed edge to edge from Left 0 at full
        ' panel height with their push state cleared; inactive ones are hidden and parked four
        ' form widths to the right. Example with width 250 and masks 1, 2 and 4 active: Lefts 0,
        ' 250 and 500.
        blnVerschiebeModus = False
        For intLaufvariable = 1 To 6
            'Die verschiedenen Sichtbarkeitsmodie
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv Then 'Wenn die Maske aufgezeichnet ist
                VerschiebeUCO(intLaufvariable).UCO.LinksStop = False
                VerschiebeUCO(intLaufvariable).UCO.LinksSchub = 0
                VerschiebeUCO(intLaufvariable).UCO.RechtsSchub = 0
                VerschiebeUCO(intLaufvariable).UCO.Visible = True
                VerschiebeUCO(intLaufvariable).UCO.Left = intCounterLeft
                VerschiebeUCO(intLaufvariable).UCO.Top = 0
                VerschiebeUCO(intLaufvariable).UCO.Height = panEingabemasken.Height - intRand
                intCounterLeft = intCounterLeft + VerschiebeUCO(intLaufvariable).UCO.Width
            Else
                VerschiebeUCO(intLaufvariable).UCO.Left = Me.Width * 4
                VerschiebeUCO(intLaufvariable).UCO.Visible = False
                VerschiebeUCO(intLaufvariable).UCO.LinksStop = False
                VerschiebeUCO(intLaufvariable).UCO.LinksSchub = 0
                VerschiebeUCO(intLaufvariable).UCO.RechtsSchub = 0
            End If
        Next intLaufvariable
        blnVerschiebeModus = True
        ' The sunk list is emptied because every active mask is visible again.
        ' timFormWirdAngezeigt then runs UeberpruefeUCOAnzeige, which sinks any mask that no
        ' longer fits the panel.
        For intLaufvariable = 1 To intZaehlerUntergetaucht
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
        Next intLaufvariable
        intZaehlerUntergetaucht = 0
        ReDim UntergetauchtesUCO(0)
        timFormWirdAngezeigt.Enabled = True

    End Sub

    ''' <summary>
    ''' Subroutine soll die Eingabemasken mit Daten füllen.
    ''' </summary>
    Private Sub EingabeMaskenAnzeigen()
        Dim dtDaten As New DataTable
        Dim intCounterLeft As Integer = 0
        Dim intUCOBreite As Integer = 0

#Region "Überschriten für die Datenauswahl."

        ' Mask headings come from the category names read in Load, the same texts the check list
        ' shows.
        DatenPersonal.Ueberschrift = KategorienDaten.PersonalName
        DatenKulturen.Ueberschrift = KategorienDaten.KulturenName
        DatenStandorte.Ueberschrift = KategorienDaten.StandorteName
        DatenTaetigkeiten.Ueberschrift = KategorienDaten.TaetigkeitenName
        DatenMaterialeinsatz.Ueberschrift = KategorienDaten.MaterialName
        DatenErlaeuterungen.Ueberschrift = KategorienDaten.BemerkungenName

#End Region
#Region "Daten in die DAtenEingabeUsercontrol's laden"

        DatenSammelnPersonal(dtDaten)
        DatenPersonal.DatenTabelle = dtDaten
        DatenPersonal.TreeviewDatenAnzeigen()

        ' Cultures and locations are loaded through KulturenUndStandorteNachDatum, which builds
        ' both for the currently selected date and stores that date in datAnzeigeDatum.
        KulturenUndStandorteNachDatum()

        DatenSammelnTaetigkeiten(dtDaten)
        DatenTaetigkeiten.DatenTabelle = dtDaten
        DatenTaetigkeiten.TreeviewDatenAnzeigen()

        DatenSammelnMaterial(dtDaten)
        DatenMaterialeinsatz.DatenTabelle = dtDaten

        ' DatenMaterialeinsatz also gets a second table through DatenTabelle2 before its tree is
        ' drawn.
        DatenSammelnMaterial2(dtDaten)
        DatenMaterialeinsatz.DatenTabelle2 = dtDaten

        DatenMaterialeinsatz.TreeviewDatenAnzeigen()

#End Region
        ' The slot numbers set here are what the drag code relies on:
        ' VerschiebeUCO(n).UCO.VerschiebeUCONummer = n, read back in UCO_MouseDown and the
        ' collision functions.
        VerschiebeUCO(1).UCO = DatenPersonal
        VerschiebeUCO(2).UCO = DatenKulturen
        VerschiebeUCO(3).UCO = DatenStandorte
        VerschiebeUCO(4).UCO = DatenTaetigkeiten
        VerschiebeUCO(5).UCO = DatenMaterialeinsatz
        VerschiebeUCO(6).UCO = DatenErlaeuterungen

        VerschiebeUCO(1).UCO.VerschiebeUCONummer = 1
        VerschiebeUCO(2).UCO.VerschiebeUCONummer = 2
        VerschiebeUCO(3).UCO.VerschiebeUCONummer = 3
        VerschiebeUCO(4).UCO.VerschiebeUCONummer = 4
        VerschiebeUCO(5).UCO.VerschiebeUCONummer = 5
        VerschiebeUCO(6).UCO.VerschiebeUCONummer = 6

        VerschiebeUCO(1).UCO.AnzeigeArt = 1
        VerschiebeUCO(2).UCO.AnzeigeArt = 1
        VerschiebeUCO(3).UCO.AnzeigeArt = 1
        VerschiebeUCO(4).UCO.AnzeigeArt = 1
        VerschiebeUCO(5).UCO.AnzeigeArt = 3
        VerschiebeUCO(6).UCO.AnzeigeArt = 2

        ' All six masks get one width, taken from the setting for the current mode; the paging
        ' arithmetic later multiplies a single mask width by the visible count.
        If Not blnTouchscreenModus Then
            intUCOBreite = Einstellungen.UCOBreite
        Else
            intUCOBreite = Einstellungen.UCOBreiteTouchScreen
        End If
        VerschiebeUCO(1).UCO.Width = intUCOBreite
        VerschiebeUCO(2).UCO.Width = intUCOBreite
        VerschiebeUCO(3).UCO.Width = intUCOBreite
        VerschiebeUCO(4).UCO.Width = intUCOBreite
        VerschiebeUCO(5).UCO.Width = intUCOBreite
        VerschiebeUCO(6).UCO.Width = intUCOBreite

        If KategorienDaten.AnzeigePersonal Then
            DatenPersonal.Aktiv = True
        Else
            DatenPersonal.Aktiv = False
        End If
        If KategorienDaten.AnzeigeKulturen Then
            DatenKulturen.Aktiv = True
        Else
            DatenKulturen.Aktiv = False
        End If
        ' DatenStandorte is never active in Prodis mode, matching the check list, which has no
        ' entry for it there.
        If KategorienDaten.AnzeigeStandorte And blnProdisModus = False Then
            DatenStandorte.Aktiv = True
        Else
            DatenStandorte.Aktiv = False
        End If
        If KategorienDaten.AnzeigeTaetigkeiten Then
            DatenTaetigkeiten.Aktiv = True
        Else
            DatenTaetigkeiten.Aktiv = False
        End If
        If KategorienDaten.AnzeigeMaterial Then
            DatenMaterialeinsatz.Aktiv = True
        Else
            DatenMaterialeinsatz.Aktiv = False
        End If
        If KategorienDaten.AnzeigeBemerkungen Then
            DatenErlaeuterungen.Aktiv = True
        Else
            DatenErlaeuterungen.Aktiv = False
        End If

        ' Same edge-to-edge placement as in EingabemaskenBreitenAenderung, but active masks keep
        ' their Visible state and Top. On the first call from Load blnVerschiebeModus is still
        ' False, so these moves push nothing; it is switched on only after the layout.
        For intLaufvariable = 1 To 6
            'Die verschiedenen Sichtbarkeitsmodie
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv Then 'Wenn die Maske aufgezeichnet ist
                VerschiebeUCO(intLaufvariable).UCO.Left = intCounterLeft
                intCounterLeft = intCounterLeft + VerschiebeUCO(intLaufvariable).UCO.Width
            Else
                VerschiebeUCO(intLaufvariable).UCO.Left = Me.Width * 4
                VerschiebeUCO(intLaufvariable).UCO.Visible = False
            End If
        Next intLaufvariable

        blnVerschiebeModus = True
        timFormWirdAngezeigt.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirrors the KategorienDaten display flags into the check list. In normal mode entries 0 to 5
    ''' follow the six categories. In Prodis mode Taetigkeiten, Material and Bemerkungen use indices
    ''' 2, 3 and 4, and AnzeigeStandorte is not shown.
    ''' </summary>
    Private Sub AnzeigeEingabemaskenAktualisieren()

        If KategorienDaten.AnzeigePersonal Then
            clbAnzeige.SetItemChecked(0, True)
        Else
            clbAnzeige.SetItemChecked(0, False)
        End If

        If KategorienDaten.AnzeigeKulturen Then
            clbAnzeige.SetItemChecked(1, True)
        Else
            clbAnzeige.SetItemChecked(1, False)
        End If

        If blnProdisModus = False Then
            If KategorienDaten.AnzeigeStandorte Then
                clbAnzeige.SetItemChecked(2, True)
            Else
                clbAnzeige.SetItemChecked(2, False)
            End If

            If KategorienDaten.AnzeigeTaetigkeiten Then
                clbAnzeige.SetItemChecked(3, True)
            Else
                clbAnzeige.SetItemChecked(3, False)
            End If

            If KategorienDaten.AnzeigeMaterial Then
                clbAnzeige.SetItemChecked(4, True)
            Else
                clbAnzeige.SetItemChecked(4, False)
            End If

            If KategorienDaten.AnzeigeBemerkungen Then
                clbAnzeige.SetItemChecked(5, True)
            Else
                clbAnzeige.SetItemChecked(5, False)
            End If
        Else
            If KategorienDaten.AnzeigeTaetigkeiten Then
                clbAnzeige.SetItemChecked(2, True)
            Else
                clbAnzeige.SetItemChecked(2, False)
            End If

            If KategorienDaten.AnzeigeMaterial Then
                clbAnzeige.SetItemChecked(3, True)
            Else
                clbAnzeige.SetItemChecked(3, False)
            End If

            If KategorienDaten.AnzeigeBemerkungen Then
                clbAnzeige.SetItemChecked(4, True)
            Else
                clbAnzeige.SetItemChecked(4, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Formbreite verändert sich.
    ''' </summary>
    Private Sub BeTaDatenEingabe01_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Lays out the side panel for the current mode. Touchscreen mode uses a 350 instead of 200
        ' pixel panel, 16 instead of 10 point fonts and taller buttons, and swaps the calendar for
        ' the combo-based panDatumTouch. Each new Font is built from the control's current name
        ' and style, so only the size changes.
        Dim font1 As Font

        lblUeberschrift.Width = panKopf.Width

        If Not blnTouchscreenModus Then
            panAllgDaten.Width = 200
        Else
            panAllgDaten.Width = 350
        End If

        If Not blnTouchscreenModus Then
            font1 = New Font(lblZeitdauer.Font.Name, 10, lblZeitdauer.Font.Style)
            lblZeitdauer.Font = font1

            cboZeitdauerStunden.Top = 29
            cboZeitdauerStunden.Width = 63

            cboZeitdauerMinuten.Top = 29
            cboZeitdauerMinuten.Left = 103
            cboZeitdauerMinuten.Width = 55

            lblZeith.Top = 31
            lblZeith.Left = 82

            lblZeitmin.Top = 31
            lblZeitmin.Left = 164

            font1 = New Font(cboZeitdauerStunden.Font.Name, 10, cboZeitdauerStunden.Font.Style)
            cboZeitdauerStunden.Font = font1

            font1 = New Font(cboZeitdauerMinuten.Font.Name, 10, cboZeitdauerMinuten.Font.Style)
            cboZeitdauerMinuten.Font = font1

            font1 = New Font(lblZeith.Font.Name, 10, lblZeith.Font.Style)
            lblZeith.Font = font1

            font1 = New Font(lblZeitmin.Font.Name, 10, lblZeitmin.Font.Style)
            lblZeitmin.Font = font1

            lblDatum.Visible = True
            mocDatum.Visible = True
            panDatumTouch.Visible = False

        Else 'Touchscreen-Modus
            font1 = New Font(lblZeitdauer.Font.Name, 16, lblZeitdauer.Font.Style)
            lblZeitdauer.Font = font1

            cboZeitdauerStunden.Top = 39
            cboZeitdauerStunden.Width = 100

            cboZeitdauerMinuten.Top = 39
            cboZeitdauerMinuten.Left = 140
            cboZeitdauerMinuten.Width = 100

            lblZeith.Top = 41
            lblZeith.Left = 115

            lblZeitmin.Top = 41
            lblZeitmin.Left = 240

            font1 = New Font(cboZeitdauerStunden.Font.Name, 16, cboZeitdauerStunden.Font.Style)
            cboZeitdauerStunden.Font = font1

            font1 = New Font(cboZeitdauerMinuten.Font.Name, 16, cboZeitdauerMinuten.Font.Style)
            cboZeitdauerMinuten.Font = font1

            font1 = New Font(lblZeith.Font.Name, 16, lblZeith.Font.Style)
            lblZeith.Font = font1

            font1 = New Font(lblZeitmin.Font.Name, 16, lblZeitmin.Font.Style)
            lblZeitmin.Font = font1

            lblDatum.Visible = False
            mocDatum.Visible = False

            ' panDatumTouch is placed below the duration row and stretched to the side panel's
            ' width.
            panDatumTouch.Left = 0
            panDatumTouch.Top = 80
            panDatumTouch.Width = panAllgDaten.Width
            panDatumTouch.Visible = True

        End If

        If Not blnTouchscreenModus Then
            clbAnzeige.Width = 178
        Else
            clbAnzeige.Width = 328
        End If

        If Not blnTouchscreenModus Then
            cmdBlaetternNachLinks.Width = 75

            cmdBlaetternNachRechts.Left = 106
            cmdBlaetternNachRechts.Width = 75

            cmdBlaetternNachLinks.Height = 30
            cmdBlaetternNachRechts.Height = 30
        Else
            cmdBlaetternNachLinks.Width = 160

            cmdBlaetternNachRechts.Left = 181
            cmdBlaetternNachRechts.Width = 160

            cmdBlaetternNachLinks.Height = 60
            cmdBlaetternNachRechts.Height = 60
        End If

        If Not blnTouchscreenModus Then
            cmdSpeichern.Width = 178
            cmdAbbrechen.Width = 178
            cmdLoeschen.Width = 178

            cmdSpeichern.Height = 75
            cmdAbbrechen.Height = 30
            cmdLoeschen.Height = 30

            font1 = New Font(cmdSpeichern.Font.Name, 10, cmdSpeichern.Font.Style)
            cmdSpeichern.Font = font1

            font1 = New Font(cmdAbbrechen.Font.Name, 10, cmdAbbrechen.Font.Style)
            cmdAbbrechen.Font = font1

            font1 = New Font(cmdLoeschen.Font.Name, 10, cmdLoeschen.Font.Style)
            cmdLoeschen.Font = font1
        Else
            cmdSpeichern.Width = 328
            cmdAbbrechen.Width = 328
            cmdLoeschen.Width = 328

            cmdSpeichern.Height = 120
            cmdAbbrechen.Height = 60
            cmdLoeschen.Height = 60

            font1 = New Font(cmdSpeichern.Font.Name, 16, cmdSpeichern.Font.Style)
            cmdSpeichern.Font = font1

            font1 = New Font(cmdAbbrechen.Font.Name, 16, cmdAbbrechen.Font.Style)
            cmdAbbrechen.Font = font1

            font1 = New Font(cmdLoeschen.Font.Name, 16, cmdLoeschen.Font.Style)
            cmdLoeschen.Font = font1
        End If

        ' The three buttons are stacked upward from the panel's bottom edge. Example with panel
        ' height 600, intRand 6 and normal mode: cmdSpeichern at 600-75-6 = 519, cmdAbbrechen at
        ' 519-30-6 = 483, cmdLoeschen at 483-30-6/3 = 451, since only intRand is divided by 3 and
        ' CInt converts the Double result.
        cmdSpeichern.Top = panAllgDaten.Height - cmdSpeichern.Height - intRand
        cmdAbbrechen.Top = cmdSpeichern.Top - cmdAbbrechen.Height - intRand
        cmdLoeschen.Top = CInt(cmdAbbrechen.Top - cmdLoeschen.Height - intRand / 3)

        'Höhen der verschiedenen Detailmasken ... sämtl übergeordnete Panels haben Top = 0 und Left = 0
        If DatenPersonal.Visible Then DatenPersonal.Height = panEingabemasken.Height - intRand
        If DatenKulturen.Visible Then DatenKulturen.Height = panEingabemasken.Height - intRand
        If DatenStandorte.Visible Then DatenStandorte.Height = panEingabemasken.Height - intRand
        If DatenTaetigkeiten.Visible Then DatenTaetigkeiten.Height = panEingabemasken.Height - intRand
        If DatenMaterialeinsatz.Visible Then DatenMaterialeinsatz.Height = panEingabemasken.Height - intRand
        If DatenErlaeuterungen.Visible Then DatenErlaeuterungen.Height = panEingabemasken.Height - intRand

    End Sub


    ''' <summary>
    ''' Ermittelt, ob rechte Randposition und -breite des angegebenen UCO mit der linken Randposition von  
    ''' einem anderen sichtbaren UCO kollidiert.
    ''' </summary>
    ''' <param name="Position">Position von sender</param>
    ''' <param name="Size">Größe von sender</param>
    ''' <param name="Verschiebenummer">Verschiebenummer von sender</param>
    ''' <returns>0 = keine Kollision; ungleich 0 = Verschiebenummer des zu kollidierenden UCO</returns>
    Function KollisionRechtsMit(ByVal Position As Point, ByVal Size As Size, ByVal Verschiebenummer As Integer) As Integer
        ' Scans slots 1 to 6 and returns the first visible mask, other than the sender and the one
        ' being dragged, whose horizontal span contains the sender's right edge. Both bounds are
        ' inclusive, so a neighbour that merely touches counts: a sender at X 0 with width 250 has
        ' its right edge at 250, and a mask at Left 250 (250 ≤ 250 ≤ 500) is returned.
        Dim intLaufvariable As Integer
        Dim intReturnWert As Integer = 0

        For intLaufvariable = 1 To VerschiebeUCO.GetUpperBound(0)
            If intLaufvariable <> Verschiebenummer And intLaufvariable <> intAktivesSchiebeUCO Then
                If VerschiebeUCO(intLaufvariable).UCO.Visible Then
                    If Position.X + Size.Width >= VerschiebeUCO(intLaufvariable).UCO.Left And _
                       Position.X + Size.Width <= VerschiebeUCO(intLaufvariable).UCO.Left + VerschiebeUCO(intLaufvariable).UCO.Width Then
                        intReturnWert = intLaufvariable
                        Exit For
                    End If
                End If
            End If
        Next intLaufvariable
        Return intReturnWert
    End Function

    ''' <summary>
    ''' Ermittelt, ob linke Randposition des angegebenen UCO mit der rechten Randposition von einem 
    ''' anderen sichtbaren UCO kollidiert.
    ''' </summary>
    ''' <param name="Position">Position von sender</param>
    ''' <param name="Size">Größe von sender</param>
    ''' <param name="Verschiebenummer">Verschiebenummer von sender</param>
    ''' <returns>0 = keine Kollision; ungleich 0 = Verschiebenummer des zu kollidierenden UCO</returns>
    Function KollisionLinksMit(ByVal Position As Point, ByVal Size As Size, ByVal Verschiebenummer As Integer) As Integer
        ' Mirror of KollisionRechtsMit for the sender's left edge: it returns the first visible
        ' other mask whose span, bounds included, contains Position.X. Example: a sender at Left
        ' 250 and a mask at Left 0 with width 250 give 0 ≤ 250 ≤ 250, so that mask is its left
        ' neighbour.
        Dim intLaufvariable As Integer
        Dim intReturnWert As Integer = 0

        For intLaufvariable = 1 To VerschiebeUCO.GetUpperBound(0)
            If intLaufvariable <> Verschiebenummer And intLaufvariable <> intAktivesSchiebeUCO Then
                If VerschiebeUCO(intLaufvariable).UCO.Visible Then
                    If Position.X <= VerschiebeUCO(intLaufvariable).UCO.Left + VerschiebeUCO(intLaufvariable).UCO.Width And _
                       Position.X >= VerschiebeUCO(intLaufvariable).UCO.Left Then
                        intReturnWert = intLaufvariable
                        Exit For
                    End If
                End If
            End If
        Next intLaufvariable
        Return intReturnWert
    End Function

    ''' <summary>
    ''' Maustaste wird heruntergedrückt. UserControl schiebemodus wird angeschaltet.
    ''' </summary>
    Private Sub UCO_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' sender is read late-bound, so any control raising this event must expose
        ' VerschiebeUCONummer. The number stays set until MouseUp.
        intAktivesSchiebeUCO = sender.VerschiebeUCONummer

    End Sub

    ''' <summary>
    ''' Maustaste wird losgelassen. UserControl schiebemodus wird ausgeschaltet.
    ''' </summary>
    Private Sub UCO_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' 0 is no valid slot, so after release the collision functions exclude only the sender.
        intAktivesSchiebeUCO = 0
        Exit Sub
    End Sub

    ''' <summary>
    ''' Eine Location eines UserControl ändert sich.
    ''' Ist die Location von einem stuerenden Control betroffen, so wird die Location überprüft und ggf. angepasst.
    ''' Damit kann kein überdecken von UCO-Controls erfolgen.
    ''' Befindet sich ein UCO-Control vollständig aus dem Formbereich, so werden entspr. Tauchaktionen ausgelöst
    ''' </summary>
    ''' <remarks>Locationwertänderung von einem sichtbaren UserControl.</remarks>
    Private Sub UCO_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intLaufvariable As Integer

        ' Nothing happens while blnVerschiebeModus is False, which is how programmatic moves avoid
        ' pushing. All member access on sender here is late-bound.
        If blnVerschiebeModus Then
            'Achtung: die Zeilendefinitionen sind auf runde Klammern, statt auf eckige Klammern angewiesen.
            'Anderenfalls die dynamischen Bedingungen im Programmtext nicht erkannt werden !!!
            sender.RechtsSchub = KollisionRechtsMit(sender.Position, sender.Size, sender.VerschiebeUCONummer)
            sender.LinksSchub = KollisionLinksMit(sender.Position, sender.Size, sender.VerschiebeUCONummer)

            ' The right neighbour is moved to butt against the sender's right edge. Setting its
            ' Left raises its own LocationChanged, so a push travels along the row mask by mask.
            If sender.RechtsSchub <> 0 Then
                VerschiebeUCO(sender.RechtsSchub).UCO.Left = sender.Left + sender.Width
            End If

            ' The left neighbour is pulled along to sit directly left of the sender unless
            ' LinksStop already pins it. If it would reach or pass 0, it is pinned at 0 and both
            ' masks are marked LinksStop. Example: sender moved to Left 200 with a left neighbour
            ' of width 250 gives 200-250 ≤ 0, so the neighbour goes to 0.
            If sender.LinksSchub <> 0 Then
                If VerschiebeUCO(sender.LinksSchub).UCO.LinksStop = False Then
                    If sender.Left - VerschiebeUCO(sender.LinksSchub).UCO.Width <= 0 Then
                        VerschiebeUCO(sender.LinksSchub).UCO.Left = 0
                        VerschiebeUCO(sender.LinksSchub).UCO.LinksStop = True
                        sender.linksstop = True
                    Else
                        VerschiebeUCO(sender.LinksSchub).UCO.Left = sender.Left - VerschiebeUCO(sender.LinksSchub).UCO.Width
                    End If
                End If
            Else
                ' With no left neighbour the sender leads the row on the left, so it is marked as
                ' stopped.
                sender.LinksStop = True
            End If

            'Auftauchen / Untertauchen
            If (sender.Left + sender.Width >= Me.Width - panAllgDaten.Width) And sender.visible = True Then
                'Warteschlange anpassen
                For intLaufvariable = 1 To UntergetauchtesUCO.GetUpperBound(0)
                    ' A visible mask whose right edge reaches the form width minus the side panel
                    ' is queued to sink. This loop leaves the handler at once if the mask is
                    ' already in the sunk list, so repeated moves queue it only once.
                    If UntergetauchtesUCO(intLaufvariable).UCO Is sender Then Exit Sub
                Next

                ' The mask is appended both to UntergetauchtesUCO, for later resurfacing, and to
                ' UCOTauchWarteschlange, for the sinking animation. The surfacing test is stopped
                ' while sinking runs; timUntertauchen restarts it once the queue is empty.
                If Not (UntergetauchtesUCO(intZaehlerUntergetaucht).UCO Is sender) Then
                    intZaehlerUntergetaucht = intZaehlerUntergetaucht + 1
                    ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = sender

                    Dim intWert As Integer

                    intWert = UCOTauchWarteschlange.GetUpperBound(0)
                    intWert = intWert + 1
                    ReDim Preserve UCOTauchWarteschlange(intWert)
                    UCOTauchWarteschlange(intWert).UCO = sender

                    timAuftauchenTest.Enabled = False
                    timUntertauchen.Enabled = True
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' TimerEvent, das Tauchfortsetzungen unterstützt.
    ''' </summary>
    Private Sub timUntertauchen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timUntertauchen.Tick

        ' Sinks the queue head 15 pixels per tick with pushing off, so its movement does not
        ' disturb the other masks.
        blnVerschiebeModus = False
        UCOTauchWarteschlange(1).UCO.Top = UCOTauchWarteschlange(1).UCO.Top + 15
        If UCOTauchWarteschlange(1).UCO.Top > Me.Height Then
            Dim intZaehler As Integer
            Dim intUpperBound As Integer

            ' Once the head is fully below the form it is hidden and parked two form widths to the
            ' right. It is then removed by shifting the queue forward and dropping the last slot.
            timUntertauchen.Enabled = False
            UCOTauchWarteschlange(1).UCO.Left = Me.Width * 2
            UCOTauchWarteschlange(1).UCO.Visible = False

            intUpperBound = UCOTauchWarteschlange.GetUpperBound(0)
            For intZaehler = 2 To intUpperBound
                UCOTauchWarteschlange(intZaehler - 1) = UCOTauchWarteschlange(intZaehler)
            Next
            intUpperBound = intUpperBound - 1
            ReDim Preserve UCOTauchWarteschlange(intUpperBound)
            ' The upper bound is used as a Boolean: any nonzero count keeps sinking the next mask,
            ' and zero hands over to timAuftauchenTest.
            If UCOTauchWarteschlange.GetUpperBound(0) Then
                timUntertauchen.Enabled = True
            Else
                timAuftauchenTest.Enabled = True
            End If
        End If
        blnVerschiebeModus = True

    End Sub

    Private Sub timAuftauchenTest_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timAuftauchenTest.Tick
        ' Polls whether the first sunk mask can come back. It resurfaces only when no mask's Left
        ' is below that mask's width, meaning the left-most column is free; otherwise the timer is
        ' re-enabled and tries again. Sunk and parked masks sit several form widths to the right
        ' and do not count.
        Dim intLaufvariable As Integer
        Dim ptLocation As New Point

        If UntergetauchtesUCO.GetUpperBound(0) > 0 Then
            timAuftauchenTest.Enabled = False
            For intLaufvariable = 1 To VerschiebeUCO.GetUpperBound(0)
                If VerschiebeUCO(intLaufvariable).UCO.Left < UntergetauchtesUCO(1).UCO.Width Then
                    timAuftauchenTest.Enabled = True
                    Exit Sub
                End If
            Next

            ' The mask is placed at X 0, just below the form's bottom edge, at a multiple of 15,
            ' so the 15-pixel steps of timAuftauchen reach exactly 0. Example: form height 600
            ' gives (40+1)*15 = 615, which takes 41 ticks.
            ptLocation.X = 0
            ptLocation.Y = (CInt(Me.Height / 15) + 1) * 15

            UntergetauchtesUCO(1).UCO.Visible = True
            ' The location is set with pushing off, so placing the mask in the free column moves
            ' no other mask.
            blnVerschiebeModus = False
            UntergetauchtesUCO(1).UCO.Location = ptLocation
            blnVerschiebeModus = True
            UntergetauchtesUCO(1).UCO.Height = Me.Height - panKopf.Height - intRand
            timAuftauchen.Enabled = True
        End If
    End Sub

    Private Sub timAuftauchen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timAuftauchen.Tick
        Dim intLaufvariable As Integer

        ' An active mask rises 15 pixels per tick; at 0 it is clamped, removed from the front of
        ' the sunk list, and the surfacing test resumes for the next one. A mask deactivated in
        ' the meantime is dropped from the list without being shown.
        If UntergetauchtesUCO(1).UCO.Aktiv Then
            blnVerschiebeModus = False
            UntergetauchtesUCO(1).UCO.Top = UntergetauchtesUCO(1).UCO.Top - 15
            blnVerschiebeModus = True
            If UntergetauchtesUCO(1).UCO.Top <= 0 Then
                timAuftauchen.Enabled = False
                UntergetauchtesUCO(1).UCO.Top = 0

                ' Entry 1 is removed by shifting the later entries forward one place, clearing the
                ' last slot and shrinking the array by one, which keeps the count equal to the
                ' upper bound.
                For intLaufvariable = 2 To UntergetauchtesUCO.GetUpperBound(0)
                    UntergetauchtesUCO(intLaufvariable - 1) = UntergetauchtesUCO(intLaufvariable)
                Next

                UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
                intZaehlerUntergetaucht = intZaehlerUntergetaucht - 1
                ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                timAuftauchenTest.Enabled = True
            End If
        Else
            timAuftauchen.Enabled = False
            For intLaufvariable = 2 To UntergetauchtesUCO.GetUpperBound(0)
                UntergetauchtesUCO(intLaufvariable - 1) = UntergetauchtesUCO(intLaufvariable)
            Next

            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
            intZaehlerUntergetaucht = intZaehlerUntergetaucht - 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            timAuftauchenTest.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Ende eines Resizevorganges.
    ''' </summary>
    Public Sub BeTaDatenEingabe01_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' After the user finishes resizing, masks that no longer fit the panel are sunk.
        UeberpruefeUCOAnzeige()
    End Sub

    ''' <summary>
    ''' Überprüft, ob sichtbare von den aktiven UCOs, die sichtbar sind und die Formränder überdecken.
    ''' Ist dies der Fall, wird das jeweilige UCO ausgeblendet.
    ''' </summary>
    Private Sub UeberpruefeUCOAnzeige()
        ' Walks the slots from 6 down to 1 and queues every visible active mask whose right edge
        ' is past panEingabemasken's width, in both the sunk list and the sink queue. Because of
        ' the descending order, higher-numbered masks sink first and, being earlier in
        ' UntergetauchtesUCO, also resurface first. Surfacing is stopped and sinking started only
        ' if something was queued.
        Dim intLaufvariable As Integer
        Dim intUBound As Integer = 0
        Dim blnAnzeigeHatSich As Boolean = False

        'Von Erläuterungen bis Personal
        For intLaufvariable = 6 To 1 Step -1
            'Sichtbare UCO Usercontrol's
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv And VerschiebeUCO(intLaufvariable).UCO.Visible Then
                If VerschiebeUCO(intLaufvariable).UCO.Left + VerschiebeUCO(intLaufvariable).UCO.Width > panEingabemasken.Width Then
                    intZaehlerUntergetaucht = intZaehlerUntergetaucht + 1

                    ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = VerschiebeUCO(intLaufvariable).UCO

                    intUBound = UCOTauchWarteschlange.GetUpperBound(0)
                    intUBound = intUBound + 1
                    ReDim Preserve UCOTauchWarteschlange(intUBound)
                    UCOTauchWarteschlange(intUBound).UCO = VerschiebeUCO(intLaufvariable).UCO

                    blnAnzeigeHatSich = True
                End If
            End If

        Next intLaufvariable

        If blnAnzeigeHatSich Then
            timAuftauchenTest.Enabled = False
            timUntertauchen.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' FormAnzeigetimer
    ''' </summary>
    Private Sub timFormWirdAngezeigt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timFormWirdAngezeigt.Tick
        ' One-shot: the timer disables itself and runs the fit check once after a layout step has
        ' started it.
        timFormWirdAngezeigt.Enabled = False
        UeberpruefeUCOAnzeige()
    End Sub

    Private Sub cmdBlaetternNachRechts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlaetternNachRechts.Click
        ' This acts only while at least one mask is sunk. The leftmost visible mask is slid right,
        ' its LocationChanged pushes the row, and the mask crossing the right edge is queued to
        ' sink.
        If intZaehlerUntergetaucht > 0 Then
            ErmittelErstesUCO()
            timBlaetternNachRechts.Enabled = True
        End If
    End Sub

    Private Sub timBlaetternNachRechts_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBlaetternNachRechts.Tick

        ' Moves 10 pixels per tick until Left reaches the mask's width less 10, then snaps to
        ' width + 1. Example with width 250: 0, 10 … 240, then 251. With equal widths, ending one
        ' pixel past the width keeps Left above the value timAuftauchenTest compares against, so
        ' the left column counts as free.
        If ErstesUCO.UCO.Left < ErstesUCO.UCO.Width - 10 Then
            ErstesUCO.UCO.Left = ErstesUCO.UCO.Left + 10
        Else
            timBlaetternNachRechts.Enabled = False
            ErstesUCO.UCO.Left = ErstesUCO.UCO.Width + 1
        End If

    End Sub

    Private Sub cmdBlaetternNachLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlaetternNachLinks.Click
        ' The rightmost mask is chosen, surfacing is held and all LinksStop pins are cleared, so
        ' the slide in timBlaetternNachLinksTeil0 can pull the masks to its left along.
        ErmittelLetztesUCO()
        timAuftauchenTest.Enabled = False
        AufhebenLinksStop()
        timBlaetternNachLinksTeil0.Enabled = True
    End Sub

    ''' <summary>
    ''' Ermittlung vom ersten sichtbaren UCO. 
    ''' </summary>
    Private Sub ErmittelErstesUCO()
        ' Takes the first visible active slot, then compares the remaining slots by Left and keeps
        ' the smallest. If no slot qualifies, the first loop ends with the counter at 7, the
        ' second loop does not run, and ErstesUCO keeps its earlier value.
        Dim intLaufvariable As Integer

        For intLaufvariable = 1 To 6 'ucoPersonal, ucoKulturen, ucoStandorte, ucoTaetigkeiten, ucoMaterial, ucoErlaeuterungen
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv And VerschiebeUCO(intLaufvariable).UCO.Visible Then
                ErstesUCO.UCO = VerschiebeUCO(intLaufvariable).UCO
                Exit For
            End If
        Next
        For intLaufvariable = intLaufvariable + 1 To 6 'ucoPersonal, ucoKulturen, ucoStandorte, ucoTaetigkeiten, ucoMaterial, ucoErlaeuterungen
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv And VerschiebeUCO(intLaufvariable).UCO.Visible Then
                If VerschiebeUCO(intLaufvariable).UCO.Left < ErstesUCO.UCO.Left Then
                    ErstesUCO.UCO = VerschiebeUCO(intLaufvariable).UCO
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Ermittlung vom letzten sichtbaren UCO.
    ''' </summary>
    Private Sub ErmittelLetztesUCO()
        ' Mirror of ErmittelErstesUCO that keeps the largest Left. If nothing qualifies, the
        ' counter ends at 0, the second loop starts at -1 and does not run, and LetztesUCO keeps
        ' its earlier value.
        Dim intLaufvariable As Integer

        For intLaufvariable = 6 To 1 Step -1
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv And VerschiebeUCO(intLaufvariable).UCO.Visible Then
                LetztesUCO.UCO = VerschiebeUCO(intLaufvariable).UCO
                Exit For
            End If
        Next
        For intLaufvariable = intLaufvariable - 1 To 1 Step -1
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv And VerschiebeUCO(intLaufvariable).UCO.Visible Then
                If VerschiebeUCO(intLaufvariable).UCO.Left > LetztesUCO.UCO.Left Then
                    LetztesUCO.UCO = VerschiebeUCO(intLaufvariable).UCO
                End If
            End If
        Next

    End Sub

    Private Function AnzahlAngezeigteUCOs() As Integer
        ' Counts the masks that are both active and visible; the left-paging slides use it to
        ' compute the last column position.
        Dim intZaehlerAngezeigte As Integer = 0
        Dim intLaufVariable As Integer

        For intLaufVariable = 1 To 6
            If VerschiebeUCO(intLaufVariable).UCO.Aktiv And VerschiebeUCO(intLaufVariable).UCO.Visible Then
                intZaehlerAngezeigte = intZaehlerAngezeigte + 1
            End If
        Next
        Return intZaehlerAngezeigte

    End Function

    Private Sub timBlaetternNachLinksTeil0_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil0.Tick
        ' Slides the rightmost mask left 10 pixels per tick to the last column, (visible count −
        ' 1) × its width, pulling the masks to its left along until the leftmost is pinned at 0.
        ' Example: 3 visible masks of width 250 give 500; a mask at 740 steps 730, 720 … and snaps
        ' to 500 once Left is 510 or less. The leftmost mask is then picked for sinking.
        Dim intStell As Integer
        intStell = (AnzahlAngezeigteUCOs() - 1) * LetztesUCO.UCO.Size.Width

        If LetztesUCO.UCO.Left > intStell + 10 Then
            LetztesUCO.UCO.Left = LetztesUCO.UCO.Left - 10
        Else
            timBlaetternNachLinksTeil0.Enabled = False
            LetztesUCO.UCO.Left = intStell
            ErmittelErstesUCO()
            timBlaetternNachLinksTeil1.Enabled = True
        End If

    End Sub

    Private Sub timBlaetternNachLinksTeil1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil1.Tick

        ' Sinks ErstesUCO 15 pixels per tick with pushing off. Once it is below the form it is
        ' hidden, parked, and inserted at the front of UntergetauchtesUCO by moving every entry
        ' back one place, so it is the one timAuftauchenTest raises next.
        blnVerschiebeModus = False
        ErstesUCO.UCO.Top = ErstesUCO.UCO.Top + 15
        If ErstesUCO.UCO.Top > Me.Height Then
            timBlaetternNachLinksTeil1.Enabled = False
            ErstesUCO.UCO.Left = Me.Width * 2
            ErstesUCO.UCO.Visible = False

            'TauchErsteinträge auffüllen
            intZaehlerUntergetaucht = intZaehlerUntergetaucht + 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            For intLaufvariable = intZaehlerUntergetaucht - 1 To 1 Step -1
                UntergetauchtesUCO(intLaufvariable + 1) = UntergetauchtesUCO(intLaufvariable)
            Next intLaufvariable
            UntergetauchtesUCO(1) = ErstesUCO

            ' The new rightmost mask is found and the pins from the previous slide are cleared, so
            ' the next slide can pull again.
            ErmittelLetztesUCO()
            AufhebenLinksStop()
            timBlaetternNachLinksTeil2.Enabled = True
        End If
        blnVerschiebeModus = True
    End Sub

    Private Sub timBlaetternNachLinksTeil2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil2.Tick
        Dim intStell As Integer

        ' Repeats the slide with one visible mask fewer, then shows the last sunk entry directly
        ' right of the row. That mask is still below the form from its earlier sinking, so
        ' timBlaetternNachLinksTeil3 raises it.
        intStell = (AnzahlAngezeigteUCOs() - 1) * LetztesUCO.UCO.Size.Width

        If LetztesUCO.UCO.Left > intStell + 10 Then
            LetztesUCO.UCO.Left = LetztesUCO.UCO.Left - 10
        Else
            timBlaetternNachLinksTeil2.Enabled = False
            LetztesUCO.UCO.Left = intStell
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Visible = True
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Left = intStell + LetztesUCO.UCO.Size.Width
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Height = Me.Height - panKopf.Height - intRand

            timBlaetternNachLinksTeil3.Enabled = True
        End If
    End Sub

    Private Sub timBlaetternNachLinksTeil3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil3.Tick
        Dim intStell As Integer

        ' Raises that mask 15 pixels per tick with pushing off. At 0 it is clamped and removed
        ' from the end of the sunk list.
        blnVerschiebeModus = False
        UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top = UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top - 15
        If Not (UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top > 0) Then
            timBlaetternNachLinksTeil3.Enabled = False
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top = 0
            intZaehlerUntergetaucht = intZaehlerUntergetaucht - 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)

            ' The next sunk mask follows only if the room right of the row exceeds
            ' Einstellungen.UCOBreite. Example: form width 1200, side panel 200 and the row ending
            ' at 750 leave 250, which does not exceed a width of 250, so surfacing stays stopped.
            If intZaehlerUntergetaucht > 0 Then
                ErmittelLetztesUCO()
                intStell = LetztesUCO.UCO.Left + LetztesUCO.UCO.Size.Width

                If Me.Width - panAllgDaten.Width - intStell > Einstellungen.UCOBreite Then
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Visible = True
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Left = intStell
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Height = Me.Height - panKopf.Height - intRand
                    timBlaetternNachLinksTeil3.Enabled = True
                Else
                    timAuftauchenTest.Enabled = False
                End If
            Else
                timAuftauchenTest.Enabled = False
            End If
        End If
        blnVerschiebeModus = True
    End Sub

    ''' <summary>
    ''' Clears LinksStop on every active mask so a following slide can pull masks leftward again;
    ''' inactive masks keep theirs.
    ''' </summary>
    Private Sub AufhebenLinksStop()
        For intLaufvariable = 1 To 6
            If VerschiebeUCO(intLaufvariable).UCO.Aktiv Then
                VerschiebeUCO(intLaufvariable).UCO.LinksStop = False

            End If
        Next

    End Sub


    Private Sub clbAnzeige_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clbAnzeige.SelectedIndexChanged
        ' Applies the selected check list entry. Its checked state sets the matching mask's Aktiv,
        ' clears that mask's selections when it is switched off, and copies the state into
        ' KategorienDaten. The index-to-mask mapping differs in Prodis mode because the list has
        ' no Standorte entry there.
        Dim i As Integer

        Dim strFeld As String = ""
        Dim strSql As String = ""
        Dim blnFlag As Boolean = False
        Dim intLeft As Integer = 0


        For i = 0 To clbAnzeige.Items.Count - 1
            If clbAnzeige.GetSelected(i) Then
                blnFlag = clbAnzeige.GetItemChecked(i)

                If Not blnProdisModus Then
                    Select Case i
                        Case 0 'Personal - Checkbox
                            strFeld = "AnzeigePersonal"
                            If blnFlag Then
                                DatenPersonal.Aktiv = True
                            Else
                                DatenPersonal.Aktiv = False
                                DatenPersonal.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigePersonal = DatenPersonal.Aktiv

                        Case 1 'Kulturen
                            strFeld = "AnzeigeKulturen"
                            If blnFlag Then
                                DatenKulturen.Aktiv = True
                            Else
                                DatenKulturen.Aktiv = False
                                DatenKulturen.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeKulturen = DatenKulturen.Aktiv

                        Case 2 'Standorte
                            strFeld = "AnzeigeStandorte"
                            If blnFlag Then
                                DatenStandorte.Aktiv = True
                            Else
                                DatenStandorte.Aktiv = False
                                DatenStandorte.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeStandorte = DatenStandorte.Aktiv

                        Case 3 'Tätigkeiten
                            strFeld = "AnzeigeTaetigkeiten"
                            If blnFlag Then
                                DatenTaetigkeiten.Aktiv = True
                            Else
                                DatenTaetigkeiten.Aktiv = False
                                DatenTaetigkeiten.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeTaetigkeiten = DatenTaetigkeiten.Aktiv

                        Case 4 'Material
                            strFeld = "AnzeigeMaterial"
                            If blnFlag Then
                                DatenMaterialeinsatz.Aktiv = True
                            Else
                                DatenMaterialeinsatz.Aktiv = False
                                DatenMaterialeinsatz.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeMaterial = DatenMaterialeinsatz.Aktiv

                        Case 5 'Bemerkungen
                            strFeld = "AnzeigeErlaeuterung"
                            If blnFlag Then
                                DatenErlaeuterungen.Aktiv = True
                            Else
                                DatenErlaeuterungen.Aktiv = False
                                DatenErlaeuterungen.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeBemerkungen = DatenErlaeuterungen.Aktiv
                    End Select
                Else
                    Select Case i
                        Case 0 'Personal - Checkbox
                            strFeld = "AnzeigePersonal"
                            If blnFlag Then
                                DatenPersonal.Aktiv = True
                            Else
                                DatenPersonal.Aktiv = False
                                DatenPersonal.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigePersonal = DatenPersonal.Aktiv

                        Case 1 'Kulturen
                            strFeld = "AnzeigeKulturen"
                            If blnFlag Then
                                DatenKulturen.Aktiv = True
                            Else
                                DatenKulturen.Aktiv = False
                                DatenKulturen.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeKulturen = DatenKulturen.Aktiv

                        Case 2 'Tätigkeiten
                            strFeld = "AnzeigeTaetigkeiten"
                            If blnFlag Then
                                DatenTaetigkeiten.Aktiv = True
                            Else
                                DatenTaetigkeiten.Aktiv = False
                                DatenTaetigkeiten.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeTaetigkeiten = DatenTaetigkeiten.Aktiv

                        Case 3 'Material
                            strFeld = "AnzeigeMaterial"
                            If blnFlag Then
                                DatenMaterialeinsatz.Aktiv = True
                            Else
                                DatenMaterialeinsatz.Aktiv = False
                                DatenMaterialeinsatz.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeMaterial = DatenMaterialeinsatz.Aktiv

                        Case 4 'Bemerkungen
                            strFeld = "AnzeigeErlaeuterung"
                            If blnFlag Then
                                DatenErlaeuterungen.Aktiv = True
                            Else
                                DatenErlaeuterungen.Aktiv = False
                                DatenErlaeuterungen.AuswahldatenLoeschen()
                            End If
                            KategorienDaten.AnzeigeBemerkungen = DatenErlaeuterungen.Aktiv
                    End Select
                End If


                ' The flag is stored in column strFeld of row ID 0 in beta7: a checked entry
                ' writes 0, an unchecked one 1. strFeld is one of the fixed names set in the
                ' Select, which covers every index the list can have.
                If blnFlag Then
                    strSql = "Update beta7 Set " & strFeld & " = 0 Where ID = 0"
                    DB_Connection.SQLCommand(strSql)
                Else
                    strSql = "Update beta7 Set " & strFeld & " = 1 Where ID = 0"
                    DB_Connection.SQLCommand(strSql)
                End If
            End If
        Next

        ' Same relayout as in EingabemaskenBreitenAenderung, so a newly checked mask appears in
        ' its slot order and an unchecked one is hidden and parked.
        blnVerschiebeModus = False
        For i = 1 To 6
            'Die verschiedenen Sichtbarkeitsmodie
            If VerschiebeUCO(i).UCO.Aktiv Then 'Wenn die Maske aufgezeichnet ist
                VerschiebeUCO(i).UCO.LinksStop = False
                VerschiebeUCO(i).UCO.LinksSchub = 0
                VerschiebeUCO(i).UCO.RechtsSchub = 0
                VerschiebeUCO(i).UCO.Visible = True
                VerschiebeUCO(i).UCO.Left = intLeft
                VerschiebeUCO(i).UCO.Top = 0
                VerschiebeUCO(i).UCO.Height = panEingabemasken.Height - intRand
                intLeft = intLeft + VerschiebeUCO(i).UCO.Width
            Else
                VerschiebeUCO(i).UCO.Left = Me.Width * 4
                VerschiebeUCO(i).UCO.Visible = False
                VerschiebeUCO(i).UCO.LinksStop = False
                VerschiebeUCO(i).UCO.LinksSchub = 0
                VerschiebeUCO(i).UCO.RechtsSchub = 0
            End If
        Next i
        blnVerschiebeModus = True
        ' The sunk list is emptied and the fit check is run again through timFormWirdAngezeigt.
        For i = 1 To intZaehlerUntergetaucht
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
        Next i
        intZaehlerUntergetaucht = 0
        ReDim UntergetauchtesUCO(0)
        timFormWirdAngezeigt.Enabled = True


    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click
        EingabenLoeschen()
    End Sub

    Public Sub EingabenLoeschen()
        ' Public because the control window's AllesLoeschen event and a failed RFID lookup also
        ' call it. It resets both duration combos to index 0 and clears the selections of all six
        ' masks; the date stays as it is.
        Dim i As Integer

        cboZeitdauerStunden.SelectedIndex = 0
        cboZeitdauerMinuten.SelectedIndex = 0

        For i = 1 To 6
            VerschiebeUCO(i).UCO.AuswahldatenLoeschen()
        Next

    End Sub

    Private Sub AnzeigeModusUmschalten()
        Dim font1 As Font

        ' Header font and height, and the font size of all six masks, follow the mode: 12 point
        ' with a 32-pixel header normally, 24 point with 46 pixels in touchscreen mode.
        If Not blnTouchscreenModus Then
            font1 = New Font(lblUeberschrift.Font.Name, 12, lblUeberschrift.Font.Style)
            lblUeberschrift.Font = font1
            lblUeberschrift.Height = 32
            panKopf.Height = 32

            DatenPersonal.AnzeigeFontSize = 10
            DatenKulturen.AnzeigeFontSize = 10
            DatenStandorte.AnzeigeFontSize = 10
            DatenTaetigkeiten.AnzeigeFontSize = 10
            DatenMaterialeinsatz.AnzeigeFontSize = 10
            DatenErlaeuterungen.AnzeigeFontSize = 10
        Else
            font1 = New Font(lblUeberschrift.Font.Name, 24, lblUeberschrift.Font.Style)
            lblUeberschrift.Font = font1
            lblUeberschrift.Height = 46
            panKopf.Height = 46

            DatenPersonal.AnzeigeFontSize = 24
            DatenKulturen.AnzeigeFontSize = 24
            DatenStandorte.AnzeigeFontSize = 24
            DatenTaetigkeiten.AnzeigeFontSize = 24
            DatenMaterialeinsatz.AnzeigeFontSize = 24
            DatenErlaeuterungen.AnzeigeFontSize = 24
        End If

    End Sub

    Private Sub cmdSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichern.Click
        Dim blnAbbruch As Boolean = False

        ' Validation depends on BeTaBenutzung. Each missing input shows its own message, and all
        ' checks run before saving is cancelled, so several messages can appear; any other
        ' BeTaBenutzung value skips validation.
        Select Case Einstellungen.BeTaBenutzung
            Case 1 'Personal oder Kulturen/Standortverteilung
                If DatenPersonal.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeinPersonal()
                    blnAbbruch = True
                End If
                'Wenn Kultur- und Standortauswahl=0, dann Abbruch
                If DatenKulturen.Datenauswahl.AnzahlDaten = 0 And DatenStandorte.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeineKultur()
                    blnAbbruch = True
                End If

                If DatenTaetigkeiten.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeineTaetigkeit()
                    blnAbbruch = True
                End If
                ' Both duration combos at index 0 count as no duration.
                If cboZeitdauerStunden.SelectedIndex = 0 And cboZeitdauerMinuten.SelectedIndex = 0 Then
                    HinweisKeineZeitdauer()
                    blnAbbruch = True
                End If
            Case 2 'Personeneinsatz Standardmodus
                If DatenPersonal.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeinPersonal()
                    blnAbbruch = True
                End If
                If DatenKulturen.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeineKultur()
                    blnAbbruch = True
                End If

                If DatenTaetigkeiten.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeineTaetigkeit()
                    blnAbbruch = True
                End If
                If cboZeitdauerStunden.SelectedIndex = 0 And cboZeitdauerMinuten.SelectedIndex = 0 Then
                    HinweisKeineZeitdauer()
                    blnAbbruch = True
                End If

            ' Mode 3 requires neither a person nor a duration.
            Case 3 'Kulturen/Standortverteilung
                If DatenKulturen.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeineKultur()
                    blnAbbruch = True
                End If
                If DatenTaetigkeiten.Datenauswahl.AnzahlDaten = 0 Then
                    HinweisKeineTaetigkeit()
                    blnAbbruch = True
                End If
        End Select
        If blnAbbruch Then Exit Sub

        Eingabedaten.Personen = DatenPersonal.Datenauswahl

        'Eventuelle Standortauswahl automatisch in die Kulturdatenauswahl übertragen
        If Einstellungen.BeTaBenutzung = 1 And DatenKulturen.Datenauswahl.AnzahlDaten = 0 And DatenStandorte.Datenauswahl.AnzahlDaten = 1 Then
            ' In mode 1, a single location with no culture selects every culture the culture mask
            ' shows. The reverse check below runs afterwards and fires only when locations are
            ' still empty.
            DatenKulturen.AlleAngezeigtenDatenAuswaehlen()
        End If

        Eingabedaten.Kulturen = DatenKulturen.Datenauswahl

        'Eventuelle Kulturauswahl automatisch in die Standortdatenauswahl übertragen
        If Einstellungen.BeTaBenutzung = 1 And DatenStandorte.Datenauswahl.AnzahlDaten = 0 And DatenKulturen.Datenauswahl.AnzahlDaten = 1 Then
            DatenStandorte.AlleAngezeigtenDatenAuswaehlen()
        End If

        Eingabedaten.Standorte = DatenStandorte.Datenauswahl
        Eingabedaten.Taetigkeiten = DatenTaetigkeiten.Datenauswahl
        Eingabedaten.Materialien = DatenMaterialeinsatz.Datenauswahl
        Eingabedaten.Bemerkungen = DatenErlaeuterungen.Datenauswahl

        If Not blnTouchscreenModus Then
            ' The date is read the same way as on closing, from whichever date input the mode
            ' shows.
            Eingabedaten.Datum = mocDatum.SelectionRange.Start
        Else
            Eingabedaten.Datum = Zusatzfunktionen.CDate2(cboDatumJahr.Text & "-" & cboDatumMonat.Text & "-" & cboDatumTag.Text)
        End If

        ' Hours plus minutes as a fraction of an hour; / yields a Double, so combo texts of 2 and
        ' 45 give 2 + 45/60 = 2.75.
        Eingabedaten.Zeitdauer = Zusatzfunktionen.CInt2(cboZeitdauerStunden.Text) + Zusatzfunktionen.CInt2(cboZeitdauerMinuten.Text) / 60

        ' Only one control window is kept: any previous one is closed and disposed before the new
        ' one is created.
        If Not KontrolleEingabe Is Nothing Then
            KontrolleEingabe.Close()
            KontrolleEingabe.Dispose()
            KontrolleEingabe = Nothing
        End If

        KontrolleEingabe = New frmBeTaKontrolleEingabe
        ' Its AllesLoeschen event clears this form's inputs.
        AddHandler KontrolleEingabe.AllesLoeschen, AddressOf EingabenLoeschen

        KontrolleEingabe.TouchscreenModus = TouchscreenModus

        'Wenn aufrufende Form eine MDI-Containerform ist und 'als MDI-Kindform aufrufen' eingeschaltet ist.
        If Me.ParentForm.IsMdiContainer Then
            KontrolleEingabe.MdiParent = Me.ParentForm 'Datenkontrollmaske Mdichild setzen
            ' As an MDI child it is made visible here only when KontrollfensterZeigenMaus is set,
            ' and it is sized to the parent's inner area.
            If Einstellungen.KontrollfensterZeigenMaus Then
                KontrolleEingabe.Visible = True
            End If
            KontrolleEingabe.Top = 0
            KontrolleEingabe.Left = 0
            KontrolleEingabe.Height = Zusatzfunktionen.InnenHoehe(Me.ParentForm)
            KontrolleEingabe.Width = Zusatzfunktionen.InnenBreite(Me.ParentForm)
        Else
            KontrolleEingabe.TopLevel = False 'Als Kind der aktuellen Form einrichten.
            KontrolleEingabe.Parent = Me.ParentForm
            KontrolleEingabe.Show()
            KontrolleEingabe.BringToFront()         'Innerhalb dieser Form ganz nach vorne
            KontrolleEingabe.Top = 0
            KontrolleEingabe.Left = 0
            ' Outside MDI it is embedded as a non-top-level child covering the whole parent form.
            KontrolleEingabe.Height = Me.ParentForm.Height
            KontrolleEingabe.Width = Me.ParentForm.Width
        End If

        KontrolleEingabe.frmAufrufendeForm = Me
        ' DatenSammelnUndAnzeigen is called last, after the window has its caller reference, mode,
        ' position and size.
        KontrolleEingabe.DatenSammelnUndAnzeigen()

    End Sub

    Private Sub DatenKulturen_KeineAusgewaehltenDaten() Handles DatenKulturen.KeineAusgewaehltenDaten
        ' A culture selection that becomes empty ends the cultures' lead (priority 2), so
        ' location-driven refilters get through again.
        If intKlickPrioritaet = 2 Then
            intKlickPrioritaet = 0
        End If
    End Sub

    Private Sub DatenKulturen_StandorteNachKulturAnzeigen(ByVal blnKlick As Boolean) Handles DatenKulturen.StandorteNachKulturAnzeigen
        Dim dtDaten As New DataTable

        ' Refilters locations by the selected cultures unless the locations lead (priority 3). A
        ' click makes the cultures lead, so the refilter this causes in DatenStandorte cannot
        ' refilter the cultures in return. Node state is saved before the table is replaced, and
        ' datAnzeigeDatum keeps the query on the date the lists were loaded for.
        If intKlickPrioritaet = 0 Or intKlickPrioritaet = 2 Then
            If blnKlick Then
                intKlickPrioritaet = 2
            End If
            DatenStandorte.KnotenStatusSpeichern()

            ' AutoAuswahl is on only when more than one culture is selected.
            If DatenKulturen.Datenauswahl.AnzahlDaten > 1 Then
                DatenStandorte.AutoAuswahl = True
            Else
                DatenStandorte.AutoAuswahl = False
            End If

            DatenSammelnStandorteKulturSpezifisch(dtDaten, DatenKulturen.Datenauswahl, datAnzeigeDatum)
            DatenStandorte.DatenTabelle = dtDaten
            DatenStandorte.TreeviewDatenAnzeigen()
        End If

    End Sub

    Private Sub DatenStandorte_KeineAusgewaehltenDaten() Handles DatenStandorte.KeineAusgewaehltenDaten
        ' A location selection that becomes empty ends the locations' lead (priority 3).
        If intKlickPrioritaet = 3 Then
            intKlickPrioritaet = 0
        End If

    End Sub

    Private Sub DatenStandorte_KulturenNachStandortAnzeigen(ByVal blnKlick As Boolean) Handles DatenStandorte.KulturenNachStandortAnzeigen
        Dim dtDaten As New DataTable

        ' Mirror of DatenKulturen_StandorteNachKulturAnzeigen: it refilters cultures by the
        ' selected locations unless the cultures lead, and a click makes the locations lead.
        ' AutoAuswahl is on only when more than one location is selected.
        If intKlickPrioritaet = 0 Or intKlickPrioritaet = 3 Then
            If blnKlick Then
                intKlickPrioritaet = 3
            End If
            DatenKulturen.KnotenStatusSpeichern()

            If DatenStandorte.Datenauswahl.AnzahlDaten > 1 Then
                DatenKulturen.AutoAuswahl = True
            Else
                DatenKulturen.AutoAuswahl = False
            End If

            DatenSammelnKulturenStandortSpezifisch(dtDaten, DatenStandorte.Datenauswahl, datAnzeigeDatum)
            DatenKulturen.DatenTabelle = dtDaten
            DatenKulturen.TreeviewDatenAnzeigen()
        End If
    End Sub

    Private Sub HinweisKeinPersonal()
        ' The message is followed by a carriage return and a long run of spaces, which adds a
        ' blank second line whose length sets a minimum width for the box; the same pattern is
        ' used in each Hinweis method.
        MsgBox(My.Resources.TexteAllgemein.strFehltPersonal & vbCr & "                                                                 ", MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub

    Private Sub HinweisKeineKultur()
        MsgBox(My.Resources.TexteAllgemein.strFehltKultur & vbCr & "                                                                 ", MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub

    Private Sub HinweisKeinStandort()
        MsgBox(My.Resources.TexteAllgemein.strFehltStandort & vbCr & "                                                                 ", MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub

    Private Sub HinweisKeineTaetigkeit()
        MsgBox(My.Resources.TexteAllgemein.strFehltTaetigkeit & vbCr & "                                                                 ", MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub

    Private Sub HinweisKeineZeitdauer()
        MsgBox(My.Resources.TexteAllgemein.strFehltZeitdauer & vbCr & "                                                                 ", MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub

    Private Sub mocDatum_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mocDatum.DateChanged
        ' Cultures and locations reload only for user changes, while the control has focus, so the
        ' values set in Load do not trigger a reload.
        If mocDatum.Focused Then
            KulturenUndStandorteNachDatum()
        End If
    End Sub

    Private Sub cboDatumTag_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatumTag.SelectedIndexChanged
        ' Same focus guard for the touchscreen day combo; its SelectedIndex set in Load does not
        ' reload the lists.
        If cboDatumTag.Focused Then
            KulturenUndStandorteNachDatum()
        End If
    End Sub

    Private Sub cboDatumMonat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatumMonat.SelectedIndexChanged
        If cboDatumMonat.Focused Then
            KulturenUndStandorteNachDatum()
        End If
    End Sub

    Private Sub cboDatumJahr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatumJahr.SelectedIndexChanged
        If cboDatumJahr.Focused Then
            KulturenUndStandorteNachDatum()
        End If
    End Sub

    Private Sub KulturenUndStandorteNachDatum()
        ' Rebuilds the culture and location masks for the chosen date, read from the combos in
        ' touchscreen mode and from the calendar otherwise, and stores that date for the
        ' cross-filter handlers. In BeTaBenutzung 1 the second tables come from the ModusI
        ' queries; for cultures the DatenKulturen2 table is set first and then replaced. Each mask
        ' gets AnzeigeDatum before its tree is drawn.
        Dim dtDaten As New DataTable

        datAnzeigeDatum = If(blnTouchscreenModus, Zusatzfunktionen.CDate2(cboDatumJahr.Text & "-" & cboDatumMonat.Text & "-" & cboDatumTag.Text), mocDatum.SelectionStart)
        DatenSammelnKulturen(dtDaten, datAnzeigeDatum, False)
        DatenKulturen.DatenTabelle = dtDaten

        DatenSammelnKulturen2(dtDaten)
        DatenKulturen.DatenTabelle2 = dtDaten

        If Einstellungen.BeTaBenutzung = 1 Then
            DatenSammelnKulturenModusI(dtDaten, datAnzeigeDatum)
            DatenKulturen.DatenTabelle2 = dtDaten
        End If

        DatenKulturen.AnzeigeDatum = datAnzeigeDatum
        DatenKulturen.TreeviewDatenAnzeigen()

        DatenSammelnStandorte(dtDaten)
        DatenStandorte.DatenTabelle = dtDaten

        If Einstellungen.BeTaBenutzung = 1 Then
            DatenSammelnStandorteModusI(dtDaten, datAnzeigeDatum)
            DatenStandorte.DatenTabelle2 = dtDaten
        End If

        DatenStandorte.AnzeigeDatum = datAnzeigeDatum
        DatenStandorte.TreeviewDatenAnzeigen()
    End Sub


#End Region
End Class
