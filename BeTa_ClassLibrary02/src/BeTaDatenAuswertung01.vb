Imports BrateLor

''' <summary>
''' Auswahlfenster der Auswertungen: Zeitraum und Einträge (Personal, Kulturen, Standorte,
''' Tätigkeiten, Material) wählen. "Weiter" füllt Eingabedaten und öffnet je nach Modus die
''' Übersicht der Tagebuchdaten (0, BeTaDatenAuswertung01a) oder die Statistik der Tätigkeiten
''' (1, BeTaDatenAuswertung01b). Gleich aufgebaut wie BeTaDatenKorrektur01 der BeTaClassLibrary01.
''' </summary>
Public Class BeTaDatenAuswertung01
    Private Zusatzfunktionen As New clsZusatz

    Dim KategorienDaten As New clsKategorienDaten
    Dim intKalenderAufruf As Integer = 0

    Dim intModus As Integer = 0

    ''' <summary>
    ''' 0: Übersicht Tagebuchdaten, 1: Statistik Tätigkeiten
    ''' </summary>
    Public Property Modus() As Integer
        Get
            Return intModus
        End Get
        Set(ByVal value As Integer)
            intModus = value
        End Set
    End Property

    Private Sub BeTaDatenAuswertung01_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Einstellungen.AuswertungDatumAnfang = Zusatzfunktionen.CDate2(txtZRAnfang.Text)
        Einstellungen.AuswertungDatumEnde = Zusatzfunktionen.CDate2(txtZREnde.Text)
        EinstellungenSpeichern()
    End Sub

    Private Sub BeTaDatenAuswertung01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Select Case intModus
            Case 0
                lblUeberschrift.Text = "Übersicht Tagebuchdaten"
            Case 1
                lblUeberschrift.Text = "Statistik Tätigkeiten"
        End Select

        EinstellungenLaden()

        For Each UCO As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe In Eingabemasken()
            UCO.ProdisModus = blnProdisModus
            UCO.ToolTipTextImTreeview = Einstellungen.ToolTipTreeview
            AddHandler UCO.BreitenAenderung, AddressOf EingabemaskenBreitenAenderung
        Next

        If blnDBVerbindungOK = False Then
            If DB_VerbindungsAufbau() = True Then
                panDBInfo.Visible = False
            Else
                panDBInfo.Visible = True
            End If
        Else
            panDBInfo.Visible = False
        End If

        If blnDBVerbindungOK = True Then
            SystemVariablenAusDBLesen(Einstellungen)
            KategorienDatenAusDBLesen(KategorienDaten)
            EingabeMaskenAnzeigen()
        Else
            panEingabemasken.Visible = False
            mocDatum.Enabled = False
            cmdWeiter.Enabled = False
        End If

        If Einstellungen.VerwendeLetztesDatum = True Then
            txtZRAnfang.Text = Format(Einstellungen.AuswertungDatumAnfang, "Short Date")
            txtZREnde.Text = Format(Einstellungen.AuswertungDatumEnde, "Short Date")
        Else
            txtZRAnfang.Text = Format(DateAdd(DateInterval.WeekOfYear, -1, Now), "Short Date")
            txtZREnde.Text = Format(Now, "Short Date")
        End If

    End Sub

    ''' <summary>
    ''' Die fünf Eingabemasken in der Reihenfolge ihrer Anzeige.
    ''' </summary>
    Private Function Eingabemasken() As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Return {DatenPersonal, DatenKulturen, DatenStandorte, DatenTaetigkeiten, DatenMaterialeinsatz}
    End Function

    Private Sub EingabeMaskenAnzeigen()
        Dim tblNeueDaten As New DataTable

        DatenPersonal.Ueberschrift = KategorienDaten.PersonalName
        DatenKulturen.Ueberschrift = KategorienDaten.KulturenName
        DatenStandorte.Ueberschrift = KategorienDaten.StandorteName
        DatenTaetigkeiten.Ueberschrift = KategorienDaten.TaetigkeitenName
        DatenMaterialeinsatz.Ueberschrift = KategorienDaten.MaterialName

        DatenSammelnPersonal(tblNeueDaten)
        DatenPersonal.DatenTabelle = tblNeueDaten
        DatenPersonal.TreeviewDatenAnzeigen()
        ' Ausgewertet werden auch vergangene Zeiträume, daher alle aktuellen Kulturen (ohne Datumsfilter)
        DatenSammelnKulturen(tblNeueDaten, True)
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

        ' Ausgeblendete Kategorien werden nicht angeboten (ohne Auswahl gilt "alle Einträge")
        DatenPersonal.Aktiv = KategorienDaten.AnzeigePersonal
        DatenKulturen.Aktiv = KategorienDaten.AnzeigeKulturen
        DatenStandorte.Aktiv = KategorienDaten.AnzeigeStandorte And blnProdisModus = False
        DatenTaetigkeiten.Aktiv = KategorienDaten.AnzeigeTaetigkeiten
        DatenMaterialeinsatz.Aktiv = KategorienDaten.AnzeigeMaterial

        MaskenAnordnen()

    End Sub

    ''' <summary>
    ''' Stellt die aktiven Masken nebeneinander (die Fläche rollt, wenn sie nicht alle Platz haben).
    ''' </summary>
    Private Sub MaskenAnordnen()
        Dim intLeft As Integer = 0

        panEingabemasken.AutoScrollPosition = New Point(0, 0)
        For Each UCO As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe In Eingabemasken()
            If UCO.Aktiv = True Then
                UCO.Visible = True
                UCO.Top = 0
                UCO.Left = intLeft
                UCO.Width = intUCOBreite
                UCO.Height = panEingabemasken.ClientSize.Height - intRand
                intLeft = intLeft + UCO.Width
            Else
                UCO.Visible = False
            End If
        Next
    End Sub

    Private Sub EingabemaskenBreitenAenderung(ByVal intNeueBreite As Integer)
        intUCOBreite = intNeueBreite
        MaskenAnordnen()
    End Sub

    Private Sub BeTaDatenAuswertung01_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        lblUeberschrift.Width = panKopf.Width

        cmdWeiter.Top = panAllgDaten.Height - cmdWeiter.Height - intRand
        cmdAbbrechen.Top = cmdWeiter.Top - cmdAbbrechen.Height - intRand

        For Each UCO As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe In Eingabemasken()
            If UCO.Visible = True Then UCO.Height = panEingabemasken.ClientSize.Height - intRand
        Next
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub txtZRAnfang_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZRAnfang.DoubleClick
        mocDatum.SetDate(Zusatzfunktionen.CDate2(txtZRAnfang.Text))
        intKalenderAufruf = 0
        panKalender.Visible = True
        panKalender.BringToFront()
    End Sub

    Private Sub txtZREnde_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZREnde.DoubleClick
        mocDatum.SetDate(Zusatzfunktionen.CDate2(txtZREnde.Text))
        intKalenderAufruf = 1
        panKalender.Visible = True
        panKalender.BringToFront()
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
        Eingabedaten.DatumBeginn = Zusatzfunktionen.CDate2(txtZRAnfang.Text)
        Eingabedaten.DatumEnde = Zusatzfunktionen.CDate2(txtZREnde.Text)

        Select Case intModus
            Case 0                            'Übersicht Tagebuchdaten
                If DatenAuswertung01a IsNot Nothing Then
                    DatenAuswertung01a.Close()
                    DatenAuswertung01a.Dispose()
                    DatenAuswertung01a = Nothing
                End If

                DatenAuswertung01a = New BeTaDatenAuswertung01a
                AuswertungAnzeigen(DatenAuswertung01a)

                DatenAuswertung01a.frmAufrufendeForm = Me
                DatenAuswertung01a.DatenAuswerten()
            Case 1                            'Statistik Tätigkeiten
                If DatenAuswertung01b IsNot Nothing Then
                    DatenAuswertung01b.Close()
                    DatenAuswertung01b.Dispose()
                    DatenAuswertung01b = Nothing
                End If

                DatenAuswertung01b = New BeTaDatenAuswertung01b
                AuswertungAnzeigen(DatenAuswertung01b)

                DatenAuswertung01b.frmAufrufendeForm = Me
                DatenAuswertung01b.DatenAuswerten()
        End Select

    End Sub

    ''' <summary>
    ''' Zeigt das Ergebnisfenster als MDI-Kind des Hauptfensters über dessen ganze Innenfläche.
    ''' </summary>
    Private Sub AuswertungAnzeigen(ByVal frmAuswertung As Form)
        frmAuswertung.MdiParent = Me.ParentForm
        frmAuswertung.Visible = True
        frmAuswertung.Top = 0
        frmAuswertung.Left = 0
        frmAuswertung.Height = Zusatzfunktionen.InnenHoehe(Me.ParentForm)
        frmAuswertung.Width = Zusatzfunktionen.InnenBreite(Me.ParentForm)
    End Sub

End Class
