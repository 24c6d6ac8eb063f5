Imports BrateLor
Imports BeTa_DD_DatenEingabe

Public Class BeTaStammdaten
    ''' <summary>
    ''' Helper whose AuslesenRows reads a named column from one row of a DataRow array;
    ''' AdminsSammeln uses it to build the administrator list.
    ''' </summary>
    Private Zusatzfunktionen As New clsZusatz
    Private CurrentMousePosition As New Point
    Private CurrentUCOPosition As New Point
    Private MouseButton As MouseButtons = MouseButtons.None

    ''' <summary>
    ''' Set by UCO_MouseDown and cleared by UCO_MouseUp. Both collision functions skip this slot
    ''' number, so the mask under the pressed mouse button is never returned as a neighbour to push.
    ''' </summary>
    Public intAktivesSchiebeUCO As Integer = 0  ' 1 - 5, 0 = keins
    Private intDeltaX As Integer
    Private intAltesDeltaX As Integer
    ''' <summary>
    ''' Number of entries in UntergetauchtesUCO. Every routine that adds or removes an entry
    ''' re-dimensions that array to this value, so the array's upper bound and this counter move
    ''' together and slot 0 stays unused.
    ''' </summary>
    Private intZaehlerUntergetaucht As Integer = 0
    ''' <summary>
    ''' Wraps one input mask reference so the position arrays below can hold masks. Copying an
    ''' element copies the reference, so several arrays can point at the same mask at once.
    ''' </summary>
    Structure UCOTyp
        Dim UCO As ucoBeTa_DD_DatenEingabe
    End Structure

    ''' <summary>
    ''' Slots 1 to 5 hold the five masks in a fixed order, Personal, Kulturen, Standorte,
    ''' Taetigkeiten and Material, which EingabeMaskenAnzeigen sets. Each slot number equals that
    ''' mask's VerschiebeUCONummer. Slot 0 is never filled, and all loops over this array start at
    ''' 1.
    ''' </summary>
    Private VerschiebeUCO(5) As UCOTyp
    ''' <summary>
    ''' Masks that have been moved out of view and wait to reappear. timAuftauchenTest and
    ''' timAuftauchen work on element 1, while the paging-left timers work on the last element.
    ''' </summary>
    Private UntergetauchtesUCO(0) As UCOTyp
    ''' <summary>
    ''' Queue of masks to be animated downward out of view. timUntertauchen moves element 1 and
    ''' shifts the rest forward once it has gone; an upper bound of 0 means the queue is empty.
    ''' </summary>
    Private UCOTauchWarteschlange(0) As UCOTyp
    ''' <summary>
    ''' Leftmost and rightmost shown masks, filled by ErmittelErstesUCO and ErmittelLetztesUCO and
    ''' moved by the paging timers.
    ''' </summary>
    Private ErstesUCO As UCOTyp
    Private LetztesUCO As UCOTyp
    ''' <summary>
    ''' Gate for UCO_LocationChanged. Routines clear it before they move masks themselves, so those
    ''' moves do not set off the push and submerge logic, and they set it again afterwards.
    ''' </summary>
    Private blnVerschiebeModus As Boolean = False
    Private intZaehler As Integer = 0

    ''' <summary>
    ''' Category captions and the five show/hide flags read from the database; the caption order
    ''' fills clbAnzeige indexes 0 to 4.
    ''' </summary>
    Private KategorienDaten As New clsKategorienDaten
    ''' <summary>
    ''' Raises Abbruch and received while automatic reading runs. Reading is started in Load when
    ''' RFIDModus is set and is restarted after each received badge.
    ''' </summary>
    Private WithEvents RFID_GIS As New clsRFID_GIS
    Private AktuellerRFIDUser As New clsUser
    ''' <summary>
    ''' Plain white panel laid over the whole form in RFID mode. It stays until an administrator
    ''' badge is read or butAdminLogIn accepts a password, and it hosts the controls that
    ''' AdminAbfrage builds.
    ''' </summary>
    Private panAbdeckung As New Panel
    Private lblHinweisUeberschrift As New Label, lblHinweis As New Label
    Private lblAdmins As New Label
    Private WithEvents cboAdmins As New ComboBox
    Private lblAdminPasswort As New Label
    Private txtAdminPasswort As New TextBox
    Private WithEvents butAdminLogIn As New Button
    ''' <summary>
    ''' String data of the selected cboAdmins item. It is replaced on every selection change and
    ''' compared with the password box on login.
    ''' </summary>
    Private strAdminPasswort As String = String.Empty
    Private blnAdminAbfrageModus As Boolean = False
    ''' <summary>
    ''' Lets the first Abbruch event build the administrator prompt; it is cleared afterwards, so
    ''' later Abbruch events do nothing.
    ''' </summary>
    Private blnRFIDAnfang As Boolean = True
    ' *** Eventprozeduren ***
#Region "Form"
    ''' <summary>
    ''' Runs only when a database connection was established. Reading stops first, then the tree
    ''' states are copied into Einstellungen so they are part of what EingabeinstellungenSpeichern
    ''' stores, and the connection is closed last.
    ''' </summary>
    Private Sub BeTaStammdaten_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blnDBVerbindungOK Then
            RFID_GIS.Auto_Lesen_Stoppen()
            SpeichernTreeViewKnoten()           ' die Knoten der treeviews eine persönliche Einstellung, daher separat gespeichert
            EinstellungenSpeichern()
            DB_Schliessen()
        End If
    End Sub
    '*** Treeviewknoten speichern ***
    Private Sub SpeichernTreeViewKnoten()
        ' Each mask first captures its open nodes with KnotenStatusSpeichern, and only then is its
        ' TreeStatus copied into Einstellungen. Reversing the two steps would store the state from
        ' before this capture.
        DatenPersonal.KnotenStatusSpeichern()
        Einstellungen.PersonalTreeStatus = DatenPersonal.TreeStatus
        '
        DatenKulturen.KnotenStatusSpeichern()
        Einstellungen.KulturTreeStatus = DatenKulturen.TreeStatus
        '
        DatenStandorte.KnotenStatusSpeichern()
        Einstellungen.StandortTreeStatus = DatenStandorte.TreeStatus
        '
        DatenTaetigkeiten.KnotenStatusSpeichern()
        Einstellungen.TaetigkeitTreeStatus = DatenTaetigkeiten.TreeStatus
        '
        DatenMaterialeinsatz.KnotenStatusSpeichern()
        Einstellungen.MaterialTreeStatus = DatenMaterialeinsatz.TreeStatus

    End Sub
    ''' <summary>
    ''' Restores settings into the five masks, wires their events to shared handlers, connects to
    ''' the database, fills the category checklist and lays out the masks. In RFID mode it also
    ''' covers the form until a login succeeds. Without a connection the masks are hidden and the
    ''' controls that depend on them are disabled.
    ''' </summary>
    Private Sub BeTaStammdaten_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' **** Einstellungen laden ***
        EinstellungenLaden()
        ' All five masks get the same mode. In that mode EingabeMaskenAnzeigen also keeps the
        ' Standorte mask inactive.
        DatenPersonal.ProdisModus = blnProdisModus
        DatenKulturen.ProdisModus = blnProdisModus
        DatenStandorte.ProdisModus = blnProdisModus
        DatenTaetigkeiten.ProdisModus = blnProdisModus
        DatenMaterialeinsatz.ProdisModus = blnProdisModus
        ' ***  Teile der Einstellungen ***
        ' Treeview-Status (geöffnete Knoten beibehalten)
        DatenPersonal.TreeStatus = Einstellungen.PersonalTreeStatus
        DatenKulturen.TreeStatus = Einstellungen.KulturTreeStatus
        DatenStandorte.TreeStatus = Einstellungen.StandortTreeStatus
        DatenTaetigkeiten.TreeStatus = Einstellungen.TaetigkeitTreeStatus
        DatenMaterialeinsatz.TreeStatus = Einstellungen.MaterialTreeStatus
        ' Kontextbeschreibung
        DatenPersonal.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenKulturen.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenStandorte.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenTaetigkeiten.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        DatenMaterialeinsatz.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
        ' *** EventHandler für Schubbalken setzen ***
        AddHandler DatenPersonal.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenKulturen.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenStandorte.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenTaetigkeiten.LocationChanged, AddressOf UCO_LocationChanged
        AddHandler DatenMaterialeinsatz.LocationChanged, AddressOf UCO_LocationChanged
        ' *** EventHandler zur Ermittlung, welches UCO aktuell verschoben wird ***
        AddHandler DatenPersonal.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenKulturen.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenStandorte.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenTaetigkeiten.MouseDown, AddressOf UCO_MouseDown
        AddHandler DatenMaterialeinsatz.MouseDown, AddressOf UCO_MouseDown
        ' EventHandler zur Ermittlung, ob das verschobene UCO losgelassen 
        AddHandler DatenPersonal.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenKulturen.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenStandorte.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenTaetigkeiten.MouseUp, AddressOf UCO_MouseUp
        AddHandler DatenMaterialeinsatz.MouseUp, AddressOf UCO_MouseUp
        ' EventHandler beim Anklicken von Stammdaten (Editieren von Stammdaten etc.)
        AddHandler DatenPersonal.DragDropInProcess, AddressOf UCO_DragDropInProcess
        AddHandler DatenKulturen.DragDropInProcess, AddressOf UCO_DragDropInProcess
        AddHandler DatenStandorte.DragDropInProcess, AddressOf UCO_DragDropInProcess
        AddHandler DatenTaetigkeiten.DragDropInProcess, AddressOf UCO_DragDropInProcess
        AddHandler DatenMaterialeinsatz.DragDropInProcess, AddressOf UCO_DragDropInProcess
        ' *** Stammdaten verschieben
        AddHandler DatenPersonal.EditStammdatenVerschieben, AddressOf EditStammdatenVerschieben
        AddHandler DatenKulturen.EditStammdatenVerschieben, AddressOf EditStammdatenVerschieben
        AddHandler DatenStandorte.EditStammdatenVerschieben, AddressOf EditStammdatenVerschieben
        AddHandler DatenTaetigkeiten.EditStammdatenVerschieben, AddressOf EditStammdatenVerschieben
        AddHandler DatenMaterialeinsatz.EditStammdatenVerschieben, AddressOf EditStammdatenVerschieben
        ' *** EventHandler für Breitenänderung
        AddHandler DatenPersonal.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenKulturen.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenStandorte.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenTaetigkeiten.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        AddHandler DatenMaterialeinsatz.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        ' *** EventHandler für die Bearbeitung von Stammdaten
        AddHandler DatenPersonal.EditStammdaten, AddressOf EingabemaskenEditStammdaten
        AddHandler DatenKulturen.EditStammdaten, AddressOf EingabemaskenEditStammdaten
        AddHandler DatenStandorte.EditStammdaten, AddressOf EingabemaskenEditStammdaten
        AddHandler DatenTaetigkeiten.EditStammdaten, AddressOf EingabemaskenEditStammdaten
        AddHandler DatenMaterialeinsatz.EditStammdaten, AddressOf EingabemaskenEditStammdaten
        ' *** Datenbankverbindungsaufbau ***
        If blnDBVerbindungOK = True Then
            ' nur Anzeigen, wenn der Aufbau fehlgeschlagen ist
            panDBInfo.Visible = False
        Else
            ' DB_VerbindungsAufbau reports success as its return value. The block below tests
            ' blnDBVerbindungOK again, so the masks are filled only when that flag is true after
            ' this attempt.
            If DB_VerbindungsAufbau() Then
                ' alles ok
                panDBInfo.Visible = False
            Else
                ' Verbindungsaufbau gescheitert, Info-Panel anzeigen
                panDBInfo.Visible = True
            End If
        End If
        ' *** Anzeigeeinstellungen

        If blnDBVerbindungOK = True Then
            ' Anzeigeinstellungen
            Call SystemVariablenAusDBLesen(Einstellungen)
            ' Category data supply the checklist captions and the show flags, so they must be read
            ' before clbAnzeige is filled and the masks are laid out.
            Call KategorienDatenAusDBLesen(KategorienDaten)
            ' Anzeigeauswahl
            clbAnzeige.Items.Clear()
            ' The add order fixes the checklist indexes 0 to 4 that
            ' AnzeigeEingabemaskenAktualisieren and clbAnzeige_SelectedIndexChanged map back to
            ' the masks. Reorder all three together or not at all.
            clbAnzeige.Items.Add(KategorienDaten.PersonalName)
            clbAnzeige.Items.Add(KategorienDaten.KulturenName)
            clbAnzeige.Items.Add(KategorienDaten.StandorteName)
            clbAnzeige.Items.Add(KategorienDaten.TaetigkeitenName)
            clbAnzeige.Items.Add(KategorienDaten.MaterialName)
            ' Anzeigeeinstellungen der letzten Sitzung setzen
            Call AnzeigeEingabemaskenAktualisieren()
            ' Fills and positions the masks. Its final step starts timFormWirdAngezeigt, which
            ' moves masks that do not fit out of view once the form is running.
            EingabeMaskenAnzeigen()
            ' *** RFID-GIS-Verbindung Aufbau ***
            If Einstellungen.RFIDModus Then
                ' The cover is added last and brought to the front, so it hides every mask and
                ' button until RFID_GIS_received or butAdminLogIn_Click makes it invisible.
                ' BeTaStammdaten_Resize keeps it at full form size.
                Me.Controls.Add(panAbdeckung)
                panAbdeckung.Left = 0
                panAbdeckung.Top = 0
                panAbdeckung.Width = Me.Width
                panAbdeckung.Height = Me.Height
                panAbdeckung.BackColor = Color.White
                panAbdeckung.BringToFront()
                panAbdeckung.Visible = True
                ' The result of the read arrives later through the received or Abbruch event, not
                ' through this call.
                RFID_GIS.Auto_Lesen_Starten(False)
            End If
        Else
            ' Without a connection there is no data, so the masks stay hidden and the checklist,
            ' paging buttons and close button are disabled.
            DatenPersonal.Visible = False
            DatenKulturen.Visible = False
            DatenStandorte.Visible = False
            DatenTaetigkeiten.Visible = False
            DatenMaterialeinsatz.Visible = False
            clbAnzeige.Enabled = False
            cmdBlaetternNachLinks.Enabled = False
            cmdBlaetternNachRechts.Enabled = False
            cmdSchliessen.Enabled = False
        End If

    End Sub
    '
    ' *** Breite der Eingabemasken ändern ***
    Private Sub EingabemaskenBreitenAenderung(ByVal intNeueBreite As Integer)
        ' Handles a width change from any mask. It stores the width in the settings, gives it to
        ' all five masks and lays the active ones out side by side from the left edge. It then
        ' empties the out-of-view list and restarts the overflow check through
        ' timFormWirdAngezeigt.
        Dim i As Integer
        Dim Intposition As Integer = 0
        ' neue Breite übernehmen
        Einstellungen.UCOBreite = intNeueBreite
        ' Inactive masks get the width too, so a mask switched on later matches the others.
        For i = 1 To 5
            VerschiebeUCO(i).UCO.Width = intNeueBreite
        Next i
        ' *** Ansicht der Eingabemasken aktualisieren ***
        blnVerschiebeModus = False
        For i = 1 To 5
            If VerschiebeUCO(i).UCO.Aktiv Then
                VerschiebeUCO(i).UCO.LinksStop = False
                VerschiebeUCO(i).UCO.LinksSchub = 0
                VerschiebeUCO(i).UCO.RechtsSchub = 0
                VerschiebeUCO(i).UCO.Visible = True
                ' Running sum of widths: with width 300 and only Personal and Standorte active,
                ' those two land at Left 0 and Left 300.
                VerschiebeUCO(i).UCO.Left = Intposition
                VerschiebeUCO(i).UCO.Top = 0
                VerschiebeUCO(i).UCO.Height = panEingabemasken.Height - intRand
                Intposition += VerschiebeUCO(i).UCO.Width
            Else
                ' Inactive masks are parked four form widths to the right and hidden, outside the
                ' area the layout uses.
                VerschiebeUCO(i).UCO.Left = Me.Width * 4
                VerschiebeUCO(i).UCO.Visible = False
                VerschiebeUCO(i).UCO.LinksStop = False
                VerschiebeUCO(i).UCO.LinksSchub = 0
                VerschiebeUCO(i).UCO.RechtsSchub = 0
            End If
        Next i
        blnVerschiebeModus = True
        ' Untergetauchte UCO zurücksetzen
        For i = 1 To intZaehlerUntergetaucht
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
        Next i
        ' Every mask has just been laid out afresh, so the out-of-view list is emptied and the
        ' counter is reset to match it.
        intZaehlerUntergetaucht = 0
        ReDim UntergetauchtesUCO(0)
        ' Eingabemasken überprüfen...
        timFormWirdAngezeigt.Enabled = True
    End Sub
    '
    ' *** Eingabemasken mit Daten füllen und anordnen ***
    Private Sub EingabeMaskenAnzeigen()
        ' Sets the captions, loads each category's data into its mask and builds its tree, and
        ' fills VerschiebeUCO. It then applies the width and the show flags, places the active
        ' masks left to right and parks the others. Load calls it after the category data have
        ' been read.
        Dim Intposition As Integer = 0
        ' One DataTable variable is handed to each DatenSammeln routine in turn. Every mask
        ' property is set from it right after its own call, before the next call refills it.
        Dim dt As New DataTable()
        Dim intBreite As Integer = 0
        ' Überschriften
        DatenPersonal.Ueberschrift = KategorienDaten.PersonalName
        DatenKulturen.Ueberschrift = KategorienDaten.KulturenName
        DatenStandorte.Ueberschrift = KategorienDaten.StandorteName
        DatenTaetigkeiten.Ueberschrift = KategorienDaten.TaetigkeitenName
        DatenMaterialeinsatz.Ueberschrift = KategorienDaten.MaterialName
        ' Personal
        Call DatenSammelnPersonal(dt)
        DatenPersonal.DatenTabelle = dt
        ' TreeviewDatenAnzeigen builds the tree from the tables, so it runs only after
        ' DatenTabelle has been set, and for two masks also DatenTabelle2.
        DatenPersonal.TreeviewDatenAnzeigen()
        ' Kulturen
        Call DatenSammelnKulturen(dt)
        DatenKulturen.DatenTabelle = dt
        ' Kulturen and Material take a second table; for these two masks both properties are set
        ' before the tree is built.
        Call DatenSammelnKulturen2(dt)
        DatenKulturen.DatenTabelle2 = dt
        DatenKulturen.TreeviewDatenAnzeigen()
        ' Standorte
        Call DatenSammelnStandorte(dt)
        DatenStandorte.DatenTabelle = dt
        DatenStandorte.TreeviewDatenAnzeigen()
        ' Tätigkeiten
        Call DatenSammelnTaetigkeiten(dt)
        DatenTaetigkeiten.DatenTabelle = dt
        DatenTaetigkeiten.TreeviewDatenAnzeigen()
        ' Material
        Call DatenSammelnMaterial(dt)
        DatenMaterialeinsatz.DatenTabelle = dt
        Call DatenSammelnMaterial2(dt)
        DatenMaterialeinsatz.DatenTabelle2 = dt
        DatenMaterialeinsatz.TreeviewDatenAnzeigen()
        ' *** Verschiebe-Array belegen ***
        VerschiebeUCO(1).UCO = DatenPersonal
        VerschiebeUCO(2).UCO = DatenKulturen
        VerschiebeUCO(3).UCO = DatenStandorte
        VerschiebeUCO(4).UCO = DatenTaetigkeiten
        VerschiebeUCO(5).UCO = DatenMaterialeinsatz
        VerschiebeUCO(1).UCO.VerschiebeUCONummer = 1
        VerschiebeUCO(2).UCO.VerschiebeUCONummer = 2
        VerschiebeUCO(3).UCO.VerschiebeUCONummer = 3
        VerschiebeUCO(4).UCO.VerschiebeUCONummer = 4
        VerschiebeUCO(5).UCO.VerschiebeUCONummer = 5
        ' Material uses display kind 3 and the other masks use kind 1; what each kind means is
        ' decided inside the mask.
        VerschiebeUCO(1).UCO.AnzeigeArt = 1
        VerschiebeUCO(2).UCO.AnzeigeArt = 1
        VerschiebeUCO(3).UCO.AnzeigeArt = 1
        VerschiebeUCO(4).UCO.AnzeigeArt = 1
        VerschiebeUCO(5).UCO.AnzeigeArt = 3
        ' Breite
        intBreite = Einstellungen.UCOBreite
        VerschiebeUCO(1).UCO.Width = intBreite
        VerschiebeUCO(2).UCO.Width = intBreite
        VerschiebeUCO(3).UCO.Width = intBreite
        VerschiebeUCO(4).UCO.Width = intBreite
        VerschiebeUCO(5).UCO.Width = intBreite
        ' *** Aktivierung lt. Anzeigeeinstellungen ***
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
        ' Standorte stays inactive in Prodis mode even when its flag is set.
        If KategorienDaten.AnzeigeStandorte And Not blnProdisModus Then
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
        ' *** Eingabemasken anordnen ***
        Dim i As Integer
        ' Active masks are placed edge to edge from Left 0. With width 300 and all five active
        ' they land at 0, 300, 600, 900 and 1200, and the overflow check then moves any that
        ' extend past panEingabemasken out of view.
        For i = 1 To 5
            If VerschiebeUCO(i).UCO.Aktiv Then
                VerschiebeUCO(i).UCO.Left = Intposition
                Intposition += VerschiebeUCO(i).UCO.Width
            Else
                VerschiebeUCO(i).UCO.Left = Me.Width * 4
                VerschiebeUCO(i).UCO.Visible = False
            End If
        Next i
        ' Push handling is switched on only after all masks have been placed.
        blnVerschiebeModus = True
        timFormWirdAngezeigt.Enabled = True
    End Sub
    '
    ' *** Haken der Anzeigeauswahl setzen ***
    Private Sub AnzeigeEingabemaskenAktualisieren()
        ' Mirrors the five show flags onto the checklist boxes, using the indexes fixed by the add
        ' order in Load.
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
    End Sub

    ''' <summary>
    ''' Keeps the heading as wide as its panel and the close button at the bottom of the side panel.
    ''' It also keeps the visible masks as tall as their panel minus intRand, and the cover over the
    ''' whole form.
    ''' </summary>
    Private Sub BeTaStammdaten_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        lblUeberschrift.Width = panKopf.Width
        cmdSchliessen.Top = panAllgDaten.Height - cmdSchliessen.Height - intRand

        If DatenPersonal.Visible Then DatenPersonal.Height = panEingabemasken.Height - intRand
        If DatenKulturen.Visible Then DatenKulturen.Height = panEingabemasken.Height - intRand
        If DatenStandorte.Visible Then DatenStandorte.Height = panEingabemasken.Height - intRand
        If DatenTaetigkeiten.Visible Then DatenTaetigkeiten.Height = panEingabemasken.Height - intRand
        If DatenMaterialeinsatz.Visible Then DatenMaterialeinsatz.Height = panEingabemasken.Height - intRand

        panAbdeckung.Width = Me.Width
        panAbdeckung.Height = Me.Height
    End Sub

#End Region
#Region "Eingabemasken"
    '
    ' *** Prüfen, ob Kontakt zwischen Labels besteht ***
    Public Function KollisionRechtsMit(ByVal Position As Point, ByVal Size As Size, ByVal Verschiebenummer As Integer) As Integer
        ' Returns the slot number of the first visible mask whose horizontal span contains the
        ' right edge given by Position and Size, or 0 if there is none. The moving mask and the
        ' dragged mask are skipped. Both bounds are inclusive: a mask at Left 100 with width 300
        ' ends at 400, so it hits a neighbour spanning 350 to 650 and also one that starts exactly
        ' at 400.
        Dim i As Integer
        '
        KollisionRechtsMit = 0
        ' The upper bound of VerschiebeUCO is 5, so slots 1 to 5 are checked in order and the
        ' lowest matching slot wins.
        For i = 1 To VerschiebeUCO.GetUpperBound(0)
            If i <> Verschiebenummer And i <> intAktivesSchiebeUCO Then
                'Label mit Label vergleichen
                If VerschiebeUCO(i).UCO.Visible Then
                    If ((Position.X + Size.Width) >= VerschiebeUCO(i).UCO.Left) And ((Position.X + Size.Width) <= (VerschiebeUCO(i).UCO.Left + VerschiebeUCO(i).UCO.Width)) Then
                        KollisionRechtsMit = i
                        Exit For
                    End If
                End If
            End If
        Next i
        '
    End Function
    Public Function KollisionLinksMit(ByVal Position As Point, ByVal Size As Size, ByVal Verschiebenummer As Integer) As Integer
        ' Mirror of KollisionRechtsMit for the left edge. It returns the first visible other mask
        ' whose span, bounds included, contains Position.X; a mask at Left 250 hits a neighbour
        ' spanning 0 to 300.
        Dim i As Integer
        '
        KollisionLinksMit = 0
        For i = 1 To VerschiebeUCO.GetUpperBound(0)
            If i <> Verschiebenummer And i <> intAktivesSchiebeUCO Then
                'Label mit Label vergleichen
                If VerschiebeUCO(i).UCO.Visible Then
                    If (Position.X <= (VerschiebeUCO(i).UCO.Left + VerschiebeUCO(i).UCO.Width)) And (Position.X >= VerschiebeUCO(i).UCO.Left) Then
                        KollisionLinksMit = i
                        Exit For
                    End If
                End If
            End If
        Next i
        '
    End Function
    Private Sub UCO_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' sender is typed Object, so VerschiebeUCONummer is read by late binding; each mask
        ' carries the number of its own slot.
        intAktivesSchiebeUCO = sender.VerschiebeUCONummer
    End Sub
    Private Sub UCO_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' 0 matches no slot, since the loops start at 1, so no mask is excluded while no button is
        ' held.
        intAktivesSchiebeUCO = 0
    End Sub
    Private Sub UCO_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs after any move of any mask while blnVerschiebeModus is set. It pushes a neighbour
        ' touched on the right along, and pushes a neighbour touched on the left until that one
        ' stops at Left 0. It also queues the mask for moving out of view once its right edge
        ' reaches the side panel. Moves made here raise the same event on the neighbour, so pushes
        ' travel down a row of masks.
        Dim intZaehler As Integer
        If blnVerschiebeModus Then
            ' *** Position überprüfen ***
            sender.RechtsSchub = KollisionRechtsMit(sender.Position, sender.Size, sender.VerschiebeUCONummer)
            sender.LinksSchub = KollisionLinksMit(sender.Position, sender.Size, sender.VerschiebeUCONummer)
            ' *** rechtsschub ***
            If sender.RechtsSchub <> 0 Then
                ' The right neighbour is set to start at the sender's right edge. With the sender
                ' at Left 100 and width 300, the neighbour moves to 400.
                VerschiebeUCO(sender.RechtsSchub).UCO.Left = sender.Left + sender.Width
            End If
            ' *** Linksschub
            If sender.LinksSchub <> 0 Then
                ' A neighbour already pinned at 0 stops the sender instead. Otherwise the
                ' neighbour is placed so its right edge meets the sender's left edge. If that
                ' would put it at or below 0, as with the sender at Left 200 and a neighbour of
                ' width 300 giving -100, it is set to 0 and both masks are marked LinksStop.
                ' AufhebenLinksStop clears those marks.
                If VerschiebeUCO(sender.LinksSchub).UCO.LinksStop = False Then
                    If ((sender.Left - VerschiebeUCO(sender.LinksSchub).UCO.Width) <= 0) Then
                        VerschiebeUCO(sender.LinksSchub).UCO.Left = 0
                        VerschiebeUCO(sender.LinksSchub).UCO.LinksStop = True
                        ' Late-bound member names ignore case, so this sets the same LinksStop
                        ' property as below.
                        sender.linksstop = True
                    Else
                        VerschiebeUCO(sender.LinksSchub).UCO.Left = sender.Left - VerschiebeUCO(sender.LinksSchub).UCO.Width
                    End If
                Else
                    sender.LinksStop = True
                End If
            End If
            ' *** BeTaStammdaten hinzufügen? ***
            If ((sender.Left + sender.Width >= Me.Width - panAllgDaten.Width) And (sender.visible = True)) Then
                ' A mask already listed as out of view is left alone, so further moves before it
                ' has gone do not list it twice.
                For intLoop As Integer = 1 To UntergetauchtesUCO.GetUpperBound(0)
                    If UntergetauchtesUCO(intLoop).UCO Is sender Then Exit Sub
                Next intLoop
                ' Auftauchen (= in Eingabemaske anzeigen) einleiten
                If UntergetauchtesUCO(intZaehlerUntergetaucht).UCO IsNot sender Then
                    ' The mask is added to both the out-of-view list and the sinking queue. The
                    ' list decides later resurfacing; the queue decides the order of sinking.
                    intZaehlerUntergetaucht += 1
                    ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                    ' dieses UCO unten überhalb des Bildschirms "auftauchen" 
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = sender
                    ' Das relevante UCO in die Warteschlange packen...
                    intZaehler = UCOTauchWarteschlange.GetUpperBound(0)
                    intZaehler += 1
                    ReDim Preserve UCOTauchWarteschlange(intZaehler)
                    UCOTauchWarteschlange(intZaehler).UCO = sender
                    ' Die Formatüberprüfung stoppen...
                    timAuftauchenTest.Enabled = False
                    ' ... und mittels Timer ins unsichtbare bewegen...
                    timUntertauchen.Enabled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the queue head down 15 pixels per tick with push handling off. On a form 800 high, a
    ''' mask starting at Top 0 passes the bottom after 54 ticks. It is then parked two form widths
    ''' to the right, hidden and removed from the queue, and the timer either goes on with the next
    ''' queued mask or hands over to timAuftauchenTest.
    ''' </summary>
    Private Sub timUntertauchen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timUntertauchen.Tick
        Dim intLoop As Integer
        ' Notbremse
        blnVerschiebeModus = False
        ' *** bewegen... ***
        UCOTauchWarteschlange(1).UCO.Top += 15
        ' ***  prüfen, ob aus Bildschirm bewegt ***
        If UCOTauchWarteschlange(1).UCO.Top > Me.Height Then
            ' Wenn ja,....Timer wieder stoppen...
            timUntertauchen.Enabled = False
            ' ...ausblenden...
            UCOTauchWarteschlange(1).UCO.Left = Me.Width * 2
            UCOTauchWarteschlange(1).UCO.Visible = False
            ' Anzeigearray neu organisieren (Welches UCO ist an Stelle 1 usw.
            Dim intUBound As Integer = UCOTauchWarteschlange.GetUpperBound(0)
            ' Shifts the entries forward by one. The last entry is then duplicated, and the ReDim
            ' below drops it.
            For intLoop = 2 To intUBound
                UCOTauchWarteschlange(intLoop - 1) = UCOTauchWarteschlange(intLoop)
            Next
            ' und aus Array entfernen
            intUBound -= 1
            ReDim Preserve UCOTauchWarteschlange(intUBound)
            ' An upper bound of 0 leaves only the unused slot, meaning nothing more is waiting to
            ' sink.
            If UCOTauchWarteschlange.GetUpperBound(0) <> 0 Then
                ' wenn Warteschlange nicht leer, beim nächsten Timer auch löschen...
                timUntertauchen.Enabled = True
            Else
                ' ansonsten die Formate wieder überprüfen
                timAuftauchenTest.Enabled = True
            End If
        End If
        ' Set again on every tick, including while the animation continues, so a drag between
        ' ticks still pushes neighbours.
        blnVerschiebeModus = True   ' zu Beginn gewollte Verschiebung aktivieren
    End Sub
    ''' <summary>
    ''' Polling check for bringing back element 1 of the out-of-view list. There is room only when
    ''' every mask in VerschiebeUCO, hidden or not, has a Left at least as large as that mask's
    ''' width. A mask shown at Left 0 therefore blocks it, and paging right creates the room by
    ''' leaving the leftmost mask at its width plus 1. The mask is then placed below the form at X
    ''' 0, and timAuftauchen raises it.
    ''' </summary>
    Private Sub timAuftauchenTest_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timAuftauchenTest.Tick
        Dim i As Integer
        Dim Location As New Point
        ' *** UCOs wieder sichtbar machen ***
        If UntergetauchtesUCO.GetUpperBound(0) > 0 Then
            ' Timer abschalten und erst später wieder aktivieren?
            timAuftauchenTest.Enabled = False
            '
            ' *** Platz prüfen ***
            For i = 1 To VerschiebeUCO.GetUpperBound(0)
                If VerschiebeUCO(i).UCO.Left < UntergetauchtesUCO(1).UCO.Width Then
                    ' The check repeats on a later tick; this re-enabling is what keeps the
                    ' polling going.
                    timAuftauchenTest.Enabled = True  ' Es ist kein Platz da, also Timer wieder aktivieren
                    Exit Sub       ' Und Rest wird nicht mehr ausgeführt. Goodbye
                End If
            Next
            ' *** Untergetauchtes UCO nach oben unten links setzen ***
            Location.X = 0
            ' The start height is rounded to a whole number of 15-pixel steps, plus one step. A
            ' form 800 high gives CInt(53.33) = 53, and 54 × 15 = 810, so the rise ends exactly at
            ' Top 0 after 54 ticks.
            Location.Y = ((CInt(Me.Height / 15) + 1) * 15)
            '*** neues Oberes UCO ermitteln (1 UCO oberen...) und Größe anpassen ***
            UntergetauchtesUCO(1).UCO.Visible = True
            ' The jump to the start point must not be treated as a drag that pushes neighbours.
            blnVerschiebeModus = False
            UntergetauchtesUCO(1).UCO.Location = Location
            blnVerschiebeModus = True
            ' The height is the form height less the heading and margin, not the panel height that
            ' the layout routines use.
            UntergetauchtesUCO(1).UCO.Height = Me.Height - panKopf.Height - intRand
            ' *** Auftauchen ***
            timAuftauchen.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Raises element 1 by 15 pixels per tick. When it reaches the top it is clamped to 0 and
    ''' removed from the list, and timAuftauchenTest is re-enabled so further listed masks come back
    ''' one after another. A mask switched off in the checklist in the meantime is removed without
    ''' being shown.
    ''' </summary>
    Private Sub timAuftauchen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timAuftauchen.Tick
        Dim intLoop As Integer
        '
        If UntergetauchtesUCO(1).UCO.Aktiv Then
            ' Animation
            blnVerschiebeModus = False
            UntergetauchtesUCO(1).UCO.Top -= 15
            blnVerschiebeModus = True
            ' stopp prüfen
            If UntergetauchtesUCO(1).UCO.Top <= 0 Then
                ' anhalten
                timAuftauchen.Enabled = False
                ' finalisieren
                UntergetauchtesUCO(1).UCO.Top = 0
                ' Anzeigearray neu organisieren (Welches UCO ist an Stelle 1 usw.
                For intLoop = 2 To UntergetauchtesUCO.GetUpperBound(0)
                    ' Shifts the entries forward; the duplicated last entry is then cleared and
                    ' the array is shortened to the new count.
                    UntergetauchtesUCO(intLoop - 1) = UntergetauchtesUCO(intLoop)
                Next intLoop
                UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = Nothing
                intZaehlerUntergetaucht -= 1
                ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                ' Auftauchtest wieder aktivieren (simulierter Loop bis kein UCO mehr untergetaucht ist)
                timAuftauchenTest.Enabled = True
            End If
        Else
            ' Farbe Aus >>> Haken lt. Anzeigeeinstellungen
            timAuftauchen.Enabled = False   ' Timer deaktivieren
            ' Anzeigearray neu organisieren (Welches UCO ist an Stelle 1...)
            For intLoop = 2 To UntergetauchtesUCO.GetUpperBound(0)
                UntergetauchtesUCO(intLoop - 1) = UntergetauchtesUCO(intLoop)
            Next intLoop
            ' letztes Element löschen...
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = Nothing
            intZaehlerUntergetaucht -= 1  ' UCO dekrementieren...
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            ' Auftauchtest wieder aktivieren?
            timAuftauchenTest.Enabled = True
        End If
    End Sub
#End Region
#Region "Form ziehen und loslassen"
    ''' <summary>
    ''' After the user finishes resizing, masks that no longer fit are sent out of view.
    ''' </summary>
    Public Sub BeTaStammdaten_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Call UeberpruefeUCOAnzeige()
    End Sub
#End Region
#Region "UCO Position Überprüfen"
    ''' <summary>
    ''' Scans slots 5 down to 1 and adds every shown mask whose right edge passes the width of
    ''' panEingabemasken to both the out-of-view list and the sinking queue, then starts sinking.
    ''' With a panel 1000 wide and masks 300 wide, the mask at Left 900 ends at 1200 and is queued.
    ''' Because the scan runs downward, the highest-numbered overflowing mask sinks first and is
    ''' element 1 when masks resurface.
    ''' </summary>
    Private Sub UeberpruefeUCOAnzeige()
        Dim i As Integer
        Dim intZaehler As Integer = 0
        Dim blnUCO As Boolean = False
        ' *** Position der UCOs überprüfen ***
        For i = 5 To 1 Step -1
            If VerschiebeUCO(i).UCO.Aktiv And VerschiebeUCO(i).UCO.Visible Then
                If ((VerschiebeUCO(i).UCO.Left + VerschiebeUCO(i).UCO.Width) > panEingabemasken.Width) Then
                    ' Auftauchen (= in Eingabemaske anzeigen) einleiten
                    intZaehlerUntergetaucht += 1
                    ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = VerschiebeUCO(i).UCO
                    ' Das relevante UCO in die Warteschlange packen...
                    intZaehler = UCOTauchWarteschlange.GetUpperBound(0)
                    intZaehler += 1
                    ReDim Preserve UCOTauchWarteschlange(intZaehler)
                    UCOTauchWarteschlange(intZaehler).UCO = VerschiebeUCO(i).UCO
                    blnUCO = True
                End If
            End If
        Next
        ' *** UCO in den Untertauchmodus schicken, wenn das rechte UCO angezeigt wird, das rechte UCO aber hinausragt
        If blnUCO Then
            ' Auftauchen stoppen und Untertauchen aktivieren...
            timAuftauchenTest.Enabled = False
            ' Surfacing is paused, so no mask comes back while others are still sinking.
            timUntertauchen.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' One-shot timer: it disables itself and runs the overflow check on the next tick, after the
    ''' layout routine that enabled it has returned.
    ''' </summary>
    Private Sub timFormWirdAngezeigt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timFormWirdAngezeigt.Tick
        timFormWirdAngezeigt.Enabled = False
        ' zuerst UCO's in den Untertauchmodus schicken, die über Seitenende hinausragen
        Call UeberpruefeUCOAnzeige()

    End Sub
#End Region
#Region "Blättern"
    ''' <summary>
    ''' Paging right only starts when some mask is out of view. The leftmost shown mask is moved
    ''' right, and push handling carries the others with it.
    ''' </summary>
    Private Sub cmdBlaetternNachRechts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlaetternNachRechts.Click
        'Animation wird gestoppt, wenn kein Element mehr unter "erstes" liegt.
        If intZaehlerUntergetaucht > 0 Then
            ' Erstes UCO ermitteln...
            Call ErmittelErstesUCO()
            ' Timer aktivieren
            timBlaetternNachRechts.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Moves the first mask 10 pixels per tick with push handling on, so neighbours on its right
    ''' are pushed, and any that reaches the side panel is queued to sink. Starting from Left 0 with
    ''' width 300, it stops when Left reaches 290 and is set to 301. That is one pixel past the
    ''' width, which is the room timAuftauchenTest needs before bringing a mask back at X 0.
    ''' </summary>
    Private Sub timBlaetternNachRechts_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timBlaetternNachRechts.Tick
        ' *** Blättern (UCOs nach links) ***
        If ErstesUCO.UCO.Left < ErstesUCO.UCO.Width - 10 Then
            ' 10 Pixel nach rechts verschieben
            ErstesUCO.UCO.Left += 10
        Else
            ' Endposition erreicht...stoppen, erstes UCO nach unten setzen
            timBlaetternNachRechts.Enabled = False
            ErstesUCO.UCO.Left = ErstesUCO.UCO.Width + 1
        End If
    End Sub
    '
    Private Sub cmdBlaetternNachLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlaetternNachLinks.Click
        ' Letztes UCO ermitteln
        Call ErmittelLetztesUCO()
        ' Paging left runs its own timer chain: slide the last mask left, sink the first mask,
        ' slide the last mask again, then raise out-of-view masks at the right. Automatic
        ' surfacing would interfere, so it is switched off.
        timAuftauchenTest.Enabled = False
        ' Links-Stop aufheben
        Call AufhebenLinksStop()
        ' Timer aktivieren
        timBlaetternNachLinksTeil0.Enabled = True
    End Sub
    ''' <summary>
    ''' Finds the leftmost shown mask. It starts with the lowest slot that is active and visible,
    ''' then replaces it with any later one that lies further left. When no mask is shown, ErstesUCO
    ''' keeps its previous value.
    ''' </summary>
    Private Sub ErmittelErstesUCO()
        Dim i As Integer
        Dim j As Integer
        ' *** Erstes UCO raussuchen ***
        For i = 1 To 5
            If VerschiebeUCO(i).UCO.Aktiv And VerschiebeUCO(i).UCO.Visible Then
                ErstesUCO.UCO = VerschiebeUCO(i).UCO
                Exit For
            End If
        Next
        For j = i + 1 To 5                           ' (angezeigtes) UCO, das am weitesten links steht, raussuchen (nur zur Kontrolle)
            If VerschiebeUCO(j).UCO.Aktiv And VerschiebeUCO(j).UCO.Visible Then
                If VerschiebeUCO(j).UCO.Left < ErstesUCO.UCO.Left Then
                    ErstesUCO.UCO = VerschiebeUCO(j).UCO
                End If
            End If
        Next j
    End Sub
    ''' <summary>
    ''' Finds the rightmost shown mask the same way, working from slot 5 downward. When no mask is
    ''' shown, LetztesUCO keeps its previous value.
    ''' </summary>
    Private Sub ErmittelLetztesUCO()
        Dim i As Integer
        Dim j As Integer
        ' *** Letztes UCO raussuchen
        For i = 5 To 1 Step -1
            If VerschiebeUCO(i).UCO.Aktiv And VerschiebeUCO(i).UCO.Visible Then
                LetztesUCO.UCO = VerschiebeUCO(i).UCO
                Exit For
            End If
        Next
        For j = i - 1 To 1 Step -1                           ' (angezeigtes) UCO, das am weitesten rechts steht, raussuchen (nur zur Kontrolle)
            If VerschiebeUCO(j).UCO.Aktiv And VerschiebeUCO(j).UCO.Visible Then
                If VerschiebeUCO(j).UCO.Left > LetztesUCO.UCO.Left Then
                    LetztesUCO.UCO = VerschiebeUCO(j).UCO
                End If
            End If
        Next j
    End Sub
    ''' <summary>
    ''' Counts masks that are both active and visible; the paging targets use this as the number of
    ''' slots to fill.
    ''' </summary>
    Private Function AnzahlAngezeigteUCOs() As Integer
        Dim i As Integer
        ' *** alle angezeigten UCOS raussuchen und zählen
        AnzahlAngezeigteUCOs = 0
        For i = 1 To 5
            If VerschiebeUCO(i).UCO.Aktiv And VerschiebeUCO(i).UCO.Visible Then
                AnzahlAngezeigteUCOs = AnzahlAngezeigteUCOs + 1
            End If
        Next
    End Function
    Private Sub timBlaetternNachLinksTeil0_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil0.Tick
        ' The target is the slot for the last shown mask: with three shown and width 300 it is
        ' 600. The mask slides 10 pixels per tick until it is within 10 pixels, then snaps. Push
        ' handling moves the masks to its left along, which is why LinksStop was cleared first.
        Dim intZielposition As Integer = (AnzahlAngezeigteUCOs() - 1) * LetztesUCO.UCO.Size.Width
        If LetztesUCO.UCO.Left > intZielposition + 10 Then
            LetztesUCO.UCO.Left -= 10
        Else
            ' * letztes UCO hat Ziel erreicht, Timer beenden und Position setzen
            timBlaetternNachLinksTeil0.Enabled = False
            LetztesUCO.UCO.Left = intZielposition
            ' *** Erstes UCO nach unten bewegen, dann rechts einfügen ***
            Call ErmittelErstesUCO()
            timBlaetternNachLinksTeil1.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Sinks the leftmost mask 15 pixels per tick with push handling off. Once it is below the form
    ''' it is parked, hidden and inserted as element 1 of the out-of-view list. The last shown mask
    ''' is then found again and Teil2 starts.
    ''' </summary>
    Private Sub timBlaetternNachLinksTeil1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil1.Tick
        ' ersten tot! Bildschirm runter schieben und formatieren...
        blnVerschiebeModus = False
        ErstesUCO.UCO.Top += 15
        ' Check ob Endposition erreicht ist...
        If ErstesUCO.UCO.Top > Me.Height Then
            ' Ziel erreicht
            timBlaetternNachLinksTeil1.Enabled = False
            ErstesUCO.UCO.Left = Me.Width * 2
            ' unbenötigt... untergetauchtes UCO neu ordnen
            ErstesUCO.UCO.Visible = False
            intZaehlerUntergetaucht += 1                'Untergetauchte UCOs um 1 erhöhen
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            ' Entries are moved up from the top down, so none is overwritten before it has been
            ' copied.
            For j As Integer = intZaehlerUntergetaucht - 1 To 1 Step -1
                UntergetauchtesUCO(j + 1) = UntergetauchtesUCO(j)
            Next j
            ' The sunk mask becomes element 1, while Teil2 and Teil3 take the last element of the
            ' list.
            UntergetauchtesUCO(1) = ErstesUCO
            ' Letztes UCO anpassen (Ebensolange geht die nächste Animation)
            Call ErmittelLetztesUCO()
            Call AufhebenLinksStop()
            timBlaetternNachLinksTeil2.Enabled = True
        End If
        blnVerschiebeModus = True
    End Sub

    Private Sub timBlaetternNachLinksTeil2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil2.Tick
        ' Once a mask has left the row, the target slot is one width smaller: with two shown and
        ' width 300, the last mask slides to 300. The last out-of-view mask is then shown directly
        ' to its right, with its Top still where sinking left it, and Teil3 raises it.
        Dim intZielposition As Integer = (AnzahlAngezeigteUCOs() - 1) * LetztesUCO.UCO.Size.Width
        If LetztesUCO.UCO.Left > intZielposition + 10 Then
            LetztesUCO.UCO.Left -= 10
        Else
            ' * letztes UCO hat Ziel erreicht, Timer beenden und Position setzen
            timBlaetternNachLinksTeil2.Enabled = False
            LetztesUCO.UCO.Left = intZielposition
            ' Nächsten UCO auftauchen lassen...
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Visible = True
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Left = intZielposition + LetztesUCO.UCO.Size.Width
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Height = Me.Height - panKopf.Height - intRand
            timBlaetternNachLinksTeil3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Raises the last out-of-view mask 15 pixels per tick with push handling off. It is then
    ''' clamped to Top 0 and dropped from the list by shortening the array, which works because it
    ''' is the last entry.
    ''' </summary>
    Private Sub timBlaetternNachLinksTeil3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil3.Tick
        Dim intZielposition As Integer
        ' letztes UCO Aufstellen lassen
        blnVerschiebeModus = False
        UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top -= 15
        If UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top <= 0 Then
            ' Warten und Stoppen
            timBlaetternNachLinksTeil3.Enabled = False
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top = 0
            ' erfolgreich? Wenn ja, Array aktualisieren und weitermachen...
            intZaehlerUntergetaucht -= 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            If intZaehlerUntergetaucht > 0 Then
                Call ErmittelLetztesUCO()
                ' Free width to the right of the last shown mask. With a form 1200 wide, a side
                ' panel 250 wide and the last mask ending at 600, 350 is left, which is more than
                ' a width of 300. So the next listed mask is shown at Left 600 and the timer keeps
                ' running.
                intZielposition = LetztesUCO.UCO.Left + LetztesUCO.UCO.Size.Width
                If Me.Width - panAllgDaten.Width - intZielposition > Einstellungen.UCOBreite Then
                    ' Nächsten UCO auftauchen lassen...
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Visible = True
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Left = intZielposition
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Height = Me.Height - panKopf.Height - intRand
                    timBlaetternNachLinksTeil3.Enabled = True
                Else
                    ' alles wieder anzeigen, stopp
                    timAuftauchenTest.Enabled = False
                End If
            Else
                ' alles wieder anzeigen, stopp
                timAuftauchenTest.Enabled = False
            End If
        End If
        blnVerschiebeModus = True
    End Sub

    ''' <summary>
    ''' A LinksStop mark blocks further left pushes. Clearing it on all active masks lets a new
    ''' slide push neighbours again.
    ''' </summary>
    Private Sub AufhebenLinksStop()
        Dim i As Integer
        For i = 1 To 5
            If VerschiebeUCO(i).UCO.Aktiv Then
                VerschiebeUCO(i).UCO.LinksStop = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reacts to a click in the checklist. For the selected item it reads the checked state,
    ''' switches the matching mask on or off and clears the mask's selection data when it goes off.
    ''' It copies the result into KategorienDaten and writes the field into row ID 0 of table beta7,
    ''' then lays all masks out again as EingabemaskenBreitenAenderung does.
    ''' </summary>
    Private Sub clbAnzeige_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clbAnzeige.SelectedIndexChanged
        Dim i As Integer
        Dim strFeld As String = ""
        Dim strSQL As String = ""
        Dim blnVorbelegungCheckbox As Boolean = False
        Dim Intposition As Integer = 0
        ' **** kontrollieren, welchen Eintrag der Anwender angeklickt hat ***
        For i = 0 To clbAnzeige.Items.Count - 1
            If clbAnzeige.GetSelected(i) Then                       ' der Eintrag, auf den "geklickt" wurde
                blnVorbelegungCheckbox = clbAnzeige.GetItemChecked(i)
                ' Index order matches the add order in Load: 0 is Personal, up to 4 for Material.
                Select Case i
                    Case 0
                        strFeld = "AnzeigePersonal"
                        If blnVorbelegungCheckbox Then
                            DatenPersonal.Aktiv = True
                        Else
                            DatenPersonal.Aktiv = False
                            DatenPersonal.AuswahldatenLoeschen()
                        End If
                        KategorienDaten.AnzeigePersonal = DatenPersonal.Aktiv
                    Case 1
                        strFeld = "AnzeigeKulturen"
                        If blnVorbelegungCheckbox Then
                            DatenKulturen.Aktiv = True
                        Else
                            DatenKulturen.Aktiv = False
                            DatenKulturen.AuswahldatenLoeschen()
                        End If
                        KategorienDaten.AnzeigeKulturen = DatenKulturen.Aktiv
                    Case 2
                        strFeld = "AnzeigeStandorte"
                        If blnVorbelegungCheckbox Then
                            DatenStandorte.Aktiv = True
                        Else
                            DatenStandorte.Aktiv = False
                            DatenStandorte.AuswahldatenLoeschen()
                        End If
                        KategorienDaten.AnzeigeStandorte = DatenStandorte.Aktiv
                    Case 3
                        strFeld = "AnzeigeTaetigkeiten"
                        If blnVorbelegungCheckbox Then
                            DatenTaetigkeiten.Aktiv = True
                        Else
                            DatenTaetigkeiten.Aktiv = False
                            DatenTaetigkeiten.AuswahldatenLoeschen()
                        End If
                        KategorienDaten.AnzeigeTaetigkeiten = DatenTaetigkeiten.Aktiv
                    Case 4
                        strFeld = "AnzeigeMaterial"
                        If blnVorbelegungCheckbox Then
                            DatenMaterialeinsatz.Aktiv = True
                        Else
                            DatenMaterialeinsatz.Aktiv = False
                            DatenMaterialeinsatz.AuswahldatenLoeschen()
                        End If
                        KategorienDaten.AnzeigeMaterial = DatenMaterialeinsatz.Aktiv
                End Select
                ' *** Veränderungen in die DB übertragen...
                If blnVorbelegungCheckbox Then
                    strSQL = "Update beta7 Set " & strFeld & " = 0 Where ID = 0"
                    DB_Connection.SQLCommand(strSQL)
                Else
                    strSQL = "Update beta7 Set " & strFeld & " = 1 Where ID = 0"
                    DB_Connection.SQLCommand(strSQL)
                End If
            End If
        Next

        ' *** Ansicht der Eingabemasken aktualisieren ***
        blnVerschiebeModus = False
        ' Same relayout as in EingabemaskenBreitenAenderung: with push handling off, active masks
        ' are placed edge to edge from 0 with their margins reset, and inactive ones are parked
        ' and hidden.
        For i = 1 To 5
            If VerschiebeUCO(i).UCO.Aktiv Then
                VerschiebeUCO(i).UCO.LinksStop = False
                VerschiebeUCO(i).UCO.LinksSchub = 0
                VerschiebeUCO(i).UCO.RechtsSchub = 0
                VerschiebeUCO(i).UCO.Visible = True
                VerschiebeUCO(i).UCO.Left = Intposition
                VerschiebeUCO(i).UCO.Top = 0
                VerschiebeUCO(i).UCO.Height = panEingabemasken.Height - intRand
                Intposition += VerschiebeUCO(i).UCO.Width
            Else
                VerschiebeUCO(i).UCO.Left = Me.Width * 4
                VerschiebeUCO(i).UCO.Visible = False
                VerschiebeUCO(i).UCO.LinksStop = False
                VerschiebeUCO(i).UCO.LinksSchub = 0
                VerschiebeUCO(i).UCO.RechtsSchub = 0
            End If
        Next i
        blnVerschiebeModus = True
        ' Untergetauchte UCO zurücksetzen
        For i = 1 To intZaehlerUntergetaucht
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
        Next i
        ' Every mask has just been placed, so the out-of-view list is emptied;
        ' timFormWirdAngezeigt then sends anything that no longer fits out of view again.
        intZaehlerUntergetaucht = 0
        ReDim UntergetauchtesUCO(0)
        ' Eingabemasken überprüfen...
        timFormWirdAngezeigt.Enabled = True
    End Sub

    Private Sub cmdSchliessen_Click(sender As Object, e As EventArgs) Handles cmdSchliessen.Click
        ' Closing goes through BeTaStammdaten_FormClosing, which saves the tree states and
        ' settings.
        Close()
    End Sub
#End Region
#Region "Stammdaten bearbeiten"
    ''' <summary>
    ''' Opens the modal edit dialog for one record. Any existing dialog is closed and disposed
    ''' first. A new one receives the category, change kind, key and group flag, and its
    ''' AnzeigeAktualisieren event is routed to EditStammdaten_AnzeigeAktualisieren so the changed
    ''' category reloads.
    ''' </summary>
    Private Sub EingabemaskenEditStammdaten(intKategorie As Integer, intKey As Integer, blnGruppe As Boolean, intAenderungsArt As Integer)
        If EditStammdaten IsNot Nothing Then
            EditStammdaten.Close()
            EditStammdaten.Dispose()
            EditStammdaten = Nothing
        End If
        ' The handler is attached to each fresh instance only, so the refresh runs once per event.
        EditStammdaten = New frmEditStammdaten
        AddHandler EditStammdaten.AnzeigeAktualisieren, AddressOf EditStammdaten_AnzeigeAktualisieren
        ' Benötigte Daten mitgeben
        EditStammdaten.Kategorie = intKategorie
        EditStammdaten.AenderungsArt = intAenderungsArt
        EditStammdaten.Key = intKey
        EditStammdaten.Gruppe = blnGruppe
        ' Edit-Dialog anzeigen
        EditStammdaten.ShowDialog()

    End Sub
    ''' <summary>
    ''' Reloads one category, numbered like the VerschiebeUCO slots 1 to 5, and rebuilds its tree;
    ''' other numbers do nothing. For Kulturen and Material only DatenTabelle is reloaded, and
    ''' DatenTabelle2 keeps what EingabeMaskenAnzeigen loaded.
    ''' </summary>
    Private Sub EditStammdaten_AnzeigeAktualisieren(ByVal intKategorie As Integer)
        Dim dt As New DataTable()
        Select Case intKategorie
            Case 1          ' Personal
                Call DatenSammelnPersonal(dt)
                DatenPersonal.DatenTabelle = dt
                ' gespeicherte Treeview-Elemente entfernen...(verhindert Fehlermeldungen, da zuvor geöffnete Knoten nicht mehr vorhanden)
                DatenPersonal.KnotenStatusSpeichern()
                ' alle Treeview-Elemente aufbauen...
                DatenPersonal.TreeviewDatenAnzeigen()
            Case 2              ' Kulturen
                ' Kulturdaten
                Call DatenSammelnKulturen(dt)                                       ' Kopie der Kulturarten
                DatenKulturen.DatenTabelle = dt
                DatenKulturen.KnotenStatusSpeichern()
                DatenKulturen.TreeviewDatenAnzeigen()
            Case 3          ' Standorte
                Call DatenSammelnStandorte(dt)                                      ' Haupttabelle (enthält auch HauptID Verknüpfung)
                DatenStandorte.DatenTabelle = dt
                ' gespeicherte Treeview-Elemente entfernen...(verhindert Fehlermeldungen, da zuvor geöffnete Knoten nicht mehr vorhanden)
                DatenStandorte.KnotenStatusSpeichern()
                DatenStandorte.TreeviewDatenAnzeigen()
            Case 4          ' Tätigkeiten
                ' die glieederungstabelle
                Call DatenSammelnTaetigkeiten(dt)
                DatenTaetigkeiten.DatenTabelle = dt
                DatenTaetigkeiten.KnotenStatusSpeichern()
                DatenTaetigkeiten.TreeviewDatenAnzeigen()
            Case 5          ' Material
                'Haupttabelle
                Call DatenSammelnMaterial(dt)
                DatenMaterialeinsatz.DatenTabelle = dt
                DatenMaterialeinsatz.KnotenStatusSpeichern()
                'Treeview anzeigen
                DatenMaterialeinsatz.TreeviewDatenAnzeigen()
        End Select
    End Sub
    ''' <summary>
    ''' Moves a record under another group by setting UeberID on the row with key intKey in the
    ''' category's table: personal, kulturen, standorte, stdtaetigkeiten or material for 1 to 5. On
    ''' failure a message is shown and the display is left as it is. On success that category is
    ''' reloaded through EditStammdaten_AnzeigeAktualisieren.
    ''' </summary>
    Private Sub EditStammdatenVerschieben(ByVal intKategorie As Integer, ByVal intKey As Integer, _
                                          ByVal intNeueGruppe As Integer)
        Dim strSQL As String
        Dim blnOK As Boolean = True
        '
        Select Case intKategorie
            Case 1
                ' verschieben
                strSQL = "Update personal Set UeberID = " & CStr(intNeueGruppe) & " Where PersonalID = " & CStr(intKey)
                ' SQLCommand returns whether the statement succeeded, and that result picks
                ' between the message and the refresh.
                blnOK = DB_Connection.SQLCommand(strSQL)
                If blnOK = False Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Else
                    ' Anzeige aktualisieren
                    EditStammdaten_AnzeigeAktualisieren(1)
                End If
            Case 2
                ' verschieben
                strSQL = "Update kulturen Set UeberID = " & CStr(intNeueGruppe) & " Where KulturID = " & CStr(intKey)
                blnOK = DB_Connection.SQLCommand(strSQL)
                If Not blnOK Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Else
                    ' Anzeige aktualisieren
                    EditStammdaten_AnzeigeAktualisieren(2)
                End If
            Case 3
                ' verschieben
                strSQL = "Update standorte Set UeberID = " & CStr(intNeueGruppe) & " Where StandortID = " & CStr(intKey)
                blnOK = DB_Connection.SQLCommand(strSQL)
                If Not blnOK Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Else
                    ' Anzeige aktualisieren
                    EditStammdaten_AnzeigeAktualisieren(3)
                End If
            Case 4
                ' verschieben
                strSQL = "Update stdtaetigkeiten Set UeberID = " & CStr(intNeueGruppe) & " Where StdTaetigkeitID = " & CStr(intKey)
                blnOK = DB_Connection.SQLCommand(strSQL)
                If Not blnOK Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Else
                    ' Anzeige aktualisieren
                    EditStammdaten_AnzeigeAktualisieren(4)
                End If
            Case 5
                ' verschieben
                strSQL = "Update material Set UeberID = " & CStr(intNeueGruppe) & " Where MaterialID = " & CStr(intKey)
                blnOK = DB_Connection.SQLCommand(strSQL)
                If Not blnOK Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Else
                    ' Anzeige aktualisieren
                    EditStammdaten_AnzeigeAktualisieren(5)
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Raised by a mask that starts dragging a record; all five masks are locked, not only the
    ''' source.
    ''' </summary>
    Private Sub UCO_DragDropInProcess()
        ' ja, also sperren
        DatenPersonal.DragDropSperre = True
        DatenKulturen.DragDropSperre = True
        DatenStandorte.DragDropSperre = True
        DatenTaetigkeiten.DragDropSperre = True
        DatenMaterialeinsatz.DragDropSperre = True
    End Sub
#End Region
#Region "RFID"
    '
    ' *****  Eigenschaftsaktionen ************
    ' RFID_GIS
    Private Sub RFID_GIS_Abbruch() Handles RFID_GIS.Abbruch
        ' Only the first Abbruch event shows the administrator prompt; later ones are ignored
        ' because the flag is cleared here.
        If blnRFIDAnfang Then
            ' Abfrage umsetzen
            Call AdminAbfrage()
            blnRFIDAnfang = False
        End If
    End Sub
    ''' <summary>
    ''' Handles a read badge. The trimmed text is resolved with UserAusRFID, which fills
    ''' AktuellerRFIDUser. An administrator badge uncovers the form, and any other badge shows the
    ''' password prompt. Reading restarts in both cases, so further badges keep arriving.
    ''' </summary>
    Private Sub RFID_GIS_received(ByVal e As clsRecieveEventArgs) Handles RFID_GIS.received
        Dim RFIDNummer As String = e.ReceivedText.Trim()
        Dim UserNummer As String = ""
        '
        ' *** MitarbeiterNummer abfragen ***
        UserNummer = UserAusRFID(RFIDNummer, AktuellerRFIDUser)
        If AktuellerRFIDUser.IsAdmin Then
            panAbdeckung.Visible = False                    ' zuschalten
        Else
            Call AdminAbfrage()
        End If
        ' *** wieder die Antenne einschalten ***
        RFID_GIS.Auto_Lesen_Starten(False)
    End Sub
    '
    ' *** Admin Abfrage (alternativen Anmeldemöglichkeit...)
    Private Sub AdminAbfrage()
        ' Builds the fallback login on the cover panel: a title, a hint, the administrator list, a
        ' password box and a login button, placed at fixed offsets below intStartPosition 40. The
        ' login button becomes AcceptButton so that Enter submits, and the list is then filled
        ' from the personnel data.
        Dim fntHinweisUeberschrift As New Font("Arial", 12, FontStyle.Bold)
        Dim fntLabels As New Font("Arial", 9, FontStyle.Bold)
        Dim intStartPosition As Integer = 40
        ' Controls hinzufügen
        panAbdeckung.Controls.Add(lblHinweisUeberschrift)
        panAbdeckung.Controls.Add(lblHinweis)
        panAbdeckung.Controls.Add(lblAdmins)
        panAbdeckung.Controls.Add(cboAdmins)
        panAbdeckung.Controls.Add(lblAdminPasswort)
        panAbdeckung.Controls.Add(txtAdminPasswort)
        panAbdeckung.Controls.Add(butAdminLogIn)
        ' **** Eigenschaften der Controls festlegen...
        lblHinweisUeberschrift.Top = 10
        lblHinweisUeberschrift.Left = 10
        ' The width is the panel width minus a 10-pixel margin on each side; lblHinweis is sized
        ' by the same rule.
        lblHinweisUeberschrift.Width = panAbdeckung.Width - 2 * lblHinweisUeberschrift.Left
        lblHinweisUeberschrift.Height = 30
        lblHinweisUeberschrift.Text = My.Resources.TexteAllgemein.strAdminAbfrageUeberschrift
        lblHinweisUeberschrift.Font = fntHinweisUeberschrift
        lblHinweisUeberschrift.TextAlign = ContentAlignment.TopCenter
        lblHinweisUeberschrift.Visible = True
        '
        lblHinweis.Top = intStartPosition + 10
        lblHinweis.Left = 10
        lblHinweis.Width = panAbdeckung.Width - 2 * lblHinweis.Left
        lblHinweis.Height = 65
        lblHinweis.Text = My.Resources.TexteAllgemein.strAdminAbfrage
        lblHinweis.Visible = True
        '
        lblAdmins.Top = intStartPosition + 90
        lblAdmins.Left = 10
        lblAdmins.Width = 130
        lblAdmins.Height = 25
        lblAdmins.Text = My.Resources.TexteAllgemein.lblAdmins
        lblAdmins.Font = fntLabels
        lblAdmins.Visible = True
        '
        cboAdmins.DropDownStyle = ComboBoxStyle.DropDownList
        cboAdmins.Top = intStartPosition + 90
        cboAdmins.Left = 150
        cboAdmins.Width = 400
        cboAdmins.Visible = True
        cboAdmins.TabIndex = 0
        '
        lblAdminPasswort.Top = intStartPosition + 122
        lblAdminPasswort.Left = 10
        lblAdminPasswort.Width = 130
        lblAdminPasswort.Height = 25
        lblAdminPasswort.Text = My.Resources.TexteAllgemein.lblAdminPasswort
        lblAdminPasswort.Font = fntLabels
        lblAdminPasswort.Visible = True
        '
        txtAdminPasswort.Top = intStartPosition + 119
        txtAdminPasswort.Left = 150
        txtAdminPasswort.Width = 400
        ' Typed characters are shown masked.
        txtAdminPasswort.UseSystemPasswordChar = True
        txtAdminPasswort.Visible = True
        txtAdminPasswort.TabIndex = 1
        '
        butAdminLogIn.Name = "butAdminLogIn"
        butAdminLogIn.Top = intStartPosition + 155
        butAdminLogIn.Text = My.Resources.TexteAllgemein.butAdminLogIn
        butAdminLogIn.Left = 150
        butAdminLogIn.Width = 150
        butAdminLogIn.Height = 26
        butAdminLogIn.FlatStyle = FlatStyle.Standard
        butAdminLogIn.BackgroundImage = Nothing
        butAdminLogIn.Image = Nothing
        butAdminLogIn.BackColor = Color.Transparent
        butAdminLogIn.Visible = True
        butAdminLogIn.TabIndex = 2
        '
        Me.AcceptButton = butAdminLogIn
        '
        ' *** Admins sammeln ***
        Call AdminsSammeln()
        blnAdminAbfrageModus = True
    End Sub
    ''' <summary>
    ''' Fills cboAdmins. It loads the personnel data and keeps the rows matching the filter, sorted
    ''' by surname and then first name. A placeholder with empty string data goes first, then one
    ''' item per row showing "Vorname Name" and carrying the Passwort column as its third value.
    ''' </summary>
    Private Sub AdminsSammeln()
        Dim tbl As New DataTable
        Dim rows() As DataRow
        Dim strFilter As String = ""
        Dim strFeldBez As String = ""
        Dim intUbound As Integer = 0
        '
        Call DatenSammelnPersonal(tbl)
        strFilter = "PersonalID <> 1000 AND Gliederungspunkt = 0 AND BeTaStatus = 1"        ' kein Etagenleiter, kein Sperrrung des Nutzers 
        strFeldBez = "Name ASC, Vorname ASC"
        ' DataTable.Select throws when the filter names a missing column or cannot be evaluated;
        ' in that case the list is left as it was.
        Try
            rows = tbl.Select(strFilter, strFeldBez)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Row count: an empty result has upper bound -1, which gives 0 and leaves only the
        ' placeholder.
        intUbound = rows.GetUpperBound(0) + 1
        ' *** Admin-ComboBox füllen
        cboAdmins.Items.Clear()
        cboAdmins.Items.Add(New MyCboItem(My.Resources.TexteAllgemein.strAdminWaehlen, 0, String.Empty))
        If intUbound > 0 Then
            For i As Integer = 0 To intUbound - 1
                cboAdmins.Items.Add(New MyCboItem(Zusatzfunktionen.AuslesenRows(rows, i, "Vorname") & " " & _
                                                  Zusatzfunktionen.AuslesenRows(rows, i, "Name"), 0, _
                                                  Zusatzfunktionen.AuslesenRows(rows, i, "Passwort")))
            Next
        End If
        ' Selecting index 0 raises cboAdmins_SelectedIndexChanged, so strAdminPasswort takes the
        ' placeholder's data.
        cboAdmins.SelectedIndex = 0
        cboAdmins.Focus()
    End Sub
    '
    ' *** Auswahl eines bestimmten Admins aktualisiert das zu vergleichende Passwort
    Private Sub cboAdmins_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAdmins.SelectedIndexChanged
        Dim cboItem As MyCboItem = CType(cboAdmins.SelectedItem, MyCboItem)
        strAdminPasswort = cboItem.ItemStrData          ' Passwort des ausgewählten Users enthalten
    End Sub
    Private Sub butAdminLogIn_Click(sender As Object, e As EventArgs) Handles butAdminLogIn.Click
        ' The index test stops the placeholder from ever being accepted, whatever its data. Any
        ' failed attempt, including one with no selection, closes the form, which then saves
        ' through FormClosing.
        If cboAdmins.SelectedIndex > 0 AndAlso strAdminPasswort = txtAdminPasswort.Text Then
            ' Das Passwort stimmt, Panel wieder unsichtbar machen
            panAbdeckung.Visible = False
            ' Removing AcceptButton stops Enter from triggering the login button, which is now
            ' hidden.
            Me.AcceptButton = Nothing
        Else
            Me.Close()
        End If
    End Sub

#End Region
End Class
