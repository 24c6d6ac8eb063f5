' Collects work entries on a form: six-digit numeric barcodes typed into txtBarcode go to
' BarcodeVerarbeitung together with the calendar date and the form itself, while RFID tags read by
' RFID_GIS replace the personnel selection. The five Datenauswahl selections hold the collected
' entries; ZeigeEingegebeneDaten renders them into lblAnzeigeEingaben and EingabenZuruecksetzen
' empties them. Load has to run first, because only a working database connection there allows
' scanning and, in RFID mode, starts RFID reading. A focus loop of txtBarcode_LostFocus,
' timScannerFocus and ScanBereit keeps returning focus to the barcode field. EingabenSpeichern
' checks the entries per usage mode, places them into Eingabedaten and opens
' frmBeTaKontrolleEingabe, which can call back to reset this form.
Imports BrateLor

Public Class BeTaDatenEingabe02
    Private Declare Function GetForegroundWindow Lib "user32.dll" Alias "GetForegroundWindow" () As IntPtr
    ''' <summary>
    ''' Foreground window handle taken on Activated and GotFocus; txtBarcode_GotFocus compares
    ''' against it so the green ready status only appears while this form's window is in front.
    ''' </summary>
    Private FensterHandle As IntPtr
    Private Zusatzfunktionen As New clsZusatz
    Private KategorienDaten As New clsKategorienDaten
    ''' <summary>
    ''' Stays False unless Load found a database connection, so ScanBereit then shows the red
    ''' no-scanner status instead of focusing the barcode field.
    ''' </summary>
    Private blnScanErlaubnis As Boolean = False
    ''' <summary>
    ''' The five selections are Public, and the form itself is handed to BarcodeVerarbeitung with
    ''' each accepted barcode.
    ''' </summary>
    Public DatenauswahlPersonal As New clsDatenAuswahl
    Public DatenauswahlKulturen As New clsDatenAuswahl
    Public DatenauswahlStandorte As New clsDatenAuswahl
    Public DatenauswahlTaetigkeiten As New clsDatenAuswahl
    Public DatenauswahlMaterial As New clsDatenAuswahl
    ''' <summary>
    ''' Starts at the current time and afterwards follows mocDatum_DateChanged; it is the date
    ''' passed with every barcode.
    ''' </summary>
    Private datAnzeigeDatum As Date = Now

    Private WithEvents RFID_GIS As New clsRFID_GIS

    Private AktuellerRFIDUser As New clsUser


    Private Sub BeTaDatenEingabe02_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Stored here so a later focus on txtBarcode can tell whether this form is the foreground
        ' window.
        FensterHandle = GetForegroundWindow()
        ScanBereit()
    End Sub

    Private Sub BeTaDatenEingabe02_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If blnDBVerbindungOK Then
            ' The date is written into Einstellungen before EinstellungenSpeichern runs, so the
            ' saved settings include it; with no database connection nothing is saved or closed.
            Einstellungen.LetztesDatum = mocDatum.SelectionRange.Start

            EinstellungenSpeichern(False, False, True)
            mdlDBAbfragen.DB_Schliessen()
            RFID_GIS.Auto_Lesen_Stoppen()
        End If
    End Sub

    Private Sub BeTaDatenEingabe02_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        FensterHandle = GetForegroundWindow()
    End Sub

    Private Sub frmBeTaDatenEingabe02_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EinstellungenLaden()
        If blnDBVerbindungOK = False Then
            Call DB_VerbindungsAufbau()
            If DB_VerbindungsAufbau() = True Then
                panDBInfo.Visible = False
            Else
                panDBInfo.Visible = True
            End If
        Else
            panDBInfo.Visible = False
        End If


        If blnDBVerbindungOK Then
            ' Everything from here on needs the open connection, which is why the whole setup sits
            ' inside this check.
            SystemVariablenAusDBLesen(Einstellungen)

            KategorienDatenAusDBLesen(KategorienDaten)
            lblStatusBarcodeLeser.Text = ""


            lblAnzeigeEingaben.Text = ""
            lblLetzterScan.Text = ""

            ' From here ScanBereit may focus txtBarcode; in the else branch it stays False and the
            ' inputs are disabled.
            blnScanErlaubnis = True

            ' Index 0 still counts as no duration in EingabenSpeichern, so a fresh form cannot be
            ' saved without choosing a time.
            cboZeitdauerStunden.SelectedIndex = 0
            cboZeitdauerMinuten.SelectedIndex = 0

            If Einstellungen.VerwendeLetztesDatum Then
                mocDatum.SelectionRange = New SelectionRange(Einstellungen.LetztesDatum, Einstellungen.LetztesDatum)
            End If

            If Einstellungen.RFIDModus Then
                RFID_GIS.Auto_Lesen_Starten(False)
            End If

        Else
            lblStatusBarcodeLeser.Text = My.Resources.TexteAllgemein.strKeineScannereingabe
            lblStatusBarcodeLeser.ForeColor = Color.Red
            lblAnzeigeEingaben.Text = ""
            lblLetzterScan.Text = ""

            cboZeitdauerStunden.Enabled = False
            cboZeitdauerMinuten.Enabled = False
            mocDatum.Enabled = False
            cmdLoeschen.Enabled = False
            cmdSpeichern.Enabled = False

        End If

        ' Set in both branches, whether or not the database is reachable.
        strEingabeModus = "Barcode"
    End Sub

    Private Sub RFID_GIS_Abbruch() Handles RFID_GIS.Abbruch

    End Sub

    Private Sub RFID_GIS_received(e As clsRecieveEventArgs) Handles RFID_GIS.received
        Dim strText As String = e.ReceivedText.Trim
        Dim strInfo As String = ""

        ' UserAusRFID fills AktuellerRFIDUser and returns an empty string on success; any other
        ' text is treated as an invalid tag.
        strInfo = UserAusRFID(strText, AktuellerRFIDUser)

        If strInfo = "" Then
            ' Gesperrt is set to False before the selection is replaced, and only afterwards set
            ' to True for users who are not admins.
            DatenauswahlPersonal.Gesperrt = False
            DatenauswahlPersonal.Clear()
            DatenauswahlPersonal.Add(AktuellerRFIDUser.PersonalID, AktuellerRFIDUser.Name, 0, "")
            ZeigeEingegebeneDaten()

            If AktuellerRFIDUser.IsAdmin Then
                DatenauswahlPersonal.Gesperrt = False
            Else
                DatenauswahlPersonal.Gesperrt = True
            End If

        Else 'Ungültiger Tag
            ' An unknown tag empties all selections and leaves personnel locked.
            Call EingabenZuruecksetzen()
            DatenauswahlPersonal.Gesperrt = True
        End If
        ' Reading is restarted after every tag, valid or not.
        RFID_GIS.Auto_Lesen_Starten(False)
    End Sub

    Private Sub frmBeTaDatenEingabe02_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        lblUeberschrift.Width = panKopf.Width

        ' Buttons are stacked from the bottom of panAllgDaten upward; with a height of 400, button
        ' heights of 40 and intRand 12, Speichern sits at 348, Abbrechen at 296 and Loeschen at
        ' CInt(296 - 40 - 4) = 252.
        cmdSpeichern.Top = panAllgDaten.Height - cmdSpeichern.Height - intRand
        cmdAbbrechen.Top = cmdSpeichern.Top - cmdAbbrechen.Height - intRand
        ' CInt is needed because intRand / 3 is a Double under VB division, and Loeschen gets only
        ' a third of the margin.
        cmdLoeschen.Top = CInt(cmdAbbrechen.Top - cmdLoeschen.Height - intRand / 3)


        lblStatusBarcodeLeser.Width = panScannerMeldungen.Width


        lblAnzeigeEingaben.Left = intRand
        ' The label's Left, set to intRand just above, doubles as the margin on every side inside
        ' panScannerMeldungen.
        lblAnzeigeEingaben.Width = panScannerMeldungen.Width - 2 * lblAnzeigeEingaben.Left
        lblAnzeigeEingaben.Height = panScannerMeldungen.Height - lblAnzeigeEingaben.Top - panLetzterScanvorgang.Height - 2 * lblAnzeigeEingaben.Left

        panLetzterScanvorgang.Left = intRand
        ' The last-scan panel is placed directly below the entry label, one margin apart, and
        ' given the same width.
        panLetzterScanvorgang.Top = lblAnzeigeEingaben.Top + lblAnzeigeEingaben.Height + lblAnzeigeEingaben.Left
        panLetzterScanvorgang.Width = lblAnzeigeEingaben.Width
        lblLetzterScan.Width = panLetzterScanvorgang.Width - 2 * lblLetzterScan.Left

    End Sub

    Private Sub cmdAbbrechen_Click(sender As Object, e As EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub timScannerFocus_Tick(sender As Object, e As EventArgs) Handles timScannerFocus.Tick
        ' One-shot timer: it switches itself off and retries focusing once per start.
        timScannerFocus.Enabled = False

        ScanBereit()
    End Sub

    Private Sub ScanBereit()
        If blnScanErlaubnis Then
            Try
                ' If Focus throws, the timer is started to try again later.
                txtBarcode.Focus()
            Catch ex As Exception
                timScannerFocus.Enabled = True
            End Try

        Else
            lblStatusBarcodeLeser.Text = My.Resources.TexteAllgemein.strKeineScannereingabe
            lblStatusBarcodeLeser.ForeColor = Color.Red
        End If
    End Sub

    Private Sub ScanNichtBereit()
        lblStatusBarcodeLeser.Text = My.Resources.TexteAllgemein.strKeineScannereingabe
        lblStatusBarcodeLeser.ForeColor = Color.Red

        ' Starting the timer here means every loss of focus on the barcode field is followed by an
        ' attempt to take focus back.
        timScannerFocus.Enabled = True
    End Sub

    Private Sub txtBarcode_GotFocus(sender As Object, e As EventArgs) Handles txtBarcode.GotFocus
        If GetForegroundWindow() = FensterHandle Then
            lblStatusBarcodeLeser.Text = My.Resources.TexteAllgemein.strBeTaWartetScanner
            lblStatusBarcodeLeser.ForeColor = Color.Green
        End If

    End Sub

    Private Sub txtBarcode_LostFocus(sender As Object, e As EventArgs) Handles txtBarcode.LostFocus
        ScanNichtBereit()
    End Sub

    Private Sub txtBarcode_TextChanged(sender As Object, e As EventArgs) Handles txtBarcode.TextChanged
        Dim strText As String
        Dim i As Long
        Dim intZeichen As Long

        ' More than six characters empties the field, so a stray keystroke cannot make a longer
        ' code.
        If Len(txtBarcode.Text) > 6 Then txtBarcode.Text = ""

        If Len(txtBarcode.Text) = 6 Then
            For i = 1 To 6
                ' Each of the six characters must have a code from 48 to 57, the digits 0 to 9;
                ' "123456" passes, while "12a456" empties the field and stops.
                intZeichen = Asc(Mid(txtBarcode.Text, i, 1)) 'Prüfung, ob Zahl
                If intZeichen < 48 Or intZeichen > 57 Then
                    txtBarcode.Text = ""
                    Exit Sub
                End If
            Next
            strText = txtBarcode.Text
            ' The field is emptied before processing; that raises TextChanged again, which then
            ' does nothing because the length is 0.
            txtBarcode.Text = ""

            ' The date follows the calendar through mocDatum_DateChanged, so the barcode is
            ' processed for the date shown.
            Call BarcodeVerarbeitung(strText, datAnzeigeDatum, Me)
        End If
    End Sub

    Private Sub timLetzerScanLoeschen_Tick(sender As Object, e As EventArgs) Handles timLetzerScanLoeschen.Tick
        ' Hides the last-scan panel and clears its text, then stops so it runs once per start.
        panLetzterScanvorgang.Visible = False
        lblLetzterScan.Text = ""
        timLetzerScanLoeschen.Enabled = False
    End Sub

    Public Sub ZeigeEingegebeneDaten()
        Dim intCounter As Integer = 0

        ' Rebuilt from scratch on each call; sections appear in the order Kulturen, Personal,
        ' Standorte, Material, Taetigkeiten, and empty selections are left out.
        lblAnzeigeEingaben.Text = ""

        If DatenauswahlKulturen.AnzahlDaten > 0 Then
            lblAnzeigeEingaben.Text = My.Resources.TexteAllgemein.KulturenName & ": "

            With DatenauswahlKulturen
                ' The selections are indexed from 1 to AnzahlDaten.
                For intCounter = 1 To .AnzahlDaten
                    lblAnzeigeEingaben.Text &= DatenauswahlKulturen(intCounter).Text & ", "
                Next
                ' Drops the trailing separator of the last entry; with entries "A" and "B" the
                ' text "A, B, " becomes "A, B".
                lblAnzeigeEingaben.Text = lblAnzeigeEingaben.Text.Substring(0, lblAnzeigeEingaben.Text.Length - 2)
                lblAnzeigeEingaben.Text &= vbCr & vbCr
            End With
        End If

        If DatenauswahlPersonal.AnzahlDaten > 0 Then
            lblAnzeigeEingaben.Text &= My.Resources.TexteAllgemein.PersonalName & ": "

            With DatenauswahlPersonal
                For intCounter = 1 To .AnzahlDaten
                    lblAnzeigeEingaben.Text &= DatenauswahlPersonal(intCounter).Text & ", "
                Next
                lblAnzeigeEingaben.Text = lblAnzeigeEingaben.Text.Substring(0, lblAnzeigeEingaben.Text.Length - 2)
                lblAnzeigeEingaben.Text &= vbCr & vbCr
            End With
        End If

        If DatenauswahlStandorte.AnzahlDaten > 0 Then
            lblAnzeigeEingaben.Text &= My.Resources.TexteAllgemein.StandorteName & ": "

            With DatenauswahlStandorte
                For intCounter = 1 To .AnzahlDaten
                    lblAnzeigeEingaben.Text &= DatenauswahlStandorte(intCounter).Text & ", "
                Next
                lblAnzeigeEingaben.Text = lblAnzeigeEingaben.Text.Substring(0, lblAnzeigeEingaben.Text.Length - 2)
                lblAnzeigeEingaben.Text &= vbCr & vbCr
            End With
        End If

        If DatenauswahlMaterial.AnzahlDaten > 0 Then
            lblAnzeigeEingaben.Text &= My.Resources.TexteAllgemein.MaterialName & ": "

            With DatenauswahlMaterial
                For intCounter = 1 To .AnzahlDaten
                    ' Material entries also show amount and unit, for example "Name (5 kg) , ";
                    ' the trim below then removes only the final ", ", leaving ") ".
                    lblAnzeigeEingaben.Text &= DatenauswahlMaterial(intCounter).Text & " (" & DatenauswahlMaterial(intCounter).Amount & " " & DatenauswahlMaterial(intCounter).VE & ") , "
                Next
                lblAnzeigeEingaben.Text = lblAnzeigeEingaben.Text.Substring(0, lblAnzeigeEingaben.Text.Length - 2)
                lblAnzeigeEingaben.Text &= vbCr & vbCr
            End With
        End If

        If DatenauswahlTaetigkeiten.AnzahlDaten > 0 Then
            lblAnzeigeEingaben.Text &= My.Resources.TexteAllgemein.TaetigkeitenName & ": "

            With DatenauswahlTaetigkeiten
                For intCounter = 1 To .AnzahlDaten
                    lblAnzeigeEingaben.Text &= DatenauswahlTaetigkeiten(intCounter).Text & ", "
                Next
                lblAnzeigeEingaben.Text = lblAnzeigeEingaben.Text.Substring(0, lblAnzeigeEingaben.Text.Length - 2)
                lblAnzeigeEingaben.Text &= vbCr & vbCr
            End With
        End If
    End Sub

    Private Sub cmdLoeschen_Click(sender As Object, e As EventArgs) Handles cmdLoeschen.Click
        Call EingabenZuruecksetzen()
    End Sub

    Private Sub cmdSpeichern_Click(sender As Object, e As EventArgs) Handles cmdSpeichern.Click
        EingabenSpeichern()
    End Sub


    Public Sub EingabenZuruecksetzen()
        ' Empties every selection, refreshes the display, unselects both duration boxes and
        ' returns focus to the barcode field; frmBeTaKontrolleEingabe calls this through its
        ' AllesLoeschen event.
        DatenauswahlKulturen.Clear()
        DatenauswahlPersonal.Clear()
        DatenauswahlStandorte.Clear()
        DatenauswahlTaetigkeiten.Clear()
        DatenauswahlMaterial.Clear()

        ZeigeEingegebeneDaten()

        cboZeitdauerStunden.SelectedIndex = -1
        cboZeitdauerStunden.Text = ""
        cboZeitdauerMinuten.SelectedIndex = -1
        cboZeitdauerMinuten.Text = ""

        ScanBereit()
    End Sub


    Public Sub EingabenSpeichern()
        ' Every missing item gets its own message box before the method stops, so the user sees
        ' all gaps at once.
        Dim blnAbbruch As Boolean = False
        Select Case Einstellungen.BeTaBenutzung
            ' In this mode either a Kultur or a Standort is enough, but personnel, activity and a
            ' duration are required.
            Case EnumBeTaNutzung.SaFaMit
                If DatenauswahlPersonal.AnzahlDaten = 0 Then
                    HinweisKeinPersonal()
                    blnAbbruch = True
                End If
                If DatenauswahlKulturen.AnzahlDaten = 0 And DatenauswahlStandorte.AnzahlDaten = 0 Then
                    HinweisKeineKultur()
                    blnAbbruch = True
                End If
                If DatenauswahlTaetigkeiten.AnzahlDaten = 0 Then
                    HinweisKeineTaetigkeit()
                    blnAbbruch = True
                End If

                ' SelectedIndex 0 or -1 in both boxes counts as no duration, so at least one box
                ' must be on a later entry.
                If cboZeitdauerStunden.SelectedIndex <= 0 And cboZeitdauerMinuten.SelectedIndex <= 0 Then
                    HinweisKeineZeitdauer()
                    blnAbbruch = True
                End If

            Case EnumBeTaNutzung.SaFaOhne
                If DatenauswahlPersonal.AnzahlDaten = 0 Then
                    HinweisKeinPersonal()
                    blnAbbruch = True
                End If
                If DatenauswahlKulturen.AnzahlDaten = 0 Then
                    HinweisKeineKultur()
                    blnAbbruch = True
                End If
                If DatenauswahlTaetigkeiten.AnzahlDaten = 0 Then
                    HinweisKeineTaetigkeit()
                    blnAbbruch = True
                End If

                If cboZeitdauerStunden.SelectedIndex <= 0 And cboZeitdauerMinuten.SelectedIndex <= 0 Then
                    HinweisKeineZeitdauer()
                    blnAbbruch = True
                End If

            ' This mode checks neither personnel nor duration; usage modes without a Case are
            ' saved with no checks at all.
            Case EnumBeTaNutzung.Standort
                If DatenauswahlKulturen.AnzahlDaten = 0 Then
                    HinweisKeineKultur()
                    blnAbbruch = True
                End If
                If DatenauswahlTaetigkeiten.AnzahlDaten = 0 Then
                    HinweisKeineTaetigkeit()
                    blnAbbruch = True
                End If

        End Select


        If blnAbbruch Then Exit Sub


        Eingabedaten.Personen = DatenauswahlPersonal
        Eingabedaten.Kulturen = DatenauswahlKulturen
        Eingabedaten.Standorte = DatenauswahlStandorte
        Eingabedaten.Taetigkeiten = DatenauswahlTaetigkeiten
        Eingabedaten.Materialien = DatenauswahlMaterial
        ' Bemerkungen always starts as a new, empty selection.
        Eingabedaten.Bemerkungen = New clsDatenAuswahl

        Eingabedaten.Datum = mocDatum.SelectionRange.Start
        ' Hours plus minutes as a fraction of an hour; if CInt2 yields 2 and 30, Zeitdauer is 2 +
        ' 30 / 60 = 2.5.
        Eingabedaten.Zeitdauer = Zusatzfunktionen.CInt2(cboZeitdauerStunden.Text) + Zusatzfunktionen.CInt2(cboZeitdauerMinuten.Text) / 60

        ' Any earlier check window is closed and disposed first, so only one is open at a time.
        If KontrolleEingabe IsNot Nothing Then
            KontrolleEingabe.Close()
            KontrolleEingabe.Dispose()
            KontrolleEingabe = Nothing
        End If
        KontrolleEingabe = New frmBeTaKontrolleEingabe

        ' Lets the check window reset this form's entries.
        AddHandler KontrolleEingabe.AllesLoeschen, AddressOf EingabenZuruecksetzen

        KontrolleEingabe.TouchscreenModus = False

        ' Inside an MDI parent the window is shown only when KontrollfensterZeigenBarcode is set
        ' and is sized to the parent's inner area; otherwise it is embedded as a child control.
        If ParentForm.IsMdiContainer Then
            KontrolleEingabe.MdiParent = ParentForm

            If Einstellungen.KontrollfensterZeigenBarcode = True Then
                KontrolleEingabe.Visible = True
            End If

            KontrolleEingabe.Top = 0
            KontrolleEingabe.Left = 0
            KontrolleEingabe.Height = Zusatzfunktionen.InnenHoehe(ParentForm)
            KontrolleEingabe.Width = Zusatzfunktionen.InnenBreite(ParentForm)

        Else
            ' TopLevel must be False before a form can be given a Parent in Windows Forms.
            KontrolleEingabe.TopLevel = False
            KontrolleEingabe.Parent = ParentForm

            KontrolleEingabe.Show()
            KontrolleEingabe.BringToFront()

            KontrolleEingabe.Top = 0
            KontrolleEingabe.Left = 0
            KontrolleEingabe.Height = ParentForm.Height
            KontrolleEingabe.Width = ParentForm.Width
        End If

        KontrolleEingabe.frmAufrufendeForm = Me
        ' Called last, after Eingabedaten is filled and frmAufrufendeForm points back to this
        ' form.
        KontrolleEingabe.DatenSammelnUndAnzeigen()
    End Sub

    Private Sub HinweisKeinPersonal()
        ' The line of spaces after the text is part of every hint message.
        MsgBox(My.Resources.TexteAllgemein.strFehltPersonal & vbCr & "                                                                 ", vbOKOnly + vbExclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub
    Private Sub HinweisKeineKultur()
        MsgBox(My.Resources.TexteAllgemein.strFehltKultur & vbCr & "                                                                 ", vbOKOnly + vbExclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub
    Private Sub HinweisKeinStandort()
        MsgBox(My.Resources.TexteAllgemein.strFehltStandort & vbCr & "                                                                 ", vbOKOnly + vbExclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub
    Private Sub HinweisKeineTaetigkeit()
        MsgBox(My.Resources.TexteAllgemein.strFehltTaetigkeit & vbCr & "                                                                 ", vbOKOnly + vbExclamation, My.Resources.TexteAllgemein.strFehltEingaben)
        Exit Sub

    End Sub
    Private Sub HinweisKeineZeitdauer()
        MsgBox(My.Resources.TexteAllgemein.strFehltZeitdauer & vbCr & "                                                                 ", vbOKOnly + vbExclamation, My.Resources.TexteAllgemein.strFehltEingaben)
    End Sub

    ''' <summary>
    ''' datAnzeigeDatum follows every date change, also a date set in code such as the last date
    ''' restored at load, so scanned barcodes are looked up for the date the calendar shows.
    ''' </summary>
    Private Sub mocDatum_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mocDatum.DateChanged
        datAnzeigeDatum = mocDatum.SelectionStart
    End Sub
End Class
