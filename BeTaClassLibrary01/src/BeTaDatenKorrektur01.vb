Imports BrateLor
Public Class BeTaDatenKorrektur01
    Private Zusatzfunktionen As New clsZusatz
    Structure UCOTyp
        Dim UCO As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    End Structure


    Private CurrentMousePosition As New Point
    Private CurrentUCOPosition As New Point
    Private MouseButton As MouseButtons = MouseButtons.None

    Public intAktivesSchiebeUCO As Integer = 0
    Dim intDeltaX As Integer
    Dim intAltesDeltaX As Integer
    Dim intZaehlerUntergetaucht As Integer = 0

    Dim VerschiebeUCO(6) As UCOTyp
    Dim UntergetauchtesUCO(0) As UCOTyp
    Dim UCOTauchWarteschlange(0) As UCOTyp
    Dim ErstesUCO As UCOTyp
    Dim LetztesUCO As UCOTyp
    Dim blnVerschiebeModus As Boolean = False
    Dim intZaehler As Integer = 0
    Dim blnAnzeigeDateneingabeMaske(6) As Boolean
    Dim KategorienDaten As New clsKategorienDaten
    Dim intKalenderAufruf As Integer = 0

    Dim intModus As Integer = 0
    Dim datAnzeigeDatum As Date = Now


    Public Property Modus() As Integer
        Get
            Return intModus
        End Get
        Set(ByVal value As Integer)
            intModus = value
        End Set
    End Property

    Private Sub BeTaDatenAuswertung01_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RFID_GIS.Auto_Lesen_Stoppen()
        SpeichernTreeViewKnoten()
        Einstellungen.KorrekturDatumAnfang = Zusatzfunktionen.CDate2(txtZRAnfang.Text)
        Einstellungen.KorrekturDatumEnde = Zusatzfunktionen.CDate2(txtZREnde.Text)
        EinstellungenSpeichern(True, True, False)
    End Sub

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

    Private Sub BeTaDatenAuswertung01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Select Case intModus
            Case 0
                lblUeberschrift.Text = "Korrektur Tätigkeitseingaben"
            Case 1
                lblUeberschrift.Text = "noch frei"
        End Select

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


        If blnDBVerbindungOK = False Then
            If DB_VerbindungsAufbau() = True Then
                panDBInfo.Visible = False
            Else
                panDBInfo.Visible = True
            End If
        Else
            panDBInfo.Visible = False
        End If

        SystemVariablenAusDBLesen(Einstellungen)
        KategorienDatenAusDBLesen(KategorienDaten)


        DatenPersonal.BeTaBenutzung = 3
        DatenKulturen.BeTaBenutzung = 3
        DatenStandorte.BeTaBenutzung = 3
        DatenTaetigkeiten.BeTaBenutzung = 3
        DatenMaterialeinsatz.BeTaBenutzung = 3
        DatenErlaeuterungen.BeTaBenutzung = 3

        If blnProdisModus = False Then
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

        If blnDBVerbindungOK = True Then
            AnzeigeEingabemaskenAktualisieren()
            EingabeMaskenAnzeigen()
        Else
            DatenPersonal.Visible = False
            DatenKulturen.Visible = False
            DatenStandorte.Visible = False
            DatenTaetigkeiten.Visible = False
            DatenMaterialeinsatz.Visible = False
            DatenErlaeuterungen.Visible = False
            mocDatum.Enabled = False
            clbAnzeige.Enabled = False
            cmdBlaetternNachLinks.Enabled = False
            cmdBlaetternNachRechts.Enabled = False
            cmdLoeschen.Enabled = False
        End If

        If Einstellungen.VerwendeLetztesDatum = True Then
            txtZRAnfang.Text = Format(Einstellungen.KorrekturDatumAnfang, "")
            txtZREnde.Text = Format(Einstellungen.KorrekturDatumEnde, "")
        Else
            txtZRAnfang.Text = Format(DateAdd(DateInterval.WeekOfYear, -1, Now), "Short Date")
            txtZREnde.Text = Format(Now, "Short Date")
        End If

        If Einstellungen.RFIDModus = True Then
            Me.Controls.Add(panAbdeckung)
            panAbdeckung.Left = 0
            panAbdeckung.Top = 0
            panAbdeckung.Width = Me.Width
            panAbdeckung.Height = Me.Height
            panAbdeckung.BackColor = Color.White
            panAbdeckung.BringToFront()
            panAbdeckung.Visible = True
            RFID_GIS.Auto_Lesen_Starten(False)
        End If

    End Sub
    Private Sub EingabeMaskenAnzeigen()
        Dim intLeft As Integer = 0
        Dim tblNeueDaten As New DataTable

        DatenPersonal.Ueberschrift = KategorienDaten.PersonalName
        DatenKulturen.Ueberschrift = KategorienDaten.KulturenName
        DatenStandorte.Ueberschrift = KategorienDaten.StandorteName
        DatenTaetigkeiten.Ueberschrift = KategorienDaten.TaetigkeitenName
        DatenMaterialeinsatz.Ueberschrift = KategorienDaten.MaterialName
        DatenErlaeuterungen.Ueberschrift = KategorienDaten.BemerkungenName


        DatenSammelnPersonal(tblNeueDaten)
        DatenPersonal.DatenTabelle = tblNeueDaten
        DatenPersonal.TreeviewDatenAnzeigen()
        DatenSammelnKulturen(tblNeueDaten, datAnzeigeDatum, True)
        DatenKulturen.DatenTabelle = tblNeueDaten
        DatenSammelnKulturen2(tblNeueDaten)
        DatenKulturen.DatenTabelle2 = tblNeueDaten
        DatenKulturen.TreeviewDatenAnzeigen()
        DatenSammelnStandorte(tblNeueDaten)
        DatenStandorte.DatenTabelle = tblNeueDaten
        DatenStandorte.TreeviewDatenAnzeigen()
        DatenSammelnTaetigkeiten(tblNeueDaten)
        DatenTaetigkeiten.DatenTabelle = tblNeueDaten
        DatenTaetigkeiten.TreeviewDatenAnzeigen()
        DatenSammelnMaterial(tblNeueDaten)
        DatenMaterialeinsatz.DatenTabelle = tblNeueDaten
        DatenMaterialeinsatz.TreeviewDatenAnzeigen()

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

        VerschiebeUCO(1).UCO.Width = intUCOBreite
        VerschiebeUCO(2).UCO.Width = intUCOBreite
        VerschiebeUCO(3).UCO.Width = intUCOBreite
        VerschiebeUCO(4).UCO.Width = intUCOBreite
        VerschiebeUCO(5).UCO.Width = intUCOBreite
        VerschiebeUCO(6).UCO.Width = intUCOBreite


        If KategorienDaten.AnzeigePersonal = True Then
            DatenPersonal.Aktiv = True
        Else
            DatenPersonal.Aktiv = False
        End If

        If KategorienDaten.AnzeigeKulturen = True Then
            DatenKulturen.Aktiv = True
        Else
            DatenKulturen.Aktiv = False
        End If

        If KategorienDaten.AnzeigeStandorte = True And blnProdisModus = False Then
            DatenStandorte.Aktiv = True
        Else
            DatenStandorte.Aktiv = False
        End If

        If KategorienDaten.AnzeigeTaetigkeiten = True Then
            DatenTaetigkeiten.Aktiv = True
        Else
            DatenTaetigkeiten.Aktiv = False
        End If

        If KategorienDaten.AnzeigeMaterial = True Then
            DatenMaterialeinsatz.Aktiv = True
        Else
            DatenMaterialeinsatz.Aktiv = False
        End If

        If KategorienDaten.AnzeigeBemerkungen = True Then
            DatenErlaeuterungen.Aktiv = True
        Else
            DatenErlaeuterungen.Aktiv = False
        End If


        For i = 1 To 6
            If VerschiebeUCO(i).UCO.Aktiv = True Then
                VerschiebeUCO(i).UCO.Left = intLeft
                intLeft = intLeft + VerschiebeUCO(i).UCO.Width
            Else
                VerschiebeUCO(i).UCO.Left = Me.Width * 4
                VerschiebeUCO(i).UCO.Visible = False
            End If
        Next
        blnVerschiebeModus = True
        timFormWirdAngezeigt.Enabled = True

    End Sub

    Private Sub AnzeigeEingabemaskenAktualisieren()
        If KategorienDaten.AnzeigePersonal = True Then
            clbAnzeige.SetItemChecked(0, True)
        Else
            clbAnzeige.SetItemChecked(0, False)
        End If

        If KategorienDaten.AnzeigeKulturen = True Then
            clbAnzeige.SetItemChecked(1, True)
        Else
            clbAnzeige.SetItemChecked(1, False)
        End If

        If blnProdisModus = False Then
            If KategorienDaten.AnzeigeStandorte = True Then
                clbAnzeige.SetItemChecked(2, True)
            Else
                clbAnzeige.SetItemChecked(2, False)
            End If

            If KategorienDaten.AnzeigeTaetigkeiten = True Then
                clbAnzeige.SetItemChecked(3, True)
            Else
                clbAnzeige.SetItemChecked(3, False)
            End If

            If KategorienDaten.AnzeigeMaterial = True Then
                clbAnzeige.SetItemChecked(4, True)
            Else
                clbAnzeige.SetItemChecked(4, False)
            End If


            If KategorienDaten.AnzeigeBemerkungen = True Then
                clbAnzeige.SetItemChecked(5, True)
            Else
                clbAnzeige.SetItemChecked(5, False)
            End If
        Else

            If KategorienDaten.AnzeigeTaetigkeiten = True Then
                clbAnzeige.SetItemChecked(2, True)
            Else
                clbAnzeige.SetItemChecked(2, False)
            End If

            If KategorienDaten.AnzeigeMaterial = True Then
                clbAnzeige.SetItemChecked(3, True)
            Else
                clbAnzeige.SetItemChecked(3, False)
            End If


            If KategorienDaten.AnzeigeBemerkungen = True Then
                clbAnzeige.SetItemChecked(4, True)
            Else
                clbAnzeige.SetItemChecked(4, False)
            End If
        End If

    End Sub

    Private Sub BeTaDatenAuswertung01_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        lblUeberschrift.Width = panKopf.Width

        cmdWeiter.Top = panAllgDaten.Height - cmdWeiter.Height - intRand
        cmdAbbrechen.Top = cmdWeiter.Top - cmdAbbrechen.Height - intRand
        cmdLoeschen.Top = cmdAbbrechen.Top - cmdLoeschen.Height - intRand / 3

        If DatenPersonal.Visible = True Then DatenPersonal.Height = panEingabemasken.Height - intRand
        If DatenKulturen.Visible = True Then DatenKulturen.Height = panEingabemasken.Height - intRand
        If DatenStandorte.Visible = True Then DatenStandorte.Height = panEingabemasken.Height - intRand
        If DatenTaetigkeiten.Visible = True Then DatenTaetigkeiten.Height = panEingabemasken.Height - intRand
        If DatenMaterialeinsatz.Visible = True Then DatenMaterialeinsatz.Height = panEingabemasken.Height - intRand
        If DatenErlaeuterungen.Visible = True Then DatenErlaeuterungen.Height = panEingabemasken.Height - intRand

        panAbdeckung.Width = Me.Width
        panAbdeckung.Height = Me.Height
    End Sub

    Public Function KollisionRechtsMit(ByVal Position As Point, ByVal Size As Size, ByVal Verschiebenummer As Integer) As Integer

        Dim intUCOZaehler As Integer

        KollisionRechtsMit = 0
        For intUCOZaehler = 1 To VerschiebeUCO.GetUpperBound(0)
            If intUCOZaehler <> Verschiebenummer And intUCOZaehler <> intAktivesSchiebeUCO Then
                If VerschiebeUCO(intUCOZaehler).UCO.Visible Then
                    If (Position.X + Size.Width >= VerschiebeUCO(intUCOZaehler).UCO.Left And Position.X + Size.Width <= VerschiebeUCO(intUCOZaehler).UCO.Left + VerschiebeUCO(intUCOZaehler).UCO.Width) Then
                        Return intUCOZaehler
                    End If
                End If
            End If
        Next intUCOZaehler
    End Function

    Public Function KollisionLinksMit(ByVal Position As Point, ByVal Size As Size, ByVal Verschiebenummer As Integer) As Integer
        Dim intUCOZaehler As Integer

        KollisionLinksMit = 0
        For intUCOZaehler = 1 To VerschiebeUCO.GetUpperBound(0)
            If intUCOZaehler <> Verschiebenummer And intUCOZaehler <> intAktivesSchiebeUCO Then
                If VerschiebeUCO(intUCOZaehler).UCO.Visible Then
                    If Position.X <= VerschiebeUCO(intUCOZaehler).UCO.Left + VerschiebeUCO(intUCOZaehler).UCO.Width And Position.X >= VerschiebeUCO(intUCOZaehler).UCO.Left Then
                        Return intUCOZaehler
                    End If
                End If
            End If
        Next intUCOZaehler
    End Function

    Private Sub UCO_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        intAktivesSchiebeUCO = CType(sender.VerschiebeUCONummer, Integer)
    End Sub
    Private Sub UCO_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        intAktivesSchiebeUCO = 0
    End Sub

    Private Sub UCO_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intZaehler As Integer
        If blnVerschiebeModus = True Then
            sender.RechtsSchub = KollisionRechtsMit(sender.Position, sender.Size, sender.VerschiebeUCONummer)
            sender.LinksSchub = KollisionLinksMit(sender.Position, sender.Size, sender.VerschiebeUCONummer)
            If sender.RechtsSchub <> 0 Then
                VerschiebeUCO(sender.RechtsSchub).UCO.Left = sender.Left + sender.Width
            End If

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
                sender.LinksStop = True
            End If

            If sender.Left + sender.Width >= Me.Width - panAllgDaten.Width And sender.visible = True Then

                For intZaehler = 1 To UntergetauchtesUCO.GetUpperBound(0)
                    If UntergetauchtesUCO(intZaehler).UCO Is sender Then Exit Sub
                Next

                If UntergetauchtesUCO(intZaehlerUntergetaucht).UCO Is sender Then
                Else
                    intZaehlerUntergetaucht = intZaehlerUntergetaucht + 1
                    ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)

                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = sender

                    intZaehler = UCOTauchWarteschlange.GetUpperBound(0)
                    intZaehler = intZaehler + 1
                    ReDim Preserve UCOTauchWarteschlange(intZaehler)
                    UCOTauchWarteschlange(intZaehler).UCO = sender
                    timAuftauchenTest.Enabled = False

                    timUntertauchen.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub timUntertauchen_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timUntertauchen.Tick
        Dim intZaehler1 As Integer
        Dim intArraySize As Integer

        blnVerschiebeModus = False
        UCOTauchWarteschlange(1).UCO.Top = UCOTauchWarteschlange(1).UCO.Top + 15
        If UCOTauchWarteschlange(1).UCO.Top > Me.Height Then
            timUntertauchen.Enabled = False

            UCOTauchWarteschlange(1).UCO.Left = Me.Width * 2
            UCOTauchWarteschlange(1).UCO.Visible = False
            intArraySize = UCOTauchWarteschlange.GetUpperBound(0)
            For intZaehler1 = 2 To UCOTauchWarteschlange.GetUpperBound(0)
                UCOTauchWarteschlange(intZaehler1 - 1) = UCOTauchWarteschlange(intZaehler1)
            Next intZaehler1
            intArraySize = intArraySize - 1
            ReDim Preserve UCOTauchWarteschlange(intArraySize)

            If UCOTauchWarteschlange.GetUpperBound(0) <> 0 Then
                timUntertauchen.Enabled = True
            Else
                timAuftauchenTest.Enabled = True
            End If
        End If
        blnVerschiebeModus = True
    End Sub

    Private Sub timAuftauchenTest_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timAuftauchenTest.Tick
        Dim intZaehler As Integer
        Dim position As New Point

        If UntergetauchtesUCO.GetUpperBound(0) > 0 Then
            timAuftauchenTest.Enabled = False
            For intZaehler = 1 To VerschiebeUCO.GetUpperBound(0)
                If VerschiebeUCO(intZaehler).UCO.Left < UntergetauchtesUCO(1).UCO.Width Then
                    timAuftauchenTest.Enabled = True
                    Exit Sub
                End If
            Next intZaehler
            position.X = 0
            position.Y = (CInt(Me.Height / 15) + 1) * 15
            UntergetauchtesUCO(1).UCO.Visible = True
            blnVerschiebeModus = False
            UntergetauchtesUCO(1).UCO.Location = position
            blnVerschiebeModus = True
            UntergetauchtesUCO(1).UCO.Height = Me.Height - panKopf.Height - intRand
            timAuftauchen.Enabled = True
        End If
    End Sub

    Private Sub timAuftauchen_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timAuftauchen.Tick
        Dim intZaehler2 As Integer
        If UntergetauchtesUCO(1).UCO.Aktiv = True Then
            blnVerschiebeModus = False
            UntergetauchtesUCO(1).UCO.Top = UntergetauchtesUCO(1).UCO.Top - 15
            blnVerschiebeModus = True
            If UntergetauchtesUCO(1).UCO.Top > 0 Then
            Else
                timAuftauchen.Enabled = False
                UntergetauchtesUCO(1).UCO.Top = 0

                For intZaehler2 = 2 To UntergetauchtesUCO.GetUpperBound(0)
                    UntergetauchtesUCO(intZaehler2 - 1) = UntergetauchtesUCO(intZaehler2)
                Next intZaehler2
                UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
                intZaehlerUntergetaucht = intZaehlerUntergetaucht - 1
                ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)

                timAuftauchenTest.Enabled = True
            End If
        Else

            timAuftauchen.Enabled = False
            For intZaehler2 = 2 To UntergetauchtesUCO.GetUpperBound(0)
                UntergetauchtesUCO(intZaehler2 - 1) = UntergetauchtesUCO(intZaehler2)
            Next intZaehler2
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
            intZaehlerUntergetaucht = intZaehlerUntergetaucht - 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            timAuftauchenTest.Enabled = True
        End If
    End Sub

    Public Sub BeTaDatenAuswertung01_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        UeberpruefeUCOAnzeige()
    End Sub

    Private Sub UeberpruefeUCOAnzeige()
        Dim intZaehler1 As Integer
        Dim letzterIndex As Integer

        letzterIndex = 0
        Dim blnAuftausuchen As Boolean = False
        For intZaehler1 = 6 To 1 Step -1
            If VerschiebeUCO(intZaehler1).UCO IsNot Nothing AndAlso VerschiebeUCO(intZaehler1).UCO.Aktiv = True And VerschiebeUCO(intZaehler1).UCO.Visible = True Then
                If VerschiebeUCO(intZaehler1).UCO.Left + VerschiebeUCO(intZaehler1).UCO.Width > panEingabemasken.Width Then
                    intZaehlerUntergetaucht = intZaehlerUntergetaucht + 1
                    ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO = VerschiebeUCO(intZaehler1).UCO


                    letzterIndex = UCOTauchWarteschlange.GetUpperBound(0)
                    letzterIndex = letzterIndex + 1
                    ReDim Preserve UCOTauchWarteschlange(letzterIndex)
                    UCOTauchWarteschlange(letzterIndex).UCO = VerschiebeUCO(intZaehler1).UCO
                    blnAuftausuchen = True
                End If
            End If
        Next intZaehler1
        If blnAuftausuchen = True Then
            timAuftauchenTest.Enabled = False
            timUntertauchen.Enabled = True
        End If

    End Sub

    Private Sub timFormWirdAngezeigt_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timFormWirdAngezeigt.Tick
        timFormWirdAngezeigt.Enabled = False
        UeberpruefeUCOAnzeige()
    End Sub

    Private Sub cmdBlaetternNachRechts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlaetternNachRechts.Click

        If intZaehlerUntergetaucht > 0 Then
            ErmittelErstesUCO()
            timBlaetternNachRechts.Enabled = True
        End If
    End Sub

    Private Sub timBlaetternNachRechts_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachRechts.Tick
        If ErstesUCO.UCO.Left < ErstesUCO.UCO.Width - 10 Then
            ErstesUCO.UCO.Left = ErstesUCO.UCO.Left + 10
        Else
            timBlaetternNachRechts.Enabled = False
            ErstesUCO.UCO.Left = ErstesUCO.UCO.Width + 1
        End If
    End Sub

    Private Sub cmdBlaetternNachLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlaetternNachLinks.Click
        If AnzahlAngezeigteUCOs() = 0 Then Exit Sub
        ErmittelLetztesUCO()

        timAuftauchenTest.Enabled = False    'Timer Auftauchen beenden, um ein Überjonglieren nach links zu verhindern
        AufhebenLinksStop()                  'Freigabe aller UCOs, die durch die LInksStop-Eigensachaft gesperrt sind

        timBlaetternNachLinksTeil0.Enabled = True
    End Sub

    Private Sub ErmittelErstesUCO()
        Dim intZaehler As Integer
        For intZaehler = 1 To 6
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True And VerschiebeUCO(intZaehler).UCO.Visible = True Then
                ErstesUCO.UCO = VerschiebeUCO(intZaehler).UCO
                Exit For
            End If
        Next intZaehler
        For intZaehler = intZaehler + 1 To 6
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True And VerschiebeUCO(intZaehler).UCO.Visible = True Then
                If VerschiebeUCO(intZaehler).UCO.Left < ErstesUCO.UCO.Left Then
                    ErstesUCO.UCO = VerschiebeUCO(intZaehler).UCO
                End If
            End If
        Next intZaehler
    End Sub

    Private Sub ErmittelLetztesUCO()
        Dim intZaehler As Integer
        For intZaehler = 6 To 1 Step -1
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True And VerschiebeUCO(intZaehler).UCO.Visible = True Then
                LetztesUCO.UCO = VerschiebeUCO(intZaehler).UCO
                Exit For
            End If
        Next intZaehler
        For intZaehler = intZaehler - 1 To 1 Step -1
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True And VerschiebeUCO(intZaehler).UCO.Visible = True Then
                If VerschiebeUCO(intZaehler).UCO.Left > LetztesUCO.UCO.Left Then
                    LetztesUCO.UCO = VerschiebeUCO(intZaehler).UCO
                End If
            End If
        Next intZaehler
    End Sub

    Private Function AnzahlAngezeigteUCOs() As Integer
        Dim intAnzahlUCO As Integer
        Dim intZaehler As Integer
        intAnzahlUCO = 0

        For intZaehler = 1 To 6
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True And VerschiebeUCO(intZaehler).UCO.Visible = True Then
                intAnzahlUCO = intAnzahlUCO + 1
            End If
        Next intZaehler

        Return intAnzahlUCO
    End Function

    Private Sub timBlaetternNachLinksTeil0_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil0.Tick
        '0. Schritt: Erstes UCO solange nach links verschieben, bis es die Position der letzten UCO's erreicht hat.
        Dim intPosition As Integer
        intPosition = (AnzahlAngezeigteUCOs() - 1) * LetztesUCO.UCO.Size.Width

        If LetztesUCO.UCO.Left > intPosition + 10 Then
            LetztesUCO.UCO.Left = LetztesUCO.UCO.Left - 10
        Else
            timBlaetternNachLinksTeil0.Enabled = False
            LetztesUCO.UCO.Left = intPosition
            ErmittelErstesUCO()
            timBlaetternNachLinksTeil1.Enabled = True
        End If
    End Sub

    Private Sub timBlaetternNachLinksTeil1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil1.Tick
        Dim intZaehler2 As Integer
        '1. Schritt: Nach oben beim Y-Wert "Killen".
        blnVerschiebeModus = False
        ErstesUCO.UCO.Top = ErstesUCO.UCO.Top + 15
        If ErstesUCO.UCO.Top > Me.Height Then
            timBlaetternNachLinksTeil1.Enabled = False
            ErstesUCO.UCO.Left = Me.Width * 2
            ErstesUCO.UCO.Visible = False
            intZaehlerUntergetaucht = intZaehlerUntergetaucht + 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            For intZaehler2 = intZaehlerUntergetaucht - 1 To 1 Step -1
                UntergetauchtesUCO(intZaehler2 + 1) = UntergetauchtesUCO(intZaehler2)
            Next intZaehler2
            UntergetauchtesUCO(1) = ErstesUCO

            ErmittelLetztesUCO()
            AufhebenLinksStop()
            timBlaetternNachLinksTeil2.Enabled = True
        End If
        blnVerschiebeModus = True
    End Sub

    Private Sub timBlaetternNachLinksTeil2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil2.Tick
        Dim intPosition As Integer
        intPosition = (AnzahlAngezeigteUCOs() - 1) * LetztesUCO.UCO.Size.Width

        If LetztesUCO.UCO.Left > intPosition + 10 Then
            LetztesUCO.UCO.Left = LetztesUCO.UCO.Left - 10
        Else
            timBlaetternNachLinksTeil2.Enabled = False
            LetztesUCO.UCO.Left = intPosition
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Visible = True
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Left = intPosition + LetztesUCO.UCO.Size.Width
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Height = Me.Height - panKopf.Height - intRand
            timBlaetternNachLinksTeil3.Enabled = True
        End If


    End Sub

    Private Sub timBlaetternNachLinksTeil3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBlaetternNachLinksTeil3.Tick

        Dim intNextPosition As Integer
        blnVerschiebeModus = False
        UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top = UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top - 15

        If UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top <= 0 Then
            timBlaetternNachLinksTeil3.Enabled = False
            UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Top = 0
            intZaehlerUntergetaucht = intZaehlerUntergetaucht - 1
            ReDim Preserve UntergetauchtesUCO(intZaehlerUntergetaucht)
            If intZaehlerUntergetaucht > 0 Then
                ErmittelLetztesUCO()
                intNextPosition = LetztesUCO.UCO.Left + LetztesUCO.UCO.Size.Width
                If Me.Width - panAllgDaten.Width - intNextPosition > intUCOBreite Then
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Visible = True
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Left = intNextPosition
                    UntergetauchtesUCO(intZaehlerUntergetaucht).UCO.Height = Me.Height - panKopf.Height - intRand
                    timBlaetternNachLinksTeil3.Enabled = True
                Else
                    timAuftauchenTest.Enabled = False    'Timer Auftauchen beenden, um ein Überjonglieren nach links zu verhindern
                End If
            Else
                timAuftauchenTest.Enabled = False    'Timer Auftauchen beenden, um ein Überjonglieren nach links zu verhindern
            End If
        End If
        blnVerschiebeModus = True
    End Sub

    Private Sub AufhebenLinksStop()
        Dim intZaehler As Integer
        For intZaehler = 1 To 6
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True Then
                VerschiebeUCO(intZaehler).UCO.LinksStop = False
            End If
        Next intZaehler
    End Sub


    Private Sub clbAnzeige_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clbAnzeige.SelectedIndexChanged
        Dim intZaehler, letztindex, intZaehlerNeu As Integer
        Dim strEintragsName As String = ""
        Dim strSQLCommand As String = ""
        Dim blnIsChecked As Boolean = False


        intZaehlerNeu = 0
        For intZaehler = 0 To clbAnzeige.Items.Count - 1
            If clbAnzeige.GetSelected(intZaehler) = True Then   'Ist das angeklickte Item gecheckt oder nicht?
                blnIsChecked = clbAnzeige.GetItemChecked(intZaehler)

                If blnProdisModus = False Then
                    Select Case intZaehler
                        Case 0
                            strEintragsName = "AnzeigePersonal"
                            If blnIsChecked = True Then
                                DatenPersonal.Aktiv = True
                            Else
                                DatenPersonal.Aktiv = False
                            End If
                        Case 1
                            strEintragsName = "AnzeigeKulturen"
                            If blnIsChecked = True Then
                                DatenKulturen.Aktiv = True
                            Else
                                DatenKulturen.Aktiv = False
                            End If
                        Case 2
                            strEintragsName = "AnzeigeStandorte"
                            If blnIsChecked = True Then
                                DatenStandorte.Aktiv = True
                            Else
                                DatenStandorte.Aktiv = False
                            End If
                        Case 3
                            strEintragsName = "AnzeigeTaetigkeiten"
                            If blnIsChecked = True Then
                                DatenTaetigkeiten.Aktiv = True
                            Else
                                DatenTaetigkeiten.Aktiv = False
                            End If
                        Case 4
                            strEintragsName = "AnzeigeMaterial"
                            If blnIsChecked = True Then
                                DatenMaterialeinsatz.Aktiv = True
                            Else
                                DatenMaterialeinsatz.Aktiv = False
                            End If
                        Case 5
                            strEintragsName = "AnzeigeErlaeuterung"
                            If blnIsChecked = True Then
                                DatenErlaeuterungen.Aktiv = True
                            Else
                                DatenErlaeuterungen.Aktiv = False
                            End If
                    End Select
                Else

                    Select Case intZaehler
                        Case 0
                            strEintragsName = "AnzeigePersonal"
                            If blnIsChecked = True Then
                                DatenPersonal.Aktiv = True
                            Else
                                DatenPersonal.Aktiv = False
                            End If
                        Case 1
                            strEintragsName = "AnzeigeKulturen"
                            If blnIsChecked = True Then
                                DatenKulturen.Aktiv = True
                            Else
                                DatenKulturen.Aktiv = False
                            End If
                        Case 2
                            strEintragsName = "AnzeigeTaetigkeiten"
                            If blnIsChecked = True Then
                                DatenTaetigkeiten.Aktiv = True
                            Else
                                DatenTaetigkeiten.Aktiv = False
                            End If
                        Case 3
                            strEintragsName = "AnzeigeMaterial"
                            If blnIsChecked = True Then
                                DatenMaterialeinsatz.Aktiv = True
                            Else
                                DatenMaterialeinsatz.Aktiv = False
                            End If
                        Case 4
                            strEintragsName = "AnzeigeErlaeuterung"
                            If blnIsChecked = True Then
                                DatenErlaeuterungen.Aktiv = True
                            Else
                                DatenErlaeuterungen.Aktiv = False
                            End If
                    End Select
                End If

                If blnIsChecked = True Then
                    strSQLCommand = "Update beta7 Set " & strEintragsName & " = 0 Where ID = 0"
                    DB_Connection.SQLCommand(strSQLCommand)
                Else
                    strSQLCommand = "Update beta7 Set " & strEintragsName & " = 1 Where ID = 0"
                    DB_Connection.SQLCommand(strSQLCommand)
                End If
            End If
        Next intZaehler

        blnVerschiebeModus = False
        For intZaehler = 1 To 6
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True Then
                VerschiebeUCO(intZaehler).UCO.LinksStop = False
                VerschiebeUCO(intZaehler).UCO.LinksSchub = 0
                VerschiebeUCO(intZaehler).UCO.RechtsSchub = 0
                VerschiebeUCO(intZaehler).UCO.Visible = True
                VerschiebeUCO(intZaehler).UCO.Left = intZaehlerNeu
                VerschiebeUCO(intZaehler).UCO.Top = 0
                intZaehlerNeu = intZaehlerNeu + VerschiebeUCO(intZaehler).UCO.Width
            Else
                VerschiebeUCO(intZaehler).UCO.Left = Me.Width * 4
                VerschiebeUCO(intZaehler).UCO.Visible = False
                VerschiebeUCO(intZaehler).UCO.LinksStop = False
                VerschiebeUCO(intZaehler).UCO.LinksSchub = 0
                VerschiebeUCO(intZaehler).UCO.RechtsSchub = 0
            End If
        Next intZaehler

        blnVerschiebeModus = True

        letztindex = intZaehlerUntergetaucht
        For intZaehler = 1 To letztindex
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
        Next intZaehler
        intZaehlerUntergetaucht = 0
        ReDim UntergetauchtesUCO(0)
        timFormWirdAngezeigt.Enabled = True

    End Sub


    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub trbAlternativDatum_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbAlternativDatum.Scroll
        txtZRAnfang.Text = Format(DateAdd("d", CDbl(trbAlternativDatum.Value - 9), Now), "Short Date")
        txtZREnde.Text = Format(DateAdd("d", CDbl(trbAlternativDatum.Value - 9), Now), "Short Date")
    End Sub

    Private Sub txtZRAnfang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZRAnfang.DoubleClick
        If IsDate(txtZRAnfang.Text) Then mocDatum.SetDate(CDate(txtZRAnfang.Text))
        intKalenderAufruf = 0
        panKalender.Visible = True
    End Sub

    Private Sub txtZREnde_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZREnde.DoubleClick
        If IsDate(txtZREnde.Text) Then mocDatum.SetDate(CDate(txtZREnde.Text))
        intKalenderAufruf = 1
        panKalender.Visible = True
    End Sub

    Private Sub txtZREnde_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZREnde.TextChanged

    End Sub

    Private Sub mocDatum_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mocDatum.DateSelected
        Select Case intKalenderAufruf
            Case 0
                txtZRAnfang.Text = Format(mocDatum.SelectionStart, "Short Date")
                If Zusatzfunktionen.CDate2(txtZREnde.Text) < Zusatzfunktionen.CDate2(txtZRAnfang.Text) Then txtZREnde.Text = txtZRAnfang.Text
            Case 1
                txtZREnde.Text = Format(mocDatum.SelectionStart, "Short Date")
                If Zusatzfunktionen.CDate2(txtZREnde.Text) < Zusatzfunktionen.CDate2(txtZRAnfang.Text) Then txtZRAnfang.Text = txtZREnde.Text
        End Select
        panKalender.Visible = False
    End Sub

    Private Sub cmdWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeiter.Click

        Eingabedaten.Personen = DatenPersonal.Datenauswahl
        Eingabedaten.Kulturen = DatenKulturen.Datenauswahl
        Eingabedaten.Standorte = DatenStandorte.Datenauswahl
        Eingabedaten.Taetigkeiten = DatenTaetigkeiten.Datenauswahl
        Eingabedaten.Materialien = DatenMaterialeinsatz.Datenauswahl
        Eingabedaten.Datum = mocDatum.SelectionRange.Start
        Eingabedaten.DatumBeginn = Zusatzfunktionen.CDate2(txtZRAnfang.Text)
        Eingabedaten.DatumEnde = Zusatzfunktionen.CDate2(txtZREnde.Text)


        Select Case intModus
            Case 0                            'Es soll die zweite Eingabemaske aufgerufen werden.
                If DatenKorrektur01a IsNot Nothing Then
                    DatenKorrektur01a.Close()
                    DatenKorrektur01a.Dispose()
                    DatenKorrektur01a = Nothing
                End If

                If Me.ParentForm.IsMdiContainer Then
                    DatenKorrektur01a = New BetaDatenKorrektur01a
                    DatenKorrektur01a.MdiParent = Me.ParentForm
                    DatenKorrektur01a.Visible = True
                    DatenKorrektur01a.Top = 0
                    DatenKorrektur01a.Left = 0
                    DatenKorrektur01a.Height = Zusatzfunktionen.InnenHoehe(Me.ParentForm)
                    DatenKorrektur01a.Width = Zusatzfunktionen.InnenBreite(Me.ParentForm)
                Else
                    DatenKorrektur01a = New BetaDatenKorrektur01a
                    DatenKorrektur01a.TopLevel = False
                    DatenKorrektur01a.Parent = Me.ParentForm
                    DatenKorrektur01a.Show()
                    DatenKorrektur01a.BringToFront()
                    DatenKorrektur01a.Top = 0
                    DatenKorrektur01a.Left = 0
                    DatenKorrektur01a.Height = Me.ParentForm.Height
                    DatenKorrektur01a.Width = Me.ParentForm.Width
                End If

                DatenKorrektur01a.frmAufrufendeForm = Me
                DatenKorrektur01a.DatenAuswerten()
            Case 1
                '2. Eingabemaske...
        End Select

    End Sub

    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click
        EingabenLoeschen()
    End Sub

    Public Sub EingabenLoeschen()
        Dim intzaehleloeschen As Integer
        For intzaehleloeschen = 1 To 6
            VerschiebeUCO(intzaehleloeschen).UCO.AuswahldatenLoeschen()
        Next intzaehleloeschen

    End Sub


    Private Sub EingabemaskenBreitenAenderung(ByVal intNeueBreite As Integer)
        Dim intZaehler, intZaehlerNeu As Integer

        intUCOBreite = intNeueBreite

        For intZaehler = 1 To 6
            VerschiebeUCO(intZaehler).UCO.Width = intUCOBreite
        Next intZaehler


        blnVerschiebeModus = False
        For intZaehler = 1 To 6
            If VerschiebeUCO(intZaehler).UCO.Aktiv = True Then
                VerschiebeUCO(intZaehler).UCO.LinksStop = False
                VerschiebeUCO(intZaehler).UCO.LinksSchub = 0
                VerschiebeUCO(intZaehler).UCO.RechtsSchub = 0
                VerschiebeUCO(intZaehler).UCO.Visible = True
                VerschiebeUCO(intZaehler).UCO.Left = intZaehlerNeu
                VerschiebeUCO(intZaehler).UCO.Top = 0
                VerschiebeUCO(intZaehler).UCO.Height = panEingabemasken.Height - intRand
                intZaehlerNeu = intZaehlerNeu + VerschiebeUCO(intZaehler).UCO.Width
            Else
                VerschiebeUCO(intZaehler).UCO.Left = Me.Width * 4
                VerschiebeUCO(intZaehler).UCO.Visible = False
                VerschiebeUCO(intZaehler).UCO.LinksStop = False
                VerschiebeUCO(intZaehler).UCO.LinksSchub = 0
                VerschiebeUCO(intZaehler).UCO.RechtsSchub = 0
            End If
        Next intZaehler

        blnVerschiebeModus = True

        For intZaehler = 1 To intZaehlerUntergetaucht
            UntergetauchtesUCO(intZaehlerUntergetaucht) = Nothing
        Next
        intZaehlerUntergetaucht = 0
        ReDim UntergetauchtesUCO(0)
        timFormWirdAngezeigt.Enabled = True

    End Sub

#Region "RFID"
    Private WithEvents RFID_GIS As New clsRFID_GIS
    Dim AktuellerRFIDUser As New clsUser
    Dim panAbdeckung As New Panel


    Private Sub RFID_GIS_Abbruch() Handles RFID_GIS.Abbruch
        If blnRFIDAnfang = True Then
            AdminAbfrage()

            blnRFIDAnfang = False
        End If
    End Sub

    Private Sub RFID_GIS_received(ByVal e As clsRecieveEventArgs) Handles RFID_GIS.received
        Dim ID As String = e.ReceivedText.Trim
        Dim strRFID As String = ""
        strRFID = UserAusRFID(ID, AktuellerRFIDUser)

        If AktuellerRFIDUser.IsAdmin = True Then
            panAbdeckung.Visible = False
        Else
            AdminAbfrage()
        End If

        RFID_GIS.Auto_Lesen_Starten(False)
    End Sub

#End Region


#Region "Passwortabfrage"

    Private lblHinweisUeberschrift As New Label
    Private lblHinweis As New Label
    Private lblAdmins As New Label
    Private WithEvents cboAdmins As New ComboBox
    Private lblAdminPasswort As New Label
    Private txtAdminPasswort As New TextBox
    Private WithEvents butAdminLogIn As New Button
    Private strAdminPasswort As String = String.Empty
    Private blnAdminAbfrageModus As Boolean = False
    Private blnRFIDAnfang As Boolean = True


    Private Sub AdminAbfrage()
        Dim fntHinweisUeberschrift As New Font("Arial", 12, FontStyle.Bold)
        Dim fntAllgemein As New Font("Arial", 9, FontStyle.Bold)
        Dim intSpaltenBreite As Integer = 40


        panAbdeckung.Controls.Add(lblHinweisUeberschrift)
        panAbdeckung.Controls.Add(lblHinweis)
        panAbdeckung.Controls.Add(lblAdmins)
        panAbdeckung.Controls.Add(cboAdmins)
        panAbdeckung.Controls.Add(lblAdminPasswort)
        panAbdeckung.Controls.Add(txtAdminPasswort)
        panAbdeckung.Controls.Add(butAdminLogIn)

        lblHinweisUeberschrift.Top = 10
        lblHinweisUeberschrift.Left = 10
        lblHinweisUeberschrift.Width = panAbdeckung.Width - 2 * lblHinweis.Left
        lblHinweisUeberschrift.Height = 30
        lblHinweisUeberschrift.Text = My.Resources.TexteAllgemein.strAdminAbfrageUeberschrift
        lblHinweisUeberschrift.Font = fntHinweisUeberschrift
        lblHinweisUeberschrift.TextAlign = System.Drawing.ContentAlignment.TopCenter
        lblHinweisUeberschrift.Visible = True

        lblHinweis.Top = intSpaltenBreite + 10
        lblHinweis.Left = 10
        lblHinweis.Width = panAbdeckung.Width - 2 * lblHinweis.Left
        lblHinweis.Height = 65
        lblHinweis.Text = My.Resources.TexteAllgemein.strAdminAbfrage
        lblHinweis.Visible = True


        lblAdmins.Top = intSpaltenBreite + 90
        lblAdmins.Left = 10
        lblAdmins.Width = 130
        lblAdmins.Height = 25
        lblAdmins.Text = My.Resources.TexteAllgemein.lblAdmins
        lblAdmins.Font = fntAllgemein
        lblAdmins.Visible = True


        cboAdmins.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboAdmins.Top = intSpaltenBreite + 90
        cboAdmins.Left = 150
        cboAdmins.Width = 400
        cboAdmins.Visible = True
        cboAdmins.TabIndex = 0

        lblAdminPasswort.Top = intSpaltenBreite + 122
        lblAdminPasswort.Left = 10
        lblAdminPasswort.Width = 130
        lblAdminPasswort.Height = 25
        lblAdminPasswort.Text = My.Resources.TexteAllgemein.lblAdminPasswort
        lblAdminPasswort.Font = fntAllgemein
        lblAdminPasswort.Visible = True

        txtAdminPasswort.Top = intSpaltenBreite + 119
        txtAdminPasswort.Left = 150
        txtAdminPasswort.Width = 400
        txtAdminPasswort.UseSystemPasswordChar = True
        txtAdminPasswort.Visible = True
        txtAdminPasswort.TabIndex = 1

        butAdminLogIn.Name = "butAdminLogIn"
        butAdminLogIn.Top = intSpaltenBreite + 155
        butAdminLogIn.Text = My.Resources.TexteAllgemein.butAdminLogIn
        butAdminLogIn.Left = 150
        butAdminLogIn.Width = 150
        butAdminLogIn.Height = 26
        butAdminLogIn.FlatStyle = FlatStyle.Standard
        butAdminLogIn.BackgroundImage = Nothing
        butAdminLogIn.Image = Nothing
        butAdminLogIn.BackColor = System.Drawing.Color.Transparent
        butAdminLogIn.Visible = True
        butAdminLogIn.TabIndex = 2

        Me.AcceptButton = butAdminLogIn

        AdminsSammeln()
        blnAdminAbfrageModus = True

    End Sub

    Private Sub AdminsSammeln()
        Dim tblUserdaten As New DataTable
        Dim rowsPersonal() As DataRow
        Dim strFilter, strSort As String
        Dim intAnzahl, intZaehler As Integer

        DatenSammelnPersonal(tblUserdaten)

        strFilter = "PersonalID <> 1000 AND Gliederungspunkt = 0 AND BeTaStatus = 1"
        strSort = "Name ASC, Vorname ASC"
        Try
            rowsPersonal = tblUserdaten.Select(strFilter, strSort)
        Catch ex As Exception

            Exit Sub
        End Try

        intAnzahl = rowsPersonal.GetUpperBound(0) + 1

        cboAdmins.Items.Clear()
        cboAdmins.Items.Add(New MyCboItem(My.Resources.TexteAllgemein.strAdminWaehlen, 0, String.Empty))
        If intAnzahl > 0 Then
            For intZaehler = 0 To intAnzahl - 1
                cboAdmins.Items.Add(New MyCboItem(Zusatzfunktionen.AuslesenRows(rowsPersonal, intZaehler, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(rowsPersonal, intZaehler, "Name"), 0, Zusatzfunktionen.AuslesenRows(rowsPersonal, intZaehler, "Passwort")))
            Next
        End If

        cboAdmins.SelectedIndex = 0
        cboAdmins.Focus()
    End Sub

    Private Sub cboAdmins_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAdmins.SelectedIndexChanged
        Dim MyCbo As MyCboItem
        MyCbo = cboAdmins.SelectedItem
        strAdminPasswort = MyCbo.ItemStrData
    End Sub

    Private Sub butAdminLogIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAdminLogIn.Click
        If cboAdmins.SelectedIndex > 0 AndAlso strAdminPasswort = txtAdminPasswort.Text Then
            panAbdeckung.Visible = False
            Me.AcceptButton = Nothing
        Else
            Me.Close()
        End If
    End Sub

#End Region


End Class
