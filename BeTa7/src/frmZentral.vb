' Main MDI window of the program. Before its controls are built, it applies the saved interface
' language. On load it restores its saved position, size and window state, marks the matching
' language menu entry, connects to the database and can open an entry window straight away. Each
' menu handler that opens a work window first closes every named MDI child. It then discards the
' old instance kept in that window's own variable, creates a new one and sizes it to the cached
' MDI client area. Before any connection is made, the same connection values are copied into three
' transfer structures. When the window closes, it saves settings, writes system variables to the
' database and writes the registry, and only then closes the connection.
Option Explicit On
Option Strict On

Imports System.Windows.Forms.DataFormats
Imports System.Drawing.Printing

Imports BeTaClassLibrary01

Public Class frmZentral
    ''' <summary>
    ''' A new document is created for each barcode print job, so the PrintPage handler is attached
    ''' to a fresh document only once.
    ''' </summary>
    Dim printDoc As PrintDocument
    '-------------------------------
    Public intInnenHoehe As Integer = 0
    Public intInnenBreite As Integer = 0

    ''' <summary>
    ''' The order matters: system variables are written to the database before DB_Schliessen, so the
    ''' connection is still open while they are written.
    ''' </summary>
    Private Sub frmZentral_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Lokale und Betriebsspezifische Einstellungen sichern
        Call EinstellungenSpeichern()
        'System-Variablen in DB schreiben
        Call SystemVariablenInDBSchreiben()
        'Registry
        Call RegSchreiben()
        'Verbindung zum DB-Server schließen
        DB_Schliessen()
    End Sub

    ''' <summary>
    ''' The culture is switched before InitializeComponent because the designer code loads localized
    ''' resources for the current UI culture; switching afterwards would leave the controls in the
    ''' previous language. Sprache 0 and any value outside 1 to 3 leave the culture as the system
    ''' provides it, and the Load handler later resets out-of-range values to 0.
    ''' </summary>
    Public Sub New()

        '---------------------------------------------------------------
        'Abfrage nach hinterlegter Sprache in den Einstellungen
        Select Case BeTaEinstellungen.Sprache
            Case 0 'automatische Wahl
                'keine Cultureinfo setzen, passt sich automatisch an
            Case 1 'Deutsch
                ' ChangeUICulture selects the resource language and ChangeCulture the number and
                ' date formats, so each choice pairs a neutral language with a region-specific
                ' culture.
                My.Application.ChangeUICulture("de")
                My.Application.ChangeCulture("de-DE")
            Case 2 'Englisch
                My.Application.ChangeUICulture("en")
                My.Application.ChangeCulture("en-US")
            Case 3 'Spanisch
                My.Application.ChangeUICulture("es")
                My.Application.ChangeCulture("es-ES")
        End Select
        '---------------------------------------------------------------

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' F9 flips BeTaEinstellungen.DebugModus and reports the new state in a message box; every
    ''' other key is ignored.
    ''' </summary>
    Private Sub frmZentral_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F9
                'Zum Wechseln zwischen Debug-Modus An und AUS die F9-Taste benutzen
                If BeTaEinstellungen.DebugModus Then
                    BeTaEinstellungen.DebugModus = False
                    MsgBox("DebugMode: Off", MsgBoxStyle.Information)
                Else
                    BeTaEinstellungen.DebugModus = True
                    MsgBox("DebugMode: On", MsgBoxStyle.Information)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Runs when the window is first loaded. It restores geometry, caches the MDI client size,
    ''' syncs the language menu and applies the mode-dependent menu state. It then connects to the
    ''' database and finally opens the start window chosen in the settings.
    ''' </summary>
    Private Sub frmZentral_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        '---------------------------------------------------------------
        'Bekannte Variablen besetzen
        With Me
            ' Geometry comes from the saved values, and the saved window state is cast straight to
            ' FormWindowState, where 0 is Normal, 1 Minimized and 2 Maximized.
            .Height = lngZentralHoehe
            .Width = lngZentralBreite
            .Left = lngZentralLinks
            .Top = lngZentralOben
            'letzten Windowsstatus setzen
            .WindowState = CType(lngZentralStatus, FormWindowState)
        End With
        '---------------------------------------------------------------
        intInnenHoehe = InnenHoehe()
        ' The client size is measured after the geometry above has been applied; after that, the
        ' Resize handler keeps both cached values current.
        intInnenBreite = InnenBreite()
        '---------------------------------------------------------------
        'Auswahlmenue Sprachen markieren
        '---------------------------------------------------------------
        Select Case BeTaEinstellungen.Sprache
            Case 0 'automatische Wahl
                Me.AutomatischToolStripMenuItem.Checked = True
            Case 1 'Deutsch
                Me.GermanToolStripMenuItem.Checked = True
            Case 2 'Englisch
                Me.EnglishToolStripMenuItem.Checked = True
            Case 3 'Spanisch
                Me.SpanischToolStripMenuItem.Checked = True
            ' An out-of-range Sprache such as 7 is reset to 0 here, so exactly one language entry
            ' ends up checked; the constructor has already treated such a value like 0.
            Case Else 'ungültig
                BeTaEinstellungen.Sprache = 0
                Me.AutomatischToolStripMenuItem.Checked = True
        End Select
        '---------------------------------------------------------------
        'ggf. ProdISmodus deaktivierbare Tätigkeiten ausblenden
        Call UmstellenBeTa7ProdIS()
        '---------------------------------------------------------------
        Call DatenbankVerbindungenHerstellen()
        '*************************************************************
        'Start-Abfrage was beim Programmstart geschehen soll
        Select Case BeTaEinstellungen.Programmstart
            ' With Programmstart 0 nothing opens, and any value other than 1 or 2 also opens
            ' nothing. Values 1 and 2 open the barcode or mouse entry window, and both of those
            ' refuse to open when intDBArt is 1 and no database name is set.
            Case 0
                'Tue Nichts
            Case 1
                'Tätigkeitseingabe mit Barcodeleser starten(öffnen)
                Call FensterTätigkeitseingabeMitBarcodeleserStarten()
            Case 2
                'Tätigkeitseingabe mit Maus starten(öffnen)
                Call FensterTätigkeitseingabeMitMausStarten()
        End Select
        '*************************************************************
    End Sub

    ' Die Datenbankverbindungen herstellen
    Sub DatenbankVerbindungenHerstellen(Optional ByVal blnErzwingeNeueVerbindung As Boolean = False)
        'Daten aus den öffentlichen Variablen in die BeTaClassLibrary01-Übergabestruktur schreiben
        BCL01_DatenUebergabe.DBArt = intDBArt
        ' All three structures receive the same seven values from the public connection variables.
        ' Callers change those variables first and then call this method, as the close and delete
        ' handlers do.
        BCL01_DatenUebergabe.Server = strServer
        BCL01_DatenUebergabe.Port = strPort
        BCL01_DatenUebergabe.User = strUser
        BCL01_DatenUebergabe.Passwort = strPasswort
        BCL01_DatenUebergabe.Datenbank = strDatenbank
        BCL01_DatenUebergabe.ProdisModus = BeTaEinstellungen.ProdisModus
        '...und für die BeTaClassLibrary02
        BCL02_DatenUebergabe.DBArt = intDBArt
        BCL02_DatenUebergabe.Server = strServer
        BCL02_DatenUebergabe.Port = strPort
        BCL02_DatenUebergabe.User = strUser
        BCL02_DatenUebergabe.Passwort = strPasswort
        BCL02_DatenUebergabe.Datenbank = strDatenbank
        BCL02_DatenUebergabe.ProdisModus = BeTaEinstellungen.ProdisModus
        '...und für die PelriRio
        BCL03_DatenUebergabe.DBArt = intDBArt
        BCL03_DatenUebergabe.Server = strServer
        BCL03_DatenUebergabe.Port = strPort
        BCL03_DatenUebergabe.User = strUser
        BCL03_DatenUebergabe.Passwort = strPasswort
        BCL03_DatenUebergabe.Datenbank = strDatenbank
        BCL03_DatenUebergabe.ProdisModus = BeTaEinstellungen.ProdisModus

        If blnErzwingeNeueVerbindung Then 'erzwingen der Wiedereinrichtung der Verbindung z.B: nach Löschen des Betriebs
            ' Forcing closes the current connection and reopens it with the values just copied,
            ' for example with strDatenbank already emptied after a Betrieb was closed or deleted.
            Call DB_Schliessen()
            'DB-Verbindung zum DB-Server aufbauen
            If DB_VerbindungsAufbau() Then
                Debug.Print("Verbindung offen")
            Else
                Debug.Print("Verbindung nicht aufgebaut")
            End If
        End If

        ' This check also runs after the forced block, so if blnDBVerbindungOK is still False at
        ' this point another attempt is made. A failed attempt only writes to the debug output,
        ' and the method continues.
        If Not blnDBVerbindungOK Then
            'DB-Verbindung zum DB-Server aufbauen
            If DB_VerbindungsAufbau() Then
                Debug.Print("Verbindung offen")
            Else
                Debug.Print("Verbindung nicht aufgebaut")
            End If
        End If
        'Systemvariablen von der DB in private Variable einlesen
        SystemVariablenAusDBLesen()

        'KategorienDaten für die gesamte Anwendung einlesen
        Call KategorienDatenAusDBLesen(KategorienDaten)

        'Hauptfrom Titel festlegen
        If strNameBetrieb <> "" Then
            ' System variables and categories are read even when no connection could be made. For
            ' example, strNameBetrieb "Hof" gives the caption "BeTa7 - Hof", while an empty name
            ' gives just "BeTa7".
            Me.Text = ("BeTa7 - " & strNameBetrieb)
        Else
            Me.Text = ("BeTa7")
        End If

    End Sub

    ''' <summary>
    ''' Scans this form's controls for the MdiClient and returns its client height. The rectangle
    ''' starts empty, so without an MdiClient the result is 0; if there were several, the last one
    ''' found would count.
    ''' </summary>
    Private Function InnenHoehe() As Integer

        Dim MDI_Client As Rectangle = Nothing
        For Each c As Control In Me.Controls
            If TypeOf c Is MdiClient Then MDI_Client = c.ClientRectangle
        Next

        Return MDI_Client.Height

    End Function

    ''' <summary>
    ''' Uses the same search as InnenHoehe but returns the width of the MdiClient's client
    ''' rectangle, or 0 if none is found.
    ''' </summary>
    Private Function InnenBreite() As Integer

        Dim MDI_Client As Rectangle = Nothing
        For Each c As Control In Me.Controls
            If TypeOf c Is MdiClient Then MDI_Client = c.ClientRectangle
        Next

        Return MDI_Client.Width

    End Function

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        ' Closing the main window raises FormClosing, which saves the settings and closes the
        ' database connection.
        Me.Close()
    End Sub

    Private Sub TätigkeitseingabeMitBarcodeleserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TätigkeitseingabeMitBarcodeleserToolStripMenuItem.Click
        Call FensterTätigkeitseingabeMitBarcodeleserStarten()
    End Sub

    ' Die Tätigkeitseingabe mit Barcodeleser starten (öffnen)
    Private Sub FensterTätigkeitseingabeMitBarcodeleserStarten()

        ' An empty strDatenbank is treated as "no Betrieb open" only when intDBArt is 1, and the
        ' window is then refused before anything is closed. For 2, 3 or any other value the window
        ' opens without this check.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        '----------------------------------------------------------------
        ' BeTaClassLibrary01.BeTaDatenEingabe02 starten
        '----------------------------------------------------------------

        ' Eine BeTaDatenEingabe02-Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the slow close-and-create work starts,
        ' including the two-second pause inside AlleFensterSchliessen.
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        ' AlleFensterSchliessen may already have closed the old instance. It is still closed,
        ' disposed and set to Nothing here, so a new form is built every time instead of reusing a
        ' disposed one.
        If Not DatenEingabeBL Is Nothing Then ' Dateneingabe-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            DatenEingabeBL.Close()
            DatenEingabeBL.Dispose()
            DatenEingabeBL = Nothing
        End If

        '########################################
        DatenEingabeBL = New BeTaDatenEingabe02
        '########################################

        ' Zs. paar Parameter anpassen und anzeigne
        With DatenEingabeBL
            ' Name must not be empty, because AlleFensterSchliessen skips unnamed children and
            ' could not close this window later. MdiParent and Name are set before the form
            ' becomes visible.
            .MdiParent = Zentralform
            .Name = "DatenEingabeBL"
            .Visible = True
            '############################
            'Größe setzen
            .Top = 0
            ' Placing the child at the top-left corner with the cached client size makes it fill
            ' the MDI area, and the Resize handler keeps it that way.
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '############################
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub TätigkeitseingabeMitMaus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TätigkeitseingabeMitMaus.Click
        Call FensterTätigkeitseingabeMitMausStarten()
    End Sub

    ' Die Tätigkeitseingabe mit Maus starten (öffnen)
    Private Sub FensterTätigkeitseingabeMitMausStarten()

        ' Uses the same database check and the same replace-and-show sequence as the barcode
        ' entry, but creates BeTaDatenEingabe01 and keeps it in DatenEingabeDD.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        '----------------------------------------------------------------
        ' BeTaClassLibrary01.BeTaDatenEingabe01 starten
        '----------------------------------------------------------------

        ' Eine BeTaDatenEingabe01-Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenEingabeDD Is Nothing Then ' Dateneingabe-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            DatenEingabeDD.Close()
            DatenEingabeDD.Dispose()
            DatenEingabeDD = Nothing
        End If

        '########################################
        DatenEingabeDD = New BeTaDatenEingabe01
        '########################################

        ' Jetzt sind wir sicher, dass 'DatenEingabeDD' auf nothing gesetzt ist...

        ' Zs. paar Parameter anpassen und anzeigne
        With DatenEingabeDD
            ' TouchscreenModus is set before the form is made visible. The touchscreen handler
            ' further down creates the same class in the same variable with True, so only one of
            ' the two variants can exist at a time.
            .MdiParent = Zentralform
            .Name = "DatenEingabeDD"
            'TouchscreenModus muss für Personalbezogene Tätigkeitseingabe (per DragnDrop) ausgestellt sein
            .TouchscreenModus = False 'aktiviert den Touchscreen-Modus (mit grossen Knöpfen), normal erst mal deaktiviert
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub frmZentral_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Every visible MDI child among the application's open forms is resized, not only those
        ' opened by this class; hidden children keep their size.
        If Not Me.WindowState = FormWindowState.Minimized Then 'ansonsten: Bei Minimierung Höhe = 0,
            'Innehöhe neu setzen
            intInnenHoehe = InnenHoehe()
            intInnenBreite = InnenBreite()
            ''Größe setzen
            For Each form As Form In Application.OpenForms
                If form.IsMdiChild And form.Visible Then
                    form.Height = intInnenHoehe
                    form.Width = intInnenBreite
                End If
            Next
        End If

    End Sub

    Private Sub frmZentral_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd

        'Abmessungen dokumentieren
        If Not Me.WindowState = FormWindowState.Minimized Then
            ' Only the entry forms held in DatenEingabeDD and DatenEingabePDD get their ResizeEnd
            ' handlers called, receiving this form's sender and arguments; other children are not
            ' notified.
            If Not DatenEingabeDD Is Nothing Then
                DatenEingabeDD.BeTaDatenEingabe01_ResizeEnd(sender, e)
            End If
            If Not DatenEingabePDD Is Nothing Then
                DatenEingabePDD.BeTaDatenEingabe031_ResizeEnd(sender, e)
            End If
        End If

    End Sub

    Private Sub InfosÜberBeTaTest3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfosÜberBeTaTest3ToolStripMenuItem.Click
        ' A new info dialog is created on each click and shown modally, so the main window stays
        ' blocked until the dialog is closed.
        Infos = New frmInfos
        Infos.ShowDialog()
    End Sub

    Private Sub PerDragDropToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerDragDropToolStripMenuItem.Click
        ' Opens BeTaDatenEingabe031 through the same close, replace and size sequence, but without
        ' the database check that the other entry windows perform.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere MDI-Child-forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenEingabePDD Is Nothing Then ' Dateneingabe-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen)
            DatenEingabePDD.Close()
            DatenEingabePDD.Dispose()
            DatenEingabePDD = Nothing
        End If

        ' Pakt aus Instanz erzeugen
        ' Objekt erzeugen

        DatenEingabePDD = New BeTaDatenEingabe031

        ' Zustäzliche Objektparameter anpassen...
        With DatenEingabePDD
            .MdiParent = Zentralform 'die Form wird zu einem MDI-Child von Zentral
            .Name = "DatenEingabePDD"
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MitBarcodeleserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitBarcodeleserToolStripMenuItem.Click
        ' Follows the same sequence as the drag-and-drop entry, creating a TimeEntryForm held in
        ' DatenEingabePBL, again without a database check.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere MDI-Child-forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenEingabePBL Is Nothing Then ' Dateneingabe-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen)
            DatenEingabePBL.Close()
            DatenEingabePBL.Dispose()
            DatenEingabePBL = Nothing
        End If

        ' Pakt aus Instanz erzeugen
        ' Objekt erzeugen

        DatenEingabePBL = New TimeEntryForm

        ' Zustäzliche Objektparameter anpassen...
        With DatenEingabePBL
            .MdiParent = Zentralform 'die Form wird zu einem MDI-Child von Zentral
            .Name = "DatenEingabePBL"
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub KorekturVonTätigkeitseingabenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KorekturVonTätigkeitseingabenToolStripMenuItem.Click

        ' After the usual database check, opens BeTaDatenKorrektur01 in mode 0. Modus is set
        ' before the form becomes visible.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        '----------------------------------------------------------------
        ' BeTaClassLibrary01.BeTaDatenKorrektur01 starten
        '----------------------------------------------------------------

        ' Eine BeTaDatenKorrektur01-Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenKorrekturTK Is Nothing Then ' Korrektur-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            DatenKorrekturTK.Close()
            DatenKorrekturTK.Dispose()
            DatenKorrekturTK = Nothing
        End If

        '########################################
        DatenKorrekturTK = New BeTaDatenKorrektur01
        '########################################

        ' Zs. paar Parameter anpassen und anzeigne
        With DatenKorrekturTK
            .MdiParent = Zentralform
            .Name = "DatenKorrekturTK"
            .Modus = 0 'Tätigkeitskorrektur
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ÜbersichtTagebuchdatenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜbersichtTagebuchdatenToolStripMenuItem.Click

        ' BeTaDatenAuswertung01 serves both the Tagebuch overview (mode 0) and the activity
        ' statistics (mode 1). Each mode has its own instance variable: DatenAuswertungTB here and
        ' DatenAuswertungST in the statistics handler.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        '----------------------------------------------------------------
        ' BeTa_ClassLibrary02.BeTaDatenAuswertung01 starten
        ' -> Modus 0: Tagebuchdaten
        '----------------------------------------------------------------

        ' Eine BeTaDatenAuswertung01-Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenAuswertungTB Is Nothing Then ' Auswertungs-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            DatenAuswertungTB.Close()
            DatenAuswertungTB.Dispose()
            DatenAuswertungTB = Nothing
        End If

        '#################################################
        DatenAuswertungTB = New BeTa_ClassLibrary02.BeTaDatenAuswertung01
        '#################################################

        ' Zs. paar Parameter anpassen und anzeigen
        With DatenAuswertungTB
            .MdiParent = Zentralform
            .Name = "DatenAuswertungTB"
            'Modus festlegen (0: Tagebuchdaten, 1: Statistik Tätigkeiten)
            .Modus = 0
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem.Click

        '----------------------------------------------------------------
        ' BeTaClassLibrary01.BeTaDatenEingabe01 starten
        '----------------------------------------------------------------

        ' Eine BeTaDatenEingabe01-Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenEingabeDD Is Nothing Then ' Dateneingabe-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            DatenEingabeDD.Close()
            DatenEingabeDD.Dispose()
            DatenEingabeDD = Nothing
        End If

        '########################################
        DatenEingabeDD = New BeTaDatenEingabe01
        '########################################

        ' Zs. paar Parameter anpassen und anzeigne
        With DatenEingabeDD
            .MdiParent = Zentralform
            .Name = "DatenEingabeDD"
            'TouchscreenModus muss für Personalbezogene Tätigkeitseingabe (per DragnDrop) ausgestellt sein
            .TouchscreenModus = True 'aktiviert den Touchscreen-Modus (mit grossen Knöpfen), normal erst mal deaktiviert
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub GermanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GermanToolStripMenuItem.Click
        ' A new language only takes effect after a restart, because the culture is applied only in
        ' the constructor. On confirmation, the menu checks and Sprache are updated and
        ' Application.Restart closes all forms, so FormClosing runs before the new instance reads
        ' Sprache. Choosing the current language or cancelling changes nothing.
        If BeTaEinstellungen.Sprache <> 1 Then 'wenn Sprache gewechselt wird

            Dim Meldung As String = My.Resources.TexteAllgemein.strMeldungSprachenwechsel
            If MsgBox(Meldung, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = DialogResult.OK Then

                Me.AutomatischToolStripMenuItem.Checked = False
                Me.GermanToolStripMenuItem.Checked = True
                Me.EnglishToolStripMenuItem.Checked = False
                BeTaEinstellungen.Sprache = 1
                Application.Restart()
            End If
        End If

    End Sub

    Private Sub AutomatischToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomatischToolStripMenuItem.Click
        ' Follows the same confirm-and-restart pattern with Sprache 0, which leaves the culture to
        ' the system on the next start.
        If BeTaEinstellungen.Sprache <> 0 Then 'wenn Sprache gewechselt wird

            Dim Meldung As String = My.Resources.TexteAllgemein.strMeldungSprachenwechsel
            If MsgBox(Meldung, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = DialogResult.OK Then

                Me.AutomatischToolStripMenuItem.Checked = True
                Me.GermanToolStripMenuItem.Checked = False
                Me.SpanischToolStripMenuItem.Checked = False
                Me.EnglishToolStripMenuItem.Checked = False
                BeTaEinstellungen.Sprache = 0
                Application.Restart()
            End If
        End If

    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ' Follows the same confirm-and-restart pattern with Sprache 2.
        If BeTaEinstellungen.Sprache <> 2 Then 'wenn Sprache gewechselt wird

            Dim Meldung As String = My.Resources.TexteAllgemein.strMeldungSprachenwechsel
            If MsgBox(Meldung, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = DialogResult.OK Then

                Me.AutomatischToolStripMenuItem.Checked = False
                Me.GermanToolStripMenuItem.Checked = False
                Me.SpanischToolStripMenuItem.Checked = False
                Me.EnglishToolStripMenuItem.Checked = True
                BeTaEinstellungen.Sprache = 2
                Application.Restart()
            End If
            '---------------------------------------------------------------
        End If

    End Sub

    Private Sub OptionenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionenToolStripMenuItem.Click
        ' Child windows are closed before the settings dialog opens modally; no database check is
        ' done first.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        'Alle Werte übernehmen
        Einstellungen = New frmEinstellungen
        Einstellungen.Name = "Einstellungen"
        Einstellungen.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    Public Sub StammdatenverwaltungToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StammdatenverwaltungToolStripMenuItem.Click

        ' Opens PelriRio.BeTaStammdaten using the usual check and replace sequence. Unlike the
        ' other menu handlers, this one is declared Public.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        '----------------------------------------------------------------
        ' PelriRio.BeTaStammdaten starten
        '----------------------------------------------------------------

        ' BeTaStammdaten Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not Stammdaten Is Nothing Then ' Form existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            Stammdaten.Close()
            Stammdaten.Dispose()
            Stammdaten = Nothing
        End If

        '#############################################
        Stammdaten = New PelriRio.BeTaStammdaten
        '#############################################

        ' Zs. paar Parameter anpassen und anzeigen
        With Stammdaten
            .MdiParent = Zentralform
            .Name = "Stammdaten"
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Public Sub UmstellenBeTa7ProdIS()

        ' Load calls this before connecting. The four menu entries are enabled only when
        ' ProdisModus is False and disabled otherwise, so in ProdIS mode the master data window
        ' cannot be opened from the menu.
        If Not BeTaEinstellungen.ProdisModus Then 'nur im BeTa7-Modus
            'Personalbezogene Dateneingabe einblenden
            ArbeitszeiterfassungToolStripMenuItem.Enabled = True
            AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem.Enabled = True
            StammdatenverwaltungToolStripMenuItem.Enabled = True
            AuswertungenToolStripMenuItem.Enabled = True
        Else
            'nicht benutzbar
            ArbeitszeiterfassungToolStripMenuItem.Enabled = False
            AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem.Enabled = False
            StammdatenverwaltungToolStripMenuItem.Enabled = False
            AuswertungenToolStripMenuItem.Enabled = False
        End If

    End Sub

    ' Alle Untergeordneten geöffneten Fenster schliessen
    Public Sub AlleFensterSchliessen()
        'Zu schließende Fenster finden
        Dim zuSchliessendeFenster(0) As Form
        ' Forms are collected first and closed in a second loop, because closing them inside the
        ' For Each over Application.OpenForms would change that collection during enumeration.
        ' Slot 0 stays unused: with two children, Index becomes 1 and then 2, the array grows to
        ' three slots, and the loop closes slots 1 and 2. Only children of Zentralform that have a
        ' non-empty Name are collected.
        Dim Index As Integer = 0
        For Each form As Form In Application.OpenForms
            If form.MdiParent Is Zentralform And Not form.Name = "" Then
                Index += 1
                ' In ein Array eintragen
                ReDim Preserve zuSchliessendeFenster(Index)
                zuSchliessendeFenster(Index) = form
            End If
        Next
        'Fenster schließen
        For t As Integer = 1 To Index
            zuSchliessendeFenster(t).Close()
        Next
        ' Gib der Form Zeit, sich zu schliessen
        System.Windows.Forms.Application.DoEvents()
        ' After DoEvents handles the close messages, the UI thread sleeps two seconds, so every
        ' handler that calls this method blocks for at least that long.
        System.Threading.Thread.Sleep(2000) ' Pause 2 Sekunden
    End Sub

    Private Sub BetriebAusBeTa6ÜbernehmenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebAusBeTa6ÜbernehmenToolStripMenuItem.Click
        ' Opens the converter settings dialog modally, without closing children or checking for an
        ' open Betrieb.
        KonverterEinstellungen = New frmKonverterEinstellungen
        KonverterEinstellungen.ShowDialog()
    End Sub


    Private Sub NeuerBetriebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuerBetriebToolStripMenuItem.Click

        ' Both Betrieb dialogs use the same Betrieb variable and differ only in AnzeigeArt, and
        ' neither requires an open Betrieb; child windows are closed first.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        Betrieb = New frmBetrieb
        Betrieb.AnzeigeArt = 1 'Neu
        Betrieb.ShowDialog()
        Me.Cursor = Cursors.Default


    End Sub

    Private Sub BetriebÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebÖffnenToolStripMenuItem.Click

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        Betrieb = New frmBetrieb
        Betrieb.AnzeigeArt = 2 'Öffnen
        Betrieb.ShowDialog()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub BetriebSchliessenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebSchliessenToolStripMenuItem.Click

        ' Closing a Betrieb means emptying strDatenbank and forcing a new connection without a
        ' database name. When intDBArt is 1 and no database name is set, this check stops the
        ' handler before anything changes.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        strServer = strServer
        strPort = strPort
        strDatenbank = ""
        strUser = strUser
        strPasswort = strPasswort

        'Alle Untergeordneten Forms beenden
        Zentralform.AlleFensterSchliessen()
        ' Children are closed first, then the connection is rebuilt with the emptied database
        ' name, which also rereads the system variables and resets the window title.
        Call Zentralform.DatenbankVerbindungenHerstellen(True)

        'Meldung an den Benutzer
        MsgBox(My.Resources.TexteAllgemein.HinweisBetriebGeschlossen, MsgBoxStyle.Information, "BeTa7")

    End Sub

    Private Sub BetriebSichernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebSichernToolStripMenuItem.Click

        Dim strDateiName As String = "" 'Dialog für Abfrage des Dateinamens
        Dim strStartOrdner As String = ""

        ' Backs up the open database to a file the user picks, starting in the Documents folder.
        ' Cancelling the dialog leaves strDateiName empty, and nothing is written.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        With sfdBetrieb
            strStartOrdner = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .Filter = My.Resources.TexteAllgemein.strDateiFilter
            .FilterIndex = 1
            .InitialDirectory = strStartOrdner
            .Title = My.Resources.TexteAllgemein.strBetriebSichern
            .CheckPathExists = True
            If .ShowDialog() = DialogResult.OK Then
                strDateiName = .FileName
            End If
        End With

        If strDateiName <> "" Then
            ' DB_Backup receives the file name, the program version and two empty strings. A False
            ' result shows the backup error message; there is no success message.
            If Not DB_Connection.DB_Backup(strDateiName, strProgrammVersion, "", "") Then
                'Meldung
                MsgBox(My.Resources.TexteAllgemein.HinweisFehlerBackup, MsgBoxStyle.Exclamation, "BeTa7")
            End If
        End If

    End Sub

    Private Sub BetriebWiederherstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebWiederherstellenToolStripMenuItem.Click

        Dim strDateiName As String = "" 'Dialog für Abfrage des Dateinamens
        Dim strStartOrdner As String = ""

        ' nach Zieldatei suchen !
        With ofdBetrieb
            ' Restoring does not require an open Betrieb. The chosen file, which must exist, is
            ' passed to the restore dialog, and cancelling the file dialog skips that dialog.
            strStartOrdner = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            .Filter = My.Resources.TexteAllgemein.strDateiFilter
            .FilterIndex = 1
            .InitialDirectory = strStartOrdner
            .Title = My.Resources.TexteAllgemein.strBetriebWiederherstellen
            .CheckFileExists = True
            .Multiselect = False

            If .ShowDialog() = DialogResult.OK Then
                strDateiName = .FileName
            End If
        End With

        If strDateiName <> "" Then 'Wenn Datei gewählt
            BetriebWiederherstellen = New frmBetriebWiederherstellen
            BetriebWiederherstellen.Datei = strDateiName
            BetriebWiederherstellen.ShowDialog()
        End If


    End Sub

    Private Sub BetriebsinformationenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebsinformationenToolStripMenuItem.Click
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select
        BetriebsInfos = New frmBetriebsInfos
        BetriebsInfos.ShowDialog()
        ' Calling this again after the dialog closes rereads system variables and categories and
        ' sets the title from the current strNameBetrieb. The connection itself is rebuilt only if
        ' blnDBVerbindungOK is False.
        DatenbankVerbindungenHerstellen()
    End Sub

    Private Sub StatistikTätigkeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatistikTätigkeitenToolStripMenuItem.Click

        ' Works like the Tagebuch overview, but in mode 1 and with its own instance held in
        ' DatenAuswertungST.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        '----------------------------------------------------------------
        ' BeTa_ClassLibrary02.BeTaDatenAuswertung01 starten
        ' -> Modus 1: Statistik Tätigkeiten
        '----------------------------------------------------------------

        ' Eine BeTaDatenAuswertung01-Instanz erzeugen
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        ' Andere Forms Schliessen (d.h. alles außer der Zentralform)
        Call AlleFensterSchliessen()

        If Not DatenAuswertungST Is Nothing Then ' Auswertungs-Dialog existiert bereits, d.h. ist offen
            ' ---> Form schliessen (falls offen) und freigeben
            DatenAuswertungST.Close()
            DatenAuswertungST.Dispose()
            DatenAuswertungST = Nothing
        End If

        '#################################################
        DatenAuswertungST = New BeTa_ClassLibrary02.BeTaDatenAuswertung01
        '#################################################

        ' Zs. paar Parameter anpassen und anzeigne
        With DatenAuswertungST
            .MdiParent = Zentralform
            .Name = "DatenAuswertungST"
            'Modus festlegen (0: Tagebuchdaten, 1: Statistik Tätigkeiten)
            .Modus = 1
            .Visible = True
            '##############################
            'Größe setzen
            .Top = 0
            .Left = 0
            .Height = intInnenHoehe
            .Width = intInnenBreite
            '##############################
        End With

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub BetriebKopierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebKopierenToolStripMenuItem.Click

        ' The database check comes first, so nothing is closed when no Betrieb is open. After
        ' that, children are closed and the copy dialog opens modally.
        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        'Form anzeigen
        Call AlleFensterSchliessen()
        BetriebKopieren = New frmBetriebKopieren
        BetriebKopieren.ShowDialog()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub BetriebLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BetriebLöschenToolStripMenuItem.Click
        Dim Meldung As String
        Dim Titel As MsgBoxStyle
        Dim Config As String = ""
        Dim blnGeloescht As Boolean = False
        ' The current name is saved here because strDatenbank is emptied before the DROP is
        ' issued.
        Dim strDatenbankL As String = strDatenbank

        Select Case intDBArt
            Case 1
                If strDatenbank = "" Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeinBetriebGeoeffnet, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Case 2
                'Microsoft SQl-Server
            Case 3
                'MySQL
        End Select

        ' Deletion requires two confirmations. After both, children are closed and strDatenbank is
        ' emptied. The connection is then rebuilt without a database, and only after that is DROP
        ' DATABASE sent for the saved name.
        Titel = MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation
        Meldung = My.Resources.TexteAllgemein.strMeldungBetriebLoeschen1

        If MsgBox(Meldung, Titel, "BeTa7") = MsgBoxResult.Ok Then
            'zur Sicherheit 2. Sicherheitsabfrage
            Meldung = My.Resources.TexteAllgemein.strMeldungBetriebLoeschen2
            If MsgBox(Meldung, Titel, "BeTa7") = MsgBoxResult.Ok Then
                System.Windows.Forms.Application.DoEvents()
                'Alle Untergeordneten Forms beenden (schließen)
                Zentralform.AlleFensterSchliessen()
                'erst Daten ändern
                strServer = strServer
                strPort = strPort
                strDatenbank = ""
                strUser = strUser
                strPasswort = strPasswort
                Call Zentralform.DatenbankVerbindungenHerstellen(True)
                'dann Rest

                Try
                    '############################################
                    ' Datenbank löschen
                    '############################################
                    'nur gültige Datenbanknamen verwenden
                    If System.Text.RegularExpressions.Regex.IsMatch(strDatenbankL, "^[\w$]+$") Then
                        ' The name may contain only word characters and dollar signs: "betrieb_01"
                        ' passes, "alt-betrieb" does not. A rejected name sends no command, leaves
                        ' blnGeloescht False and shows no message.
                        Config = "DROP DATABASE " & strDatenbankL & ""
                        blnGeloescht = DB_Connection.SQLCommand(Config)
                    End If
                    'Begründung: wegen Transaktionsfehlen - wegen fehlendem Commit !
                    '############################################
                Catch ex As Exception
                    ' The raw database error is shown as it is, and no deletion notice follows.
                    MsgBox(ex.Message)
                End Try

                'Meldung anzeigen
                If blnGeloescht Then
                    ' The confirmation is shown only when SQLCommand returned True for the DROP
                    ' command.
                    MsgBox(My.Resources.TexteAllgemein.HinweisBetriebGeloescht, MsgBoxStyle.Information, "BeTa7")
                End If
            End If
        End If

    End Sub

    Private Sub SpanischToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpanischToolStripMenuItem.Click
        ' Follows the same confirm-and-restart pattern with Sprache 3.
        If BeTaEinstellungen.Sprache <> 3 Then 'wenn Sprache gewechselt wird

            Dim Meldung As String = My.Resources.TexteAllgemein.strMeldungSprachenwechsel
            If MsgBox(Meldung, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation) = DialogResult.OK Then

                Me.AutomatischToolStripMenuItem.Checked = False
                Me.GermanToolStripMenuItem.Checked = False
                Me.EnglishToolStripMenuItem.Checked = False
                Me.SpanischToolStripMenuItem.Checked = True
                BeTaEinstellungen.Sprache = 3
                Application.Restart()
            End If
            '---------------------------------------------------------------
        End If

    End Sub

    'Dokument
    Private Sub BarcodesDruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BarcodesDruckenToolStripMenuItem.Click
        printDoc = New PrintDocument
        ' Assigning the document to the dialog lets the printer chosen there apply to it.
        ' NeueSeite is attached only after OK, and DruckZuruecksetzen runs before Print starts
        ' raising PrintPage events.
        PrintDialog1.Document = printDoc

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Prüfung erfolgreich

            'hinzufügen neue Seite
            AddHandler printDoc.PrintPage, AddressOf NeueSeite
            'Druckereinstellungen durchfüren
            Call DruckZuruecksetzen()

            'Titel des Druckauftrags
            printDoc.DocumentName = "BeTa7-Barcodes"
            'Drucken
            printDoc.Print()

        End If
    End Sub

    Private Sub HilfwToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HilfwToolStripMenuItem.Click

        Dim strHinweisURL As String
        strHinweisURL = "http://hilfe.example"
        ' Aufruf der Hinweisseite im Browser
        Try
            ' Process.Start with a web address opens it in the default browser. Any failure is
            ' caught, and the user is asked to open the page manually.
            System.Diagnostics.Process.Start(strHinweisURL)
        Catch ex As Exception
            MsgBox("Problem beim Aufruf der Hilfe im Internet!" & vbCr & "Versuchen Sie manuell die Seite http://hilfe.example aufzurufen.", MsgBoxStyle.Information)
        End Try

    End Sub

    Private Sub AufUpdatesÜberprüfenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AufUpdatesÜberprüfenToolStripMenuItem.Click

        Dim strHinweisURL As String
        ' The running strProgrammVersion is appended as the version query parameter of the update
        ' page address.
        strHinweisURL = "http://update.example/update.html?version=" & strProgrammVersion
        ' Aufruf der Hinweisseite im Browser
        Try
            System.Diagnostics.Process.Start(strHinweisURL)
        Catch ex As Exception
            MsgBox("Problem beim Aufruf der Update-Informationsseite im Internet!" & vbCr & "Versuchen Sie manuell die Seite http://update.example/update.html aufzurufen.", MsgBoxStyle.Information)
        End Try

    End Sub

End Class
