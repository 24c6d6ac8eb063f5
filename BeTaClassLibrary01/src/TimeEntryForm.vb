' Collects time entries for staff through a form that is also fed by a barcode scanner. On load it
' makes sure a database connection exists, reads the categories, and disables every input control
' if the connection is still missing. A timer and two helpers keep focus on the barcode box, and a
' failed focus attempt restarts the timer to try again.
Imports BrateLor

Public Class TimeEntryForm

    Private Zusatzfunktionen As New clsZusatz
    Private KategorienDaten As New clsKategorienDaten


    Private Sub frmBeTaDatenEingabe032_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Prüfen ob noch keine Datenbankverbindung aufgebaut ist
        If blnDBVerbindungOK = False Then
            DB_VerbindungsAufbau()

            ' The info panel stays visible only when the connection attempt reports failure.
            If DB_VerbindungsAufbau() = True Then
                panDBInfo.Visible = False
            Else
                panDBInfo.Visible = True
            End If
        Else
            panDBInfo.Visible = False
        End If
        'Kategorien aus der DB in die Form einlesen für die Eingabe der  Tätigkeiten
        Call KategorienDatenAusDBLesen(KategorienDaten)

        ' The flag is checked again after the connection attempt, so inputs stay locked only if
        ' the connection is still missing.
        If blnDBVerbindungOK = True Then
            lblStatusBarcodeLeser.Text = ""
            lblAnzeigeEingaben.Text = ""
        Else
            lblStatusBarcodeLeser.Text = "Keine Scannereingaben möglich!"
            lblStatusBarcodeLeser.ForeColor = Color.Red
            lblAnzeigeEingaben.Text = ""
            cboZeitdauerStunden.Enabled = False
            cboZeitdauerMinuten.Enabled = False
            mocDatum.Enabled = False
            cmdLoeschen.Enabled = False
            cmdSpeichern.Enabled = False
            cboPersonal.Enabled = False
            cmdZeitAusgleich.Enabled = False
            cmdEintragLoeschen.Enabled = False
        End If


    End Sub


    Private Sub frmBeTaDatenEingabe032_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        lblUeberschrift.Width = panKopf.Width


        ' Buttons are stacked upward from the panel's bottom edge. With a panel height of 400, a
        ' button height of 30 and intRand of 10, Speichern sits at 360 and Abbrechen at 320.
        cmdSpeichern.Top = panAllgDaten.Height - cmdSpeichern.Height - intRand
        cmdAbbrechen.Top = cmdSpeichern.Top - cmdAbbrechen.Height - intRand
        ' Only a third of the margin is used here, so Loeschen sits closer to Abbrechen.
        cmdLoeschen.Top = cmdAbbrechen.Top - cmdLoeschen.Height - intRand / 3
        cmdEintragLoeschen.Top = panPersonal.Height - cmdEintragLoeschen.Height - intRand
        cmdZeitAusgleich.Top = panPersonal.Height - cmdZeitAusgleich.Height - intRand
        tabEingetrageneTaetigkeiten.Height = panPersonal.Height - tabEingetrageneTaetigkeiten.Top - cmdZeitAusgleich.Height - 2 * intRand
        vpbZeit.Height = panPersonal.Height - vpbZeit.Top - intRand

        lblStatusBarcodeLeser.Width = panScannerMeldungen.Width
        lblAnzeigeEingaben.Width = panScannerMeldungen.Width - 2 * lblAnzeigeEingaben.Left

        lblAnzeigeEingaben.Height = panScannerMeldungen.Height - lblAnzeigeEingaben.Top - lblAnzeigeEingaben.Left
    End Sub

    Private Sub cmdAbbrechen_Click(sender As Object, e As EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub timScannerFocus_Tick(sender As Object, e As EventArgs) Handles timScannerFocus.Tick
        ' The timer stops before each attempt, so it runs again only when ScanBereit fails or
        ' ScanNichtBereit restarts it.
        timScannerFocus.Enabled = False
        Call ScanBereit()
    End Sub

    Private Sub ScanBereit()
        Try
            txtBarcode.Focus()
            lblStatusBarcodeLeser.Text = "BeTa wartet auf eine Scannereingabe!"
        Catch ex As Exception
            ' A failed focus call re-arms the timer, so the next tick tries again.
            timScannerFocus.Enabled = True
        End Try

    End Sub

    Private Sub ScanNichtBereit()
        lblStatusBarcodeLeser.Text = "Keine Scannereingaben möglich!"
        ' Restarting the timer makes the form try to regain scanner focus later.
        timScannerFocus.Enabled = True
    End Sub
End Class
