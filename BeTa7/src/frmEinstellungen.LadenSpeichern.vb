' Loads the stored settings into the controls of the settings form, lets the user switch between
' option pages, and writes the choices back when OK is pressed. Load covers the form, then calls
' AusfuellenEinstellungen to copy BeTaEinstellungen, KategorienDaten and the connection strings
' into the controls. If RFID mode is on, it also fills the staff combo and starts automatic
' reading, which FormClosing stops again. cmdOK_Click calls SpeichernEinstellungen, which writes
' the control values back to the same shared objects and to the database. Depending on two flags
' set while the form was in use, it then refreshes open windows or rebuilds the database
' connections.
Imports System.Data.OleDb
Imports System.Resources
Imports BrateLor

Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stops automatic RFID reading on every close, whether through OK, Cancel or the window frame,
    ''' and whether or not AusfuellenEinstellungen started it.
    ''' </summary>
    Private Sub frmEinstellungen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        RFID_GIS.Auto_Lesen_Stoppen()

    End Sub

    ''' <summary>
    ''' The four navigation items get the category panel's background as their normal color, and the
    ''' first page is shown with its item marked active, before the controls are filled.
    ''' </summary>
    Private Sub frmEinstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.nalBeTaBenutzung.NormalColor = panKategorien.BackColor
        Me.nalProgrammstart.NormalColor = panKategorien.BackColor
        Me.nalBarcodeleser.NormalColor = panKategorien.BackColor
        Me.nalArbeitszeiteingabe.NormalColor = panKategorien.BackColor

        panBeTaBenutzerAls.BringToFront()
        Me.nalBeTaBenutzung.IsActive = True

        ' A white panel the size of the form is laid over everything before the controls are
        ' filled. In this file it is hidden again only in the non-RFID branch of
        ' AusfuellenEinstellungen, so with RFID on it stays in front after loading.
        Controls.Add(panAbdeckung)
        panAbdeckung.Left = 0
        panAbdeckung.Top = 0
        panAbdeckung.Width = Me.Width
        panAbdeckung.Height = Me.Height
        panAbdeckung.BackColor = Color.White
        panAbdeckung.BringToFront()
        panAbdeckung.Visible = True

        Me.AusfuellenEinstellungen()
    End Sub

    ''' <summary>
    ''' Copies every setting into its control, section by section, and repairs an out-of-range usage
    ''' mode. Because it assigns Text properties while the boxes are not focused, the category
    ''' TextChanged handlers do not raise blnHinweisFensterNeuLaden during loading.
    ''' </summary>
    Private Sub AusfuellenEinstellungen()

        '################################################################
        'BeTa-Benutzung
        '################################################################

        Select Case BeTaEinstellungen.BeTaBenutzung
            Case 1
                rbuModus1.Checked = True
            Case 2
                rbuModus2.Checked = True
            Case 3
                rbuModus3.Checked = True
            Case 4
                rbuModus4.Checked = True
            ' Any stored value outside 1 to 4 (for example 0 or 5) is corrected in memory to 2, so
            ' saving later writes 2 to the database even if the user changes nothing.
            Case Else
                BeTaEinstellungen.BeTaBenutzung = 2
                rbuModus2.Checked = True
        End Select

        'Beispielnamen in Erläuterung einfügen
        lblModus2.Text = Zusatzfunktionen.Ersetze(lblModus2.Text, "<Standort>", KategorienDaten.StandorteName)
        ' Both placeholders live in the same label, so the second replacement works on the text
        ' already changed by the first.
        lblModus3.Text = Zusatzfunktionen.Ersetze(lblModus3.Text, "<Kulturen>", KategorienDaten.KulturenName)
        lblModus3.Text = Zusatzfunktionen.Ersetze(lblModus3.Text, "<Tätigkeiten>", KategorienDaten.TaetigkeitenName)
        lblHinweisMaterial.Text = Zusatzfunktionen.Ersetze(lblHinweisMaterial.Text, "<Material>", KategorienDaten.MaterialName)

        '################################################################
        'Kategorien
        '################################################################
        Me.txtKategorie1.Text = KategorienDaten.PersonalName
        Me.txtKategorie2.Text = KategorienDaten.KulturenName
        Me.txtKategorie3.Text = KategorienDaten.StandorteName
        Me.txtKategorie4.Text = KategorienDaten.TaetigkeitenName
        Me.txtKategorie5.Text = KategorienDaten.BemerkungenName

        Me.lblHinweisMaterial2.Text = Zusatzfunktionen.Ersetze(Me.lblHinweisMaterial2.Text, "<Material>", KategorienDaten.MaterialName)

        '################################################################
        'ProdIS-Modus
        '################################################################
        Me.chkProdis.Checked = BeTaEinstellungen.ProdisModus
        ' Only the heading text changes in ProdIS mode. Since the label already holds its replaced
        ' text after the first load, the replacement depends on the designer text still containing
        ' the search term.
        If BeTaEinstellungen.ProdisModus Then
            Me.lblUeberschriftDatenbankanbindung.Text = Zusatzfunktionen.Ersetze(Me.lblUeberschriftDatenbankanbindung.Text, "BeTa7", "ProdIS-Plant")
        End If


        '################################################################
        'MySQL
        '################################################################
        Me.txtMySQLServerAdresse.Text = strServer
        ' Together with the server box above, these boxes show the current connection values.
        ' SpeichernEinstellungen writes whatever they contain back into the same variables.
        Me.txtMySQLPort.Text = strPort
        Me.txtMySQLDatenbank.Text = strDatenbank
        Me.txtMySQLBenutzernamen.Text = strUser
        Me.txtMySQLPasswort.Text = strPasswort

        '################################################################
        'Stammdatenanzeige
        '################################################################
        chkToolTipTreeview.Checked = BeTaEinstellungen.ToolTipTreeview


        '################################################################
        'Kontrollfenster
        '################################################################
        Me.chkKontrollfensterZeigenBarcode.Checked = BeTaEinstellungen.KontrollfensterZeigenBarcode
        Me.chkKontrollfensterAutoSpeichernBarcode.Checked = BeTaEinstellungen.KontrollfensterAutoSpeichernBarcode
        ' The combo's Text is set directly, so a stored number that is not among the list entries
        ' still shows as typed text.
        Me.cboKontrollFensterAutoZeitBarcode.Text = BeTaEinstellungen.KontrollfensterAutoZeitBarcode

        Me.chkKontrollfensterZeigenMaus.Checked = BeTaEinstellungen.KontrollfensterZeigenMaus
        Me.chkKontrollfensterAutoSpeichernMaus.Checked = BeTaEinstellungen.KontrollfensterAutoSpeichernMaus
        Me.cboKontrollFensterAutoZeitMaus.Text = BeTaEinstellungen.KontrollfensterAutoZeitMaus

        '################################################################
        'Programmstart
        '################################################################
        Select Case BeTaEinstellungen.Programmstart
            Case 0
                rbuProgrammstartLeer.Checked = True
            Case 1
                rbuProgrammstartBarcode.Checked = True
            Case 2
                rbuProgrammstartMaus.Checked = True
            ' Unlike the usage mode above, an unknown start value only checks the empty-start
            ' option and leaves BeTaEinstellungen.Programmstart unchanged until the user saves.
            Case Else
                rbuProgrammstartLeer.Checked = True
        End Select


        '################################################################
        'Dateneingabe
        '################################################################
        chkDatumSpeichern.Checked = BeTaEinstellungen.VerwendeLetztesDatum

        '################################################################
        'RFID
        '################################################################
        lblRFIDEmpfang.Text = ""
        chbRFIDAktiv.Checked = BeTaEinstellungen.RFIDModus

        ' With RFID on, the staff list must be filled and the group shown before reading starts,
        ' so that received tags can be matched against the combo. The cover panel is left visible
        ' in this branch.
        If chbRFIDAktiv.Checked Then
            RFIDPersonalSammeln()
            grbRFID.Visible = True
            RFID_GIS.Auto_Lesen_Starten(False)
        Else
            panAbdeckung.Visible = False
            grbRFID.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Fills cboRFIDPersonal with one entry per staff row, sorted by surname then first name, after
    ''' a fixed first entry. Each entry's third argument carries the row's ID column.
    ''' </summary>
    Private Sub RFIDPersonalSammeln()
        Dim dtDaten As DataTable
        Dim drDaten() As DataRow
        Dim strFilter As String = ""
        Dim strSort As String = ""
        Dim intLetzte As Integer = 0
        Dim i As Integer

        dtDaten = DatenSammelnPersonal()

        ' Excludes PersonalID 1000 and keeps only rows whose Gliederungspunkt is 0. The same
        ' filter, plus BeTaStatus = 1, is used in AdminsSammeln.
        strFilter = "PersonalID <> 1000 AND Gliederungspunkt = 0"
        strSort = "Name ASC, Vorname ASC"

        Try
            ' If Select throws (for example because a filtered column is missing), the method
            ' returns before Clear, so the combo keeps its previous items.
            drDaten = dtDaten.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        ' GetUpperBound(0) is -1 for an empty result, giving 0 and skipping the loop. For three
        ' rows it is 2, giving 3.
        intLetzte = drDaten.GetUpperBound(0) + 1

        cboRFIDPersonal.Items.Clear()

        '1. Item = Codierung löschen
        cboRFIDPersonal.Items.Add(New MyCboItem("Codierung löschen", 0, "0000000000000000"))

        If intLetzte > 0 Then
            For i = 0 To intLetzte - 1
                cboRFIDPersonal.Items.Add(New MyCboItem(Zusatzfunktionen.AuslesenRows(drDaten, i, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drDaten, i, "Name"), 0, Zusatzfunktionen.AuslesenRows(drDaten, i, "ID")))
            Next
        End If

        ' Index 0 is always the fixed first entry added above, so even an empty staff list leaves
        ' a valid selection.
        cboRFIDPersonal.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds cboAdmins the same way as RFIDPersonalSammeln, but only from rows with BeTaStatus =
    ''' 1. Each entry carries the row's Passwort column instead of the ID, and a prompt entry with
    ''' an empty value sits first. Keyboard focus moves to the combo.
    ''' </summary>
    Private Sub AdminsSammeln()
        Dim dtDaten As DataTable
        Dim drDaten() As DataRow
        Dim strFilter As String = ""
        Dim strSort As String = ""
        Dim intLetzte As Integer = 0
        Dim i As Integer

        dtDaten = DatenSammelnPersonal()

        strFilter = "PersonalID <> 1000 AND Gliederungspunkt = 0 AND BeTaStatus = 1"
        strSort = "Name ASC, Vorname ASC"

        Try
            drDaten = dtDaten.Select(strFilter, strSort)
        Catch ex As Exception
            Exit Sub
        End Try

        intLetzte = drDaten.GetUpperBound(0) + 1

        cboAdmins.Items.Clear()

        cboAdmins.Items.Add(New MyCboItem(My.Resources.TexteAllgemein.strAdminWaehlen, 0, String.Empty))

        If intLetzte > 0 Then
            For i = 0 To intLetzte - 1
                cboAdmins.Items.Add(New MyCboItem(Zusatzfunktionen.AuslesenRows(drDaten, i, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drDaten, i, "Name"), 0, Zusatzfunktionen.AuslesenRows(drDaten, i, "Passwort")))
            Next
        End If

        cboAdmins.SelectedIndex = 0
        cboAdmins.Focus()
    End Sub

    '############################################################
    ' OPTIONEN NAVI-STEUERUNG
    '############################################################

#Region "navi"
    ''' <summary>
    ''' Every navigation handler follows the same order: bring its panel to the front, clear all
    ''' active marks with AllesDeaktivieren, then mark only itself. Setting the mark before
    ''' AllesDeaktivieren would erase it.
    ''' </summary>
    Private Sub nalBeTaBenutzung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalBeTaBenutzung.Click
        panBeTaBenutzerAls.BringToFront()
        AllesDeaktivieren()
        nalBeTaBenutzung.IsActive = True
    End Sub

    Private Sub nalProgrammstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalProgrammstart.Click
        panProgrammstart.BringToFront()
        AllesDeaktivieren()
        nalProgrammstart.IsActive = True
    End Sub

    Private Sub nalBarcodeleser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalBarcodeleser.Click
        panBarcodeleser.BringToFront()
        AllesDeaktivieren()
        nalBarcodeleser.IsActive = True
    End Sub

    Private Sub nalArbeitszeiteingabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalArbeitszeiteingabe.Click
        panArbeitszeiteingabe.BringToFront()
        AllesDeaktivieren()
        nalArbeitszeiteingabe.IsActive = True
    End Sub

    ''' <summary>
    ''' Checks the two change flags before saving. A database-related change needs confirmation, and
    ''' Cancel leaves the form open with nothing saved. Otherwise a window-related change shows an
    ''' information message, but only while the data entry form is loaded.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim MsgBoxHinweis As MsgBoxResult

        'Wenn Daten mit der Datenbankverbindung zusammenhängen
        If blnHinweisDBNeuLaden = True Then
            MsgBoxHinweis = MsgBox(My.Resources.TexteAllgemein.strMeldungDBAenderung, Microsoft.VisualBasic.MsgBoxStyle.OkCancel Or Microsoft.VisualBasic.MsgBoxStyle.Question)
            If MsgBoxHinweis = MsgBoxResult.Cancel Then Exit Sub
        Else
            If blnHinweisFensterNeuLaden = True Then
                If FormIsLoaded("DatenEingabeDD") = True Then
                    MsgBoxHinweis = MsgBox(My.Resources.TexteAllgemein.strMeldungAenderungEinstellungen, vbInformation)
                End If
            End If
        End If

        ' Saving runs before the refresh and reconnect steps below, so those steps already find
        ' the new values in BeTaEinstellungen and the connection variables.
        SpeichernEinstellungen()

        If blnHinweisFensterNeuLaden = True Then
            ' The Stammdaten window is refreshed by invoking the menu handler directly, with no
            ' sender or event arguments.
            If FormIsLoaded("Stammdaten") = True Then Zentralform.StammdatenverwaltungToolStripMenuItem_Click(Nothing, Nothing)
        End If


        ' For a database change, all windows are closed before the connections are rebuilt with
        ' the values just saved.
        If blnHinweisDBNeuLaden = True Then
            Zentralform.AlleFensterSchliessen()
            Zentralform.DatenbankVerbindungenHerstellen(True)
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the active mark on all fifteen navigation items, including those whose click handlers
    ''' are not in this file, so exactly one item is active after each handler runs.
    ''' </summary>
    Private Sub AllesDeaktivieren()
        nalBeTaBenutzung.IsActive = False
        nalProgrammstart.IsActive = False
        nalBarcodeleser.IsActive = False
        nalArbeitszeiteingabe.IsActive = False
        nalKategorien.IsActive = False
        nalStammdatenanzeige.IsActive = False
        nalKontrollfenster.IsActive = False
        nalAkustik.IsActive = False
        nalDateneingabe.IsActive = False
        nalRFID.IsActive = False
        nalUeberstunden.IsActive = False
        nalSicherungen.IsActive = False
        nalZeitzuschlaege.IsActive = False
        nalMySQL.IsActive = False
        nalDatenbanksystem.IsActive = False
    End Sub

#End Region

    ''' <summary>
    ''' Closes without saving. Values already changed in controls are dropped, and FormClosing still
    ''' stops RFID reading.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each control back to BeTaEinstellungen, KategorienDaten or the connection variables,
    ''' and updates single columns in the system and beta7 tables for the row with ID 0. Each
    ''' database update sits in its own Try, so a failing command does not stop the later steps.
    ''' EinstellungenSpeichern runs last, after every in-memory value has been set.
    ''' </summary>
    Private Sub SpeichernEinstellungen()
        Dim strBefehl As String = ""
        Dim intWert As Integer = 0


        ' If no mode button is checked, none of these lines runs and the previous mode is kept.
        If rbuModus1.Checked Then BeTaEinstellungen.BeTaBenutzung = 1
        If rbuModus2.Checked Then BeTaEinstellungen.BeTaBenutzung = 2
        If rbuModus3.Checked Then BeTaEinstellungen.BeTaBenutzung = 3
        If rbuModus4.Checked Then BeTaEinstellungen.BeTaBenutzung = 4

        Try
            ' The mode is an Integer from 1 to 4, so it is concatenated into the SQL without
            ' quoting.
            strBefehl = "Update system Set intBeTaBenutzung = " & BeTaEinstellungen.BeTaBenutzung & " Where ID = 0"
            DB_Connection.SQLCommand(strBefehl)
        Catch ex As Exception
        End Try

        Try
            ' Text equal to the built-in resource name, or empty, resets the in-memory name to
            ' that default and stores '' in the database. Any other text is stored with single
            ' quotes doubled: typing O'Neil writes 'O''Neil'.
            If txtKategorie1.Text = My.Resources.TexteAllgemein.PersonalName Or txtKategorie1.Text = "" Then
                KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
                strBefehl = "Update beta7 Set strNeuerNamePersonal = '' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            Else
                KategorienDaten.PersonalName = txtKategorie1.Text
                strBefehl = "Update beta7 Set strNeuerNamePersonal = '" & Replace(KategorienDaten.PersonalName, "'", "''") & "' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            End If
        Catch ex As Exception
        End Try

        Try
            If txtKategorie2.Text = My.Resources.TexteAllgemein.KulturenName Or txtKategorie2.Text = "" Then
                KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
                strBefehl = "Update beta7 Set strNeuerNameKultur = '' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            Else
                KategorienDaten.KulturenName = txtKategorie2.Text
                strBefehl = "Update beta7 Set strNeuerNameKultur = '" & Replace(KategorienDaten.KulturenName, "'", "''") & "' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            End If
        Catch ex As Exception
        End Try

        Try
            If txtKategorie3.Text = My.Resources.TexteAllgemein.StandorteName Or txtKategorie3.Text = "" Then
                KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
                strBefehl = "Update beta7 Set strNeuerNameStandorte = '' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            Else
                KategorienDaten.StandorteName = txtKategorie3.Text
                strBefehl = "Update beta7 Set strNeuerNameStandorte = '" & Replace(KategorienDaten.StandorteName, "'", "''") & "' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            End If
        Catch ex As Exception
        End Try

        Try
            If txtKategorie3.Text = My.Resources.TexteAllgemein.StandorteName Or txtKategorie3.Text = "" Then
                KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
                strBefehl = "Update beta7 Set strNeuerNameStandorte = '' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            Else
                KategorienDaten.StandorteName = txtKategorie3.Text
                strBefehl = "Update beta7 Set strNeuerNameStandorte = '" & Replace(KategorienDaten.StandorteName, "'", "''") & "' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            End If
        Catch ex As Exception
        End Try

        Try
            If txtKategorie4.Text = My.Resources.TexteAllgemein.TaetigkeitenName Or txtKategorie4.Text = "" Then
                KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
                strBefehl = "Update beta7 Set strNeuerNameTaetigkeiten = '' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            Else
                KategorienDaten.TaetigkeitenName = txtKategorie4.Text
                strBefehl = "Update beta7 Set strNeuerNameTaetigkeiten = '" & Replace(KategorienDaten.TaetigkeitenName, "'", "''") & "' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            End If
        Catch ex As Exception
        End Try

        Try
            If txtKategorie5.Text = My.Resources.TexteAllgemein.BemerkungenName Or txtKategorie5.Text = "" Then
                KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
                strBefehl = "Update beta7 Set strNeuerNameErlaeuterungen = '' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            Else
                KategorienDaten.BemerkungenName = txtKategorie5.Text
                strBefehl = "Update beta7 Set strNeuerNameErlaeuterungen = '" & Replace(KategorienDaten.BemerkungenName, "'", "''") & "' Where ID = 0"
                DB_Connection.SQLCommand(strBefehl)
            End If
        Catch ex As Exception
        End Try

        'ProdIS
        If chkProdis.Checked = True Then
            ' ProdisModus is set in both branches before UmstellenBeTa7ProdIS is called below, so
            ' the switch sees the new value.
            BeTaEinstellungen.ProdisModus = True
        Else
            BeTaEinstellungen.ProdisModus = False
        End If
        'Umstellen auf den Modus
        Zentralform.UmstellenBeTa7ProdIS()


        'MySQL
        strServer = Me.txtMySQLServerAdresse.Text()
        ' The connection variables take the box contents unchanged, including empty text.
        ' cmdOK_Click rebuilds the connections from them only when blnHinweisDBNeuLaden is set.
        strPort = Me.txtMySQLPort.Text
        strUser = Me.txtMySQLBenutzernamen.Text
        strPasswort = Me.txtMySQLPasswort.Text
        strDatenbank = Me.txtMySQLDatenbank.Text


        'Stammdatenanzeige
        If chkToolTipTreeview.Checked = True Then
            BeTaEinstellungen.ToolTipTreeview = True
        Else
            BeTaEinstellungen.ToolTipTreeview = False
        End If


        'Kontrollfenster
        BeTaEinstellungen.KontrollfensterZeigenBarcode = Me.chkKontrollfensterZeigenBarcode.Checked
        BeTaEinstellungen.KontrollfensterAutoSpeichernBarcode = Me.chkKontrollfensterAutoSpeichernBarcode.Checked
        ' Only a number of seconds above 0 is taken from the combo; other typed text keeps the previous value.
        If Zusatzfunktionen.CInt2(Me.cboKontrollFensterAutoZeitBarcode.Text) > 0 Then BeTaEinstellungen.KontrollfensterAutoZeitBarcode = Me.cboKontrollFensterAutoZeitBarcode.Text

        BeTaEinstellungen.KontrollfensterZeigenMaus = Me.chkKontrollfensterZeigenMaus.Checked
        BeTaEinstellungen.KontrollfensterAutoSpeichernMaus = Me.chkKontrollfensterAutoSpeichernMaus.Checked
        If Zusatzfunktionen.CInt2(Me.cboKontrollFensterAutoZeitMaus.Text) > 0 Then BeTaEinstellungen.KontrollfensterAutoZeitMaus = Me.cboKontrollFensterAutoZeitMaus.Text


        'Programmstart
        If rbuProgrammstartLeer.Checked Then BeTaEinstellungen.Programmstart = 0
        ' As with the usage mode, the start setting changes only if one of the three buttons is
        ' checked.
        If rbuProgrammstartBarcode.Checked Then BeTaEinstellungen.Programmstart = 1
        If rbuProgrammstartMaus.Checked Then BeTaEinstellungen.Programmstart = 2

        'Dateneingabe
        If chkDatumSpeichern.Checked = True Then
            BeTaEinstellungen.VerwendeLetztesDatum = True
        Else
            BeTaEinstellungen.VerwendeLetztesDatum = False
        End If

        'RFID
        BeTaEinstellungen.RFIDModus = chbRFIDAktiv.Checked
        ' The Boolean is turned into 1 or 0 before being concatenated into the UPDATE for the
        ' system table.
        If BeTaEinstellungen.RFIDModus Then
            intWert = 1
        Else
            intWert = 0
        End If

        Try
            strBefehl = "Update system Set intRFIDModus = " & intWert & " Where ID = 0"
            DB_Connection.SQLCommand(strBefehl)
        Catch ex As Exception
        End Try

        ' Called only after every BeTaEinstellungen field and the connection variables above have
        ' been assigned.
        EinstellungenSpeichern()

    End Sub

#Region "Kategorien-Steuerung-NEU"

    Private Sub nalKategorien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalKategorien.Click
        panKategorienNamen.BringToFront()
        AllesDeaktivieren()
        nalKategorien.IsActive = True
    End Sub

    ''' <summary>
    ''' The Focused check limits the flag to edits made by the user. Text assigned in
    ''' AusfuellenEinstellungen while the box is not focused also fires TextChanged but does not set
    ''' blnHinweisFensterNeuLaden.
    ''' </summary>
    Private Sub txtKategorie1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKategorie1.TextChanged
        If txtKategorie1.Focused Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub txtKategorie2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKategorie2.TextChanged
        If txtKategorie2.Focused Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub txtKategorie3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKategorie3.TextChanged
        If txtKategorie3.Focused Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub txtKategorie4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKategorie4.TextChanged
        If txtKategorie4.Focused Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub txtKategorie5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKategorie5.TextChanged
        If txtKategorie5.Focused Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Same panel, deactivate, activate order as the other navigation handlers, so only this item
    ''' stays marked.
    ''' </summary>
    Private Sub nalStammdatenanzeige_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalStammdatenanzeige.Click
        panStammdatenanzeige.BringToFront()
        AllesDeaktivieren()
        nalStammdatenanzeige.IsActive = True

    End Sub

    Private Sub nalKontrollfenster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalKontrollfenster.Click
        panKontrollfenster.BringToFront()
        AllesDeaktivieren()
        nalKontrollfenster.IsActive = True
    End Sub

    Private Sub nalAkustik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalAkustik.Click
        panAkustik.BringToFront()
        AllesDeaktivieren()
        nalAkustik.IsActive = True
    End Sub

    Private Sub nalDateneingabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalDateneingabe.Click
        panDateneingabe.BringToFront()
        AllesDeaktivieren()
        nalDateneingabe.IsActive = True
    End Sub


End Class
