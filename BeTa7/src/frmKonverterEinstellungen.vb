' Converts a BeTa6 Access database into a newly created BeTa7 MySQL database from a settings form.
' The user picks the source .mdb file, which is opened at once on DB_Connection1. The user also
' types the company name and the MySQL server, user and password, which TextChanged handlers copy
' into the target fields; the company name also yields the new database name. The OK handler
' checks these inputs, connects DB_Connection2, runs the creation script and then converts
' personnel, cultures, sites, site assignments, standard activities and activity entries in a
' fixed order, with one INSERT per source row. Only when every step reports success are the target
' settings handed on and the form closed, and any close of the form shuts both connections.
Imports BeTa7_DB_Connector
Imports BrateLor
Imports BeTa7_DB_Connector.clsDB_Connector
Imports System.Globalization.CompareInfo
Imports System.Runtime.InteropServices
Imports BrateLor.clsZusatz
Imports System.Security.AccessControl
Imports BeTa7ClassLibrary01.clsBenutzer
Imports BeTa7ClassLibrary03.clsTaetigkeit
Imports BeTa7ClassLibrary02.clsMaterial
Imports System.Data.SqlClient
Imports BeTa7ClassLibrary01.clsKultur
Imports BeTa7ClassLibrary01.clsStandort

''' <summary>
''' Keeps two separate connector instances, source and target, whose open state is tracked in
''' blnDBVerbindung1OK and blnDBVerbindung2OK. cmdOK_Click will not start unless the company-name
''' flag and the source flag are both set.
''' </summary>
Public Class frmKonverterEinstellungen
#Region "Globale Variablen"
    ''' <summary>
    ''' Helper instance used throughout for string replacement, value conversion, ID creation and
    ''' formatting of SQL date and number literals.
    ''' </summary>
    Dim Zusatzfunktionen As New clsZusatz
    ''' <summary>
    ''' Set only by txtBetriebsname_TextChanged. It becomes True once the derived database name is
    ''' non-empty, and it is the first gate checked in cmdOK_Click.
    ''' </summary>
    Private blnBetriebsname_OK As Boolean = False

    ''' <summary>
    ''' Source connection. cmdDurchsuchenB6_Click opens it, and the converters only read from it
    ''' through SQLSelect.
    ''' </summary>
    Private DB_Connection1 As New clsDB_Connector
    ''' <summary>
    ''' With the value 3, DB_VerbindungsAufbau1 takes the Access branch, so only strDatei1 is used.
    ''' The server, port, user, password and database fields ending in 1 would matter only in the
    ''' case 1 branch.
    ''' </summary>
    Private intDBArt1 As Integer = 3   'Art der zu verbindenden Datenbank (MySQL, SQL-Server, MS-Access)
    Private strServer1 As String = ""
    Private strPort1 As String = ""
    Private strUser1 As String = ""
    Private strPasswort1 As String = ""
    Private strDatenbank1 As String = ""
    Private strProvider1 As String = ""
    ''' <summary>
    ''' Full path of the chosen .mdb file, filled from the open-file dialog.
    ''' </summary>
    Private strDatei1 As String = ""
    ''' <summary>
    ''' Becomes True after a successful DB_VerbindungsAufbau1 and is reset by DB_Schliessen.
    ''' cmdOK_Click refuses to convert while it is False.
    ''' </summary>
    Private blnDBVerbindung1OK As Boolean = False

    ''' <summary>
    ''' Target connection. It receives the creation script and all TRUNCATE and INSERT commands, and
    ''' the two completion functions also read back from it.
    ''' </summary>
    Private DB_Connection2 As New clsDB_Connector
    ''' <summary>
    ''' The value 1 sends DB_VerbindungsAufbau2 into its MySQL branch, which uses strServer2,
    ''' strUser2, strPasswort2 and strDatenbank2.
    ''' </summary>
    Private intDBArt2 As Integer = 1   'Art der zu verbindenden Datenbank (MySQL, SQL-Server, MS-Access)
    ''' <summary>
    ''' strServer2, strUser2 and strPasswort2 are kept current by the TextChanged handlers of
    ''' txtServer, txtUser and txtPassword.
    ''' </summary>
    Private strServer2 As String = ""
    Private strPort2 As String = ""
    Private strUser2 As String = ""
    Private strPasswort2 As String = ""
    Private strDatenbank2 As String = ""
    Private strProvider2 As String = ""
    Private strDatei2 As String = ""
    ''' <summary>
    ''' Cleared by DB_Schliessen. cmdOK_Click uses it to decide whether to close the target
    ''' connection before reconnecting.
    ''' </summary>
    Private blnDBVerbindung2OK As Boolean = False

#End Region

#Region "OK-Button-Klick"
    ''' <summary>
    ''' Runs the whole conversion. The checks and the target connection come first, then database
    ''' creation, then the table converters. Their order matters because the two completion steps
    ''' read back converted rows and the first of them empties kulturstandorte.
    ''' </summary>
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        Dim blnErgebniss As Boolean = True
        Cursor = Cursors.WaitCursor

        ' The inputs stay disabled during the run so that the DoEvents calls inside the converters
        ' cannot start a second run or change connection values. Every exit path below enables
        ' them again.
        EingabenDeaktivieren()

        'Prüfen der Startwerte
        If blnBetriebsname_OK = False Then
            ' This check comes before any database work. Without a company name, lblDatenbank is
            ' empty and the creation script would receive an empty database name.
            MsgBox(My.Resources.TexteAllgemein.strKonvBetriebsnamenFehlt, vbExclamation, My.Resources.TexteAllgemein.strKonvertierung)
            Cursor = Cursors.Default

            EingabenAktivieren()
            Exit Sub
        End If

        ' 'Verbindung zur BeTa6-Datenbank aufbauen
        If blnDBVerbindung1OK = False Then
            ' The source must already be open from the file dialog; this handler does not try to
            ' open it itself.
            MsgBox(My.Resources.TexteAllgemein.strKonvBeTa6VerbindungFehler, vbExclamation, My.Resources.TexteAllgemein.strKonvertierung)
            Cursor = Cursors.Default

            EingabenAktivieren()
            Exit Sub
        End If

        'Verbindung zur BeTa7-Datenbank Prüfen
        If blnDBVerbindung2OK = False Then
            ' A target connection that is not flagged as open is closed before
            ' DB_VerbindungsAufbau2 builds it again from the current field values.
            DB_Connection2.DBSchliessen()
        End If

        'Verbindung zur BeTa7-Datenbank aufbauen
        If DB_VerbindungsAufbau2() Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvBeTa7VerbindungOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler
            ' Without a target connection nothing can be created or written, so the run stops here
            ' with both a label and a message box.
            MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, vbExclamation, My.Resources.TexteAllgemein.strKonvertierung)
            Cursor = Cursors.Default

            EingabenAktivieren()
            Exit Sub
        End If

        ' 'Datenbank anlegen
        If DBAnlegen() = False Then
            ' A failed creation stops the run, so no converter runs against a database that could
            ' not be set up. DBAnlegen has already written the red status text.
            blnErgebniss = False

            Cursor = Cursors.Default

            EingabenAktivieren()
            Exit Sub
        End If

        ' 'Personal konvertieren
        If KonvertierePersonalMySQL() = False Then
            ' From here on a failure only clears blnErgebniss. The remaining steps still run, and
            ' the form stays open afterwards with the last step's status in lblMeldung.
            blnErgebniss = False
        End If

        ' 'Kulturen konvertieren
        If KonvertiereKulturenMySQL() = False Then
            blnErgebniss = False
        End If

        ' 'Standorte konvertieren
        If KonvertiereStandorteMySQL() = False Then
            blnErgebniss = False
        End If

        ' 'Kulturstandorte ergänzen
        If EinfuegeKulturStandortErgaenzungStandorteMySQL() = False Then
            ' This step must follow KonvertiereStandorteMySQL because it reads the converted
            ' standorte rows back from the target. It also empties kulturstandorte, so it must
            ' come before the next two steps, which only append to that table.
            blnErgebniss = False
        End If

        ' 'Kulturstandorte ergänzen
        If EinfuegeKulturStandortErgaenzungKulturenMySQL() = False Then
            ' Reads the converted kulturen rows back from the target and appends to
            ' kulturstandorte without emptying it.
            blnErgebniss = False
        End If

        ' 'Standortverteilung konvertieren
        If KonvertiereStandortZuordnungMySQL() = False Then
            ' Appends the source KulturStandorte rows to the rows the two previous steps added. It
            ' has no TRUNCATE of its own.
            blnErgebniss = False
        End If

        ' 'Tätigkeiten konvertieren
        If KonvertiereStdTaetigkeitenMySQL() = False Then
            blnErgebniss = False
        End If

        ' 'Tätigkeitseingaben konvertieren
        If KonvertiereTaetigkeitenMySQL() = False Then
            ' Activity entries come last; their personnel, culture, site and activity IDs use the
            ' same numbering as the tables converted above.
            blnErgebniss = False
        End If

        Cursor = Cursors.Default

        EingabenAktivieren()
        ' Clears the "x of y" progress line left by the last converter.
        lblMeldung2.Text = ""
        ' 'Formular konvertieren und Programm beenden
        If blnErgebniss Then
            '''''''''''''''''''''''''''
            'Öffnen der BeTa7 Datenbank
            strServer = strServer2
            ' Together with the line above, these assignments copy the target server, user,
            ' password and derived database name into strServer, strUser, strPasswort and
            ' strDatenbank. The database name comes from lblDatenbank, not from strDatenbank2.
            strUser = strUser2
            strPasswort = strPasswort2
            strDatenbank = lblDatenbank.Text

            ' Zentralform closes all windows and rebuilds its database connections with those
            ' values. Me.Close then raises FormClosing, which shuts both converter connections.
            Zentralform.AlleFensterSchliessen()
            Zentralform.DatenbankVerbindungenHerstellen(True)

            Me.Close()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Disables exactly the controls that EingabenAktivieren enables again. The two lists must stay
    ''' in step, or a control would remain locked after a run.
    ''' </summary>
    Sub EingabenDeaktivieren()
        txtBetriebsname.Enabled = False
        txtServer.Enabled = False
        txtUser.Enabled = False
        txtPassword.Enabled = False
        cmdVerbindungsTest.Enabled = False
        cmdOK.Enabled = False
        cmdAbbrechen.Enabled = False
        cmdDurchsuchenB6.Enabled = False

    End Sub

    Sub EingabenAktivieren()
        txtBetriebsname.Enabled = True
        txtServer.Enabled = True
        txtUser.Enabled = True
        txtPassword.Enabled = True
        cmdVerbindungsTest.Enabled = True
        cmdOK.Enabled = True
        cmdAbbrechen.Enabled = True
        cmdDurchsuchenB6.Enabled = True

    End Sub

#Region "Formular gehört zentral geladen / Eigene Schließereignisse"
    ''' <summary>
    ''' Runs on every way of closing (cancel, successful OK, or the window's close box) and releases
    ''' both connections.
    ''' </summary>
    Private Sub frmKonverterEinstellungen_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DB_Schliessen()

    End Sub
#End Region

#Region "Formular Load"
    ''' <summary>
    ''' Fills the target fields from strServer, strUser and strPasswort. Setting a text box's Text
    ''' raises its TextChanged event, so strServer2, strUser2 and strPasswort2 are filled too
    ''' without retyping. The company name is not filled, so blnBetriebsname_OK stays False until
    ''' the user types one.
    ''' </summary>
    Private Sub frmEinstellungen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        lblBeTa6DB.Text = ""

        txtServer.Text = strServer
        txtUser.Text = strUser
        txtPassword.Text = strPasswort
        lblDatenbank.Text = ""
        lblMeldung.Text = ""
        lblMeldung2.Text = ""

    End Sub

#End Region

#Region "Durchsuchen-Button-Klick"
    ''' <summary>
    ''' Lets the user choose the source file and opens it straight away, so an unreadable file is
    ''' reported before the conversion starts.
    ''' </summary>
    Private Sub cmdDurchsuchenB6_Click(sender As System.Object, e As System.EventArgs) Handles cmdDurchsuchenB6.Click
        Dim StrGewaehlt As String = ""

        With ofdAccess
            ' FilterIndex 1 preselects the first filter entry, so .mdb files are listed first.
            .Filter = "BeTa6-Betrieb (*.mdb) | *.mdb | Alle Dateien (*.*) |*.* "
            .FilterIndex = 1
            .InitialDirectory = My.Application.Info.DirectoryPath
            .Title = My.Resources.TexteAllgemein.strKonvBeTa6Auswahl
            .CheckFileExists = True
            .Multiselect = False
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                StrGewaehlt = .FileName
            End If
        End With

        ' A cancelled dialog leaves StrGewaehlt empty, so the previous file, its label and the
        ' connection flag stay as they were.
        If StrGewaehlt <> "" Then

            ' After the path is stored, DB_VerbindungsAufbau1 opens the file; that connection is
            ' the one the converters later read from.
            strDatei1 = StrGewaehlt
            lblBeTa6DB.Text = strDatei1

            'Verbindung zur BeTa6-Datenbank prüfen
            If DB_VerbindungsAufbau1() Then
                lblMeldung.ForeColor = Color.Green
                lblMeldung.Text = My.Resources.TexteAllgemein.strKonvBeTa6VerbindungOK
            Else
                lblMeldung.ForeColor = Color.Red
                lblMeldung.Text = My.Resources.TexteAllgemein.strKonvBeTa6VerbindungFehler
            End If

        End If

    End Sub

#End Region

#Region "Dateinamen-Vermutung BeTa4"
    ''' <summary>
    ''' Builds the target database name from the company name and sets the gate flag. For example,
    ''' "Gärtnerei Müller" is lowered to "gärtnerei müller", the space becomes "_", and ä and ü
    ''' become "ae" and "ue", giving "gaertnerei_mueller".
    ''' </summary>
    Private Sub txtBetriebsname_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBetriebsname.TextChanged
        Dim strDateiname As String = ""

        strDateiname = txtBetriebsname.Text.ToLower
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, " ", "_")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, ".", "_")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, "/", "_")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, "\", "_")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, "ä", "ae")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, "ö", "oe")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, "ü", "ue")
        strDateiname = Zusatzfunktionen.Ersetze(strDateiname, "ß", "ss")
        lblDatenbank.Text = strDateiname

        ' Only a non-empty derived name counts as valid; clearing the text box makes cmdOK_Click
        ' refuse to run again.
        If lblDatenbank.Text <> "" Then
            blnBetriebsname_OK = True
        Else
            blnBetriebsname_OK = False
        End If
    End Sub
#End Region

#Region "Verbindung zur 1-Datenbank aufbauen"
    ''' <summary>
    ''' BeTa6-Datenbank verbinden
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DB_VerbindungsAufbau1() As Boolean
        ' The result stays False unless the chosen branch's DBLaden(False) succeeds. Case 2 and
        ' any other DBArt value return False without opening anything.
        Dim blnErgebniss As Boolean = False

        ' DBArt is set before the branch-specific properties, so the connector knows which set of
        ' values to use.
        DB_Connection1.DBArt = intDBArt1

        Select Case intDBArt1

            Case 1
                '***MySQL***
                DB_Connection1.Server = strServer1
                DB_Connection1.User = strUser1
                DB_Connection1.Passwort = strPasswort1
                DB_Connection1.Datenbank = strDatenbank1

                ' The DBLaden outcome decides both the return value and blnDBVerbindung1OK.
                If DB_Connection1.DBLaden(False) = True Then

                    'Verbindung zur BeTa-Datenbank prüfen
                    blnErgebniss = True

                    blnDBVerbindung1OK = True

                Else

                    blnDBVerbindung1OK = False

                End If

            Case 2
                '***SQL***
                'Noch leer

            Case 3
                '***Microsoft Access***
                DB_Connection1.Datei = strDatei1

                ' In the Access branch only Datei is assigned; the server and login fields are not
                ' used here.
                If DB_Connection1.DBLaden(False) = True Then

                    'Verbindung zur BeTa-Datenbank prüfen
                    blnErgebniss = True

                    blnDBVerbindung1OK = True

                Else

                    blnDBVerbindung1OK = False

                End If

        End Select

        'Ergebnis zurückgeben
        Return blnErgebniss

    End Function

#End Region

#Region "Verbindung zur 2-Datenbank aufbauen"
    ''' <summary>
    ''' BeTa7-Datenbank verbinden
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DB_VerbindungsAufbau2() As Boolean
        ' Works like DB_VerbindungsAufbau1 but on the target connector; it returns True only when
        ' DBLaden(False) succeeds in the chosen branch.
        Dim blnErgebniss As Boolean = False

        DB_Connection2.DBArt = intDBArt2
        Select Case intDBArt2

            Case 1
                '***MySQL***
                DB_Connection2.Server = strServer2
                DB_Connection2.User = strUser2
                DB_Connection2.Passwort = strPasswort2
                DB_Connection2.Datenbank = strDatenbank2

                ' This MySQL branch is the one in use, since intDBArt2 is 1, and it records the
                ' outcome in blnDBVerbindung2OK.
                If DB_Connection2.DBLaden(False) = True Then

                    'Verbindung zur BeTa-Datenbank prüfen
                    blnErgebniss = True

                    blnDBVerbindung2OK = True

                Else

                    blnDBVerbindung2OK = False

                End If

            Case 2
                '***SQL***
                'Noch leer

            Case 3
                '***Microsoft Access***
                DB_Connection2.Datei = strDatei2

                If DB_Connection2.DBLaden(False) = True Then

                    'Verbindung zur BeTa-Datenbank prüfen
                    blnErgebniss = True

                    blnDBVerbindung1OK = True

                Else

                    blnDBVerbindung1OK = False

                End If

        End Select

        'Ergebnis zurückgeben
        Return blnErgebniss

    End Function

#End Region

#Region "Verbindung zur Datenbanken schließen"
    ''' <summary>
    ''' Datenbankverbindung schließen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DB_Schliessen()
        ' The flags are cleared before closing, so any later check treats both connections as not
        ' open.
        blnDBVerbindung1OK = False
        blnDBVerbindung2OK = False
        DB_Connection1.DBSchliessen()
        DB_Connection2.DBSchliessen()
    End Sub

#End Region

#Region "Verbindungs-Test-Button-Klick"
    ''' <summary>
    ''' Tests only the target connection, with the inputs locked during the attempt. On success the
    ''' connection stays open and blnDBVerbindung2OK stays True.
    ''' </summary>
    Private Sub cmdVerbindungsTest_Click(sender As System.Object, e As System.EventArgs) Handles cmdVerbindungsTest.Click
        Cursor = Cursors.WaitCursor

        EingabenDeaktivieren()

        'Verbindung zur BeTa7-Datenbank aufbauen
        If DB_VerbindungsAufbau2() Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvBeTa7VerbindungOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler
        End If
        Cursor = Cursors.Default

        EingabenAktivieren()

    End Sub
#End Region

    Private Sub txtServer_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtServer.TextChanged
        ' Updated on every keystroke and used the next time DB_VerbindungsAufbau2 runs.
        strServer2 = txtServer.Text
    End Sub

    Private Sub txtUser_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser.TextChanged
        strUser2 = txtUser.Text
    End Sub

    Private Sub txtPassword_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPassword.TextChanged
        strPasswort2 = txtPassword.Text
    End Sub

    Private Sub cmdAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

#Region "Datenbank anlegen"
    ''' <summary>
    ''' Loads the creation script from the resources and replaces its two placeholders. The database
    ''' name is inserted exactly as txtBetriebsname_TextChanged derived it, while the company name
    ''' passes through SQLText first. The whole script goes to the target as a single SQLCommand,
    ''' and its outcome sets the label and the return value.
    ''' </summary>
    Private Function DBAnlegen() As Boolean

        Dim strBefehl As String = My.Resources.Resources.beta7_db
        strBefehl = Zusatzfunktionen.Ersetze(strBefehl, "<BETA7DBPLATZHALTER>", lblDatenbank.Text)
        strBefehl = Zusatzfunktionen.Ersetze(strBefehl, "<BETA7BETRIEBSNAMEPLATZHALTER>", SQLText(txtBetriebsname.Text))

        If DB_Connection2.SQLCommand(strBefehl) = False Then
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvDBAnlegenFehler
            Return False
        Else
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvDBAnlegenOK
            Return True
        End If

    End Function

#End Region

#Region "MySQL-Konversion"
    ''' <summary>
    ''' Escapes a value for a quoted MySQL string literal. Backslashes are doubled first, then
    ''' single quotes, so a'b\c becomes a''b\\c. Swapping the two steps would not change this
    ''' result, because the quote step adds no backslashes.
    ''' </summary>
    Private Function SQLText(ByVal strText As String) As String
        Return Replace(Replace(strText, "\", "\\"), "'", "''")
    End Function

#Region "Personaltabelle"
    ''' <summary>
    ''' Rebuilds the target personal table from the source Personal table, one INSERT per row, and
    ''' reports progress in lblMeldung2. It returns False if the rows cannot be sorted or if any
    ''' INSERT fails.
    ''' </summary>
    Private Function KonvertierePersonalMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa6 As New DataTable

        ' 'Daten auslesen
        DB_Connection1.SQLSelect("Select * From Personal", dttblBeTa6)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = ""
        ' An empty filter selects all rows, so every source row is processed in ascending
        ' PersonalNr order.
        Dim Sortierfolge As String = "PersonalNr ASC"
        Dim PersonalLeseEintrag() As DataRow

        Try
            ' DataTable.Select throws, for example when the sort column is missing from the table
            ' read. That case counts as a failure before anything in the target is touched.
            PersonalLeseEintrag = dttblBeTa6.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        ' An empty result has an upper bound of -1, giving 0 rows, so the loop below does not run.
        Dim lngAnzahl As Integer = PersonalLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngPersonalID As Integer
        Dim strName As String = ""
        Dim strVorname As String = ""
        Dim strKuerzel As String = ""
        Dim lngUeberID As Integer = 0
        Dim intGliederungspunkt As Integer = 0
        Dim intAnzeige As Integer = 0
        Dim lngBarcode As Integer = 0
        Dim strPasswort As String = ""
        Dim strBemerkungen As String = ""
        Dim intAktuell As Integer
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime
        Dim intAdmin As Integer = 0
        Dim strAdminPasswort As String = ""

        ' 'SQL-String
        Dim SQLString As String

        ' Emptying the table first means a repeated conversion replaces the rows instead of adding
        ' duplicates. The return value of this command is not evaluated.
        DB_Connection2.SQLCommand("Truncate personal")

        For lngZaehler = 0 To lngAnzahl - 1
            ' The number is taken from characters two to five of PersonalNr: a value such as
            ' "P0012" yields "0012", which becomes 12. A value shorter than five characters makes
            ' Substring throw, and nothing in this method catches that.
            lngPersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "PersonalNr").Substring(1, 4))
            strName = Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Name")
            strVorname = Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Vorname")
            strKuerzel = Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Kuerzel")
            lngUeberID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "UeberPNr"))
            intGliederungspunkt = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Gliederungspunkt")))
            intAnzeige = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Anzeige"))
            lngBarcode = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Barcode"))
            strBemerkungen = Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Bemerkungen")
            intAktuell = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Aktuell")))
            strEintragsID = Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "ID")
            ' An 18-character source ID is padded with six zeros to 24 characters. Any other
            ' length gets a newly generated ID instead.
            If strEintragsID.Length = 18 Then
                strEintragsID = strEintragsID & "000000"
            Else
                strEintragsID = Zusatzfunktionen.ErstelleID
            End If
            dtmGeaendert = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "LetzteAenderung"))
            intAdmin = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Admin")))
            strAdminPasswort = Zusatzfunktionen.AuslesenRows(PersonalLeseEintrag, lngZaehler, "Passwort")

            ' Source Admin goes to BeTaStatus and source Passwort goes to Passwort. Text values
            ' pass through SQLText inside quotes, numbers are written unquoted, and the ID is
            ' quoted without escaping.
            SQLString = "INSERT INTO personal (PersonalID,Name,Vorname,Kuerzel,UeberID,Gliederungspunkt,Anzeige,Barcode,Bemerkungen,Aktuell,ID,LetzteAenderung,BeTaStatus,Passwort) " &
            "VALUES (" & lngPersonalID & ",'" & SQLText(strName) & "','" & SQLText(strVorname) & "','" & SQLText(strKuerzel) & "'," & lngUeberID & "," & intGliederungspunkt & "," & intAnzeige & "," & lngBarcode & ",'" & SQLText(strBemerkungen) & "'," & intAktuell & ",'" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "'," & intAdmin & ",'" & SQLText(strAdminPasswort) & "')"

            ' A failed INSERT marks the whole step as failed, but the loop goes on with the next
            ' row.
            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Personal: " & (lngZaehler + 1) & " von " & lngAnzahl
            ' DoEvents lets the progress text repaint during the long loop; the inputs are already
            ' disabled by cmdOK_Click.
            My.Application.DoEvents()
        Next lngZaehler

        ' The step's final status overwrites lblMeldung, so after the run only the last step's
        ' message remains visible.
        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvPersonalOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvPersonalFehler
        End If

        Return Ergebnis

    End Function
#End Region

#Region "Kulturentabelle"
    ''' <summary>
    ''' Rebuilds the target kulturen table from the source Kulturen table, following the same read,
    ''' sort, truncate and insert pattern as the personnel step, with extra handling for working
    ''' dates.
    ''' </summary>
    Private Function KonvertiereKulturenMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa6 As New DataTable

        ' 'Daten auslesen
        DB_Connection1.SQLSelect("Select * From Kulturen", dttblBeTa6)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = ""
        Dim Sortierfolge As String = "KulturNr ASC"
        Dim KultutrLeseEintrag() As System.Data.DataRow

        Try
            KultutrLeseEintrag = dttblBeTa6.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        Dim lngAnzahl As Integer = KultutrLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim intKulturID As Integer
        Dim strKulturname As String = ""
        Dim strKuerzel As String = ""
        Dim intUeberID As Integer = 0
        Dim intGliederungspunkt As Integer = 0
        Dim intAnzeige As Integer = 0
        Dim intBarcode As Integer = 0
        Dim strArbeitsBeginn As String = ""
        Dim strArbeitsEnde As String = ""
        Dim strBemerkungen As String = ""
        Dim intAktuell As Integer
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime

        ' 'SQL-String
        Dim SQLString As String

        DB_Connection2.SQLCommand("Truncate kulturen")

        For lngZaehler = 0 To lngAnzahl - 1
            ' Same rule as for personnel: characters two to five of KulturNr give the numeric
            ' KulturID.
            intKulturID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "KulturNr").Substring(1, 4))
            strKulturname = Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Kulturname")
            strKuerzel = Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Kuerzel")
            intUeberID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "UeberPNr"))
            intGliederungspunkt = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Gliederungspunkt")))
            intAnzeige = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Anzeige"))
            intBarcode = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Barcode"))

            ' Only rows that are not grouping entries and whose ID is not 1000 get working dates.
            ' Grouping rows and ID 1000 receive the unquoted literal NULL for both columns.
            If intGliederungspunkt = 0 And intKulturID <> 1000 Then
                If Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Arbeitsbeginn") = "" Then
                    ' An empty begin date is replaced by today minus ten years, and an empty end
                    ' date below by today plus ten years. Each value is wrapped in quotes here
                    ' because the INSERT adds none around it.
                    strArbeitsBeginn = "'" & Zusatzfunktionen.MySQLDate(Now.AddYears(-10)) & "'"
                Else
                    strArbeitsBeginn = "'" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Arbeitsbeginn"))) & "'"
                End If
                If Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Arbeitsende") = "" Then
                    strArbeitsEnde = "'" & Zusatzfunktionen.MySQLDate(Now.AddYears(10)) & "'"
                Else
                    strArbeitsEnde = "'" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Arbeitsende"))) & "'"
                End If
            Else
                strArbeitsBeginn = "NULL"
                strArbeitsEnde = "NULL"
            End If

            strBemerkungen = Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Bemerkungen")
            intAktuell = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "Aktuell")))
            strEintragsID = Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "ID")
            If strEintragsID.Length = 18 Then
                strEintragsID = strEintragsID & "000000"
            Else
                strEintragsID = Zusatzfunktionen.ErstelleID
            End If
            dtmGeaendert = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(KultutrLeseEintrag, lngZaehler, "LetzteAenderung"))

            ' Source Arbeitsbeginn and Arbeitsende fill Kulturbeginn and Kulturende. Both strings
            ' already carry their quotes or are NULL, so they are joined in as they are.
            SQLString = "INSERT INTO kulturen (KulturID,Kulturname,Kuerzel,UeberID,Gliederungspunkt,Anzeige,Barcode,Kulturbeginn,Kulturende,Bemerkungen,Aktuell,ID,LetzteAenderung) " &
            "VALUES (" & intKulturID & ",'" & SQLText(strKulturname) & "','" & SQLText(strKuerzel) & "'," & intUeberID & "," & intGliederungspunkt & "," & intAnzeige & "," & intBarcode & "," & strArbeitsBeginn & "," & strArbeitsEnde & ",'" & SQLText(strBemerkungen) & "'," & intAktuell & ",'" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Kulturen: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvKulturenOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvKulturenFehler
        End If


        Return Ergebnis
    End Function
#End Region

#Region "Standorttabelle"
    ''' <summary>
    ''' Rebuilds the target standorte table from the source Standort table, including the area
    ''' column.
    ''' </summary>
    Private Function KonvertiereStandorteMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa6 As New DataTable

        ' 'Daten auslesen
        DB_Connection1.SQLSelect("Select * from Standort", dttblBeTa6)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = ""
        Dim Sortierfolge As String = "StandortNr ASC"
        Dim StandorteLeseEintrag() As System.Data.DataRow

        Try
            StandorteLeseEintrag = dttblBeTa6.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        Dim lngAnzahl As Integer = StandorteLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngStandortID As Integer
        Dim strStandortname As String = ""
        Dim strKuerzel As String = ""
        Dim lngBarcode As Integer = 0
        Dim lngUeberID As Integer = 0
        Dim intGliederungspunkt As Integer = 0
        Dim intAnzeige As Integer = 0
        Dim lngFlaeche As Single = 0
        Dim strBemerkungen As String = ""
        Dim intAktuell As Integer
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime

        ' 'SQL-String
        Dim SQLString As String

        DB_Connection2.SQLCommand("Truncate standorte")

        For lngZaehler = 0 To lngAnzahl - 1

            ' Site numbers are read from the fourth to seventh characters, so StandortNr needs at
            ' least seven characters or Substring throws.
            lngStandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "StandortNr").Substring(3, 4))
            strStandortname = Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Standortname")
            strKuerzel = Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Kuerzel")
            lngBarcode = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Barcode"))
            lngUeberID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "UeberPNr"))
            intGliederungspunkt = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Gliederungspunkt")))
            intAnzeige = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Anzeige"))
            ' The area is read as a Single and written through PunktAusKomma as a bare number in
            ' the INSERT.
            lngFlaeche = Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Flaeche"))
            strBemerkungen = Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Bemerkungen")
            intAktuell = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "Aktuell")))
            strEintragsID = Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "ID")
            If strEintragsID.Length = 18 Then
                strEintragsID = strEintragsID & "000000"
            Else
                strEintragsID = Zusatzfunktionen.ErstelleID
            End If
            dtmGeaendert = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(StandorteLeseEintrag, lngZaehler, "LetzteAenderung"))

            SQLString = "INSERT INTO standorte (StandortID,Standortname,Kuerzel,Barcode,UeberID,Gliederungspunkt,Anzeige,Flaeche,Bemerkungen,Aktuell,ID,LetzteAenderung) " &
            "VALUES (" & lngStandortID & ",'" & SQLText(strStandortname) & "','" & SQLText(strKuerzel) & "'," & lngBarcode & "," & lngUeberID & "," & intGliederungspunkt & "," & intAnzeige & "," & Zusatzfunktionen.PunktAusKomma(lngFlaeche) & ",'" & SQLText(strBemerkungen) & "'," & intAktuell & ",'" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Standorte: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandorteOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandorteFehler
        End If

        Return Ergebnis

    End Function
#End Region

#Region "StdTaetigkeiten-Tabelle"
    ''' <summary>
    ''' Rebuilds the target stdtaetigkeiten table from the source StdTaetigkeiten table.
    ''' </summary>
    Private Function KonvertiereStdTaetigkeitenMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa6 As New DataTable

        ' 'Daten auslesen
        DB_Connection1.SQLSelect("Select * From StdTaetigkeiten", dttblBeTa6)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = ""
        Dim Sortierfolge As String = "StdTaetigkeitNr ASC"
        Dim StdTaetigkeitenLeseEintrag() As System.Data.DataRow

        Try
            StdTaetigkeitenLeseEintrag = dttblBeTa6.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        Dim lngAnzahl As Integer = StdTaetigkeitenLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngStdTaetigkeitID As Integer
        Dim strTaetigkeiten As String = ""
        Dim strKuerzel As String = ""
        Dim lngBarcode As Integer = 0
        Dim lngUeberID As Integer = 0
        Dim intGliederungspunkt As Integer = 0
        Dim intAnzeige As Integer = 0
        Dim strBemerkungen As String = ""
        Dim intAktuell As Integer
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime

        ' 'SQL-String
        Dim SQLString As String

        Try
            ' The message box appears only if SQLCommand throws; a plain False return from the
            ' TRUNCATE is not reported.
            DB_Connection2.SQLCommand("Truncate stdtaetigkeiten")
        Catch ex As Exception
            MsgBox("Nix mit Leeren!")
        End Try


        For lngZaehler = 0 To lngAnzahl - 1
            ' Standard activity numbers come from the fifth to eighth characters, so
            ' StdTaetigkeitNr needs at least eight characters.
            lngStdTaetigkeitID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "StdTaetigkeitNr").Substring(4, 4))
            ' The source column with an umlaut in its name maps to the target column Taetigkeiten.
            strTaetigkeiten = Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Tätigkeiten")
            strKuerzel = Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Kuerzel")
            lngUeberID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "UeberPNr"))
            intGliederungspunkt = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Gliederungspunkt")))
            intAnzeige = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Anzeige"))
            lngBarcode = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Barcode"))
            strBemerkungen = Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Bemerkungen")
            intAktuell = Zusatzfunktionen.MySQLAusBool(Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "Aktuell")))
            strEintragsID = Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "ID")
            If strEintragsID.Length = 18 Then
                strEintragsID = strEintragsID & "000000"
            Else
                strEintragsID = Zusatzfunktionen.ErstelleID
            End If
            dtmGeaendert = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(StdTaetigkeitenLeseEintrag, lngZaehler, "LetzteAenderung"))

            SQLString = "INSERT INTO stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten,Kuerzel,Barcode,UeberID,Gliederungspunkt,Anzeige,Bemerkungen,Aktuell,ID,LetzteAenderung) " &
            "VALUES (" & lngStdTaetigkeitID & ",'" & SQLText(strTaetigkeiten) & "','" & SQLText(strKuerzel) & "'," & lngBarcode & "," & lngUeberID & "," & intGliederungspunkt & "," & intAnzeige & ",'" & SQLText(strBemerkungen) & "'," & intAktuell & ",'" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Tätigkeiten: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvTaetigkeitenOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvTaetigkeitenFehler
        End If

        Return Ergebnis
    End Function
#End Region

#Region "Taetigkeiten-Tabelle"
    ''' <summary>
    ''' Copies each source activity entry into the target taetigkeiten table, converting the four
    ''' key numbers with the same offsets the master tables used.
    ''' </summary>
    Private Function KonvertiereTaetigkeitenMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa6 As New DataTable

        ' 'Daten auslesen
        DB_Connection1.SQLSelect("Select * from Taetigkeiten", dttblBeTa6)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = ""
        ' Rows are processed by ascending source ID.
        Dim Sortierfolge As String = "ID ASC"
        Dim TaetigkeitenLeseEintrag() As System.Data.DataRow

        Try
            TaetigkeitenLeseEintrag = dttblBeTa6.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        '''Damit die KopfID nicht aus den vorhandenen Daten erstellt werden muss, wird jeder Eintrag als
        '''eigener Datensatz angelegt

        Dim lngAnzahl As Integer = TaetigkeitenLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngPersonalID As Integer
        Dim lngKulturID As Integer
        Dim lngStandortID As Integer
        Dim lngStdTaetigkeitsID As Integer
        Dim lngMaterialID As Integer
        Dim dtmTaetigkeitsDatum As DateTime
        Dim sngZeitdauer As Single
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime = Now

        ' 'SQL-String
        Dim SQLString As String

        '*** 'Tätigkeitstabelle Leeren
        DB_Connection2.SQLCommand("Truncate taetigkeiten")

        Dim intMaterialID As Integer = 1
        For lngZaehler = 0 To lngAnzahl - 1
            ' The Substring offsets match those in the personnel, culture, site and standard
            ' activity converters, so these IDs point at rows written by the earlier steps.
            lngPersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(TaetigkeitenLeseEintrag, lngZaehler, "PersonalNr").Substring(1, 4))
            lngKulturID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(TaetigkeitenLeseEintrag, lngZaehler, "KulturNr").Substring(1, 4))
            lngStandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(TaetigkeitenLeseEintrag, lngZaehler, "StandortNr").Substring(3, 4))
            lngStdTaetigkeitsID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(TaetigkeitenLeseEintrag, lngZaehler, "StdTaetigkeitNr").Substring(4, 4))
            ' Every converted entry gets the fixed MaterialID 1000.
            lngMaterialID = 1000
            dtmTaetigkeitsDatum = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(TaetigkeitenLeseEintrag, lngZaehler, "Datum"))
            sngZeitdauer = Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(TaetigkeitenLeseEintrag, lngZaehler, "Zeitdauer"))
            ' Each row receives a new ID and the current time as its change date; the source ID
            ' and source change date are not carried over.
            strEintragsID = Zusatzfunktionen.ErstelleID
            dtmGeaendert = Now

            SQLString = "INSERT INTO taetigkeiten (PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,Datum,Zeitdauer,ID,LetzteAenderung) " &
                "VALUES (" & lngPersonalID & "," & lngKulturID & "," & lngStandortID & "," & lngStdTaetigkeitsID & "," & lngMaterialID & ",'" & Zusatzfunktionen.MySQLDate(dtmTaetigkeitsDatum) & "'," & Zusatzfunktionen.PunktAusKomma(sngZeitdauer) & ",'" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Tätigkeitseingaben: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvTaetigkeitsEingabenOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvTaetigkeitsEingabenFehler
        End If

        Return Ergebnis

    End Function
#End Region

#Region "Standortverteilung-Tabelle"
    ''' <summary>
    ''' Appends the source KulturStandorte rows to the target kulturstandorte table. It does not
    ''' empty the table, so it relies on EinfuegeKulturStandortErgaenzungStandorteMySQL having done
    ''' so earlier in the run.
    ''' </summary>
    Private Function KonvertiereStandortZuordnungMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa6 As New DataTable

        ' 'Daten auslesen
        DB_Connection1.SQLSelect("Select * from KulturStandorte", dttblBeTa6)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = ""
        Dim Sortierfolge As String = "ID ASC"
        Dim StandortZuordnungLeseEintrag() As System.Data.DataRow

        Try
            StandortZuordnungLeseEintrag = dttblBeTa6.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try


        Dim lngAnzahl As Integer = StandortZuordnungLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngKulturID As Integer
        Dim lngStandortID As Integer
        Dim sngFlaeche As Single
        Dim dtmBeginn As DateTime
        Dim dtmEnde As DateTime
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime = Now

        ' 'SQL-String
        Dim SQLString As String

        For lngZaehler = 0 To lngAnzahl - 1
            ' Same offsets as in the culture and site converters, so each row links to converted
            ' IDs.
            lngKulturID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandortZuordnungLeseEintrag, lngZaehler, "KulturNr").Substring(1, 4))
            lngStandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandortZuordnungLeseEintrag, lngZaehler, "StandortNr").Substring(3, 4))
            sngFlaeche = Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(StandortZuordnungLeseEintrag, lngZaehler, "Flaeche"))
            ' Begin and end are written as date-only literals through MySQLDate.
            dtmBeginn = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(StandortZuordnungLeseEintrag, lngZaehler, "Beginn"))
            dtmEnde = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(StandortZuordnungLeseEintrag, lngZaehler, "Ende"))
            strEintragsID = Zusatzfunktionen.ErstelleID
            dtmGeaendert = Now

            SQLString = "INSERT INTO kulturstandorte (KulturID,StandortID,Flaeche,Beginn,Ende,ID,LetzteAenderung) " &
                "VALUES (" & lngKulturID & "," & lngStandortID & "," & Zusatzfunktionen.PunktAusKomma(sngFlaeche) & ",'" & Zusatzfunktionen.MySQLDate(dtmBeginn) & "','" & Zusatzfunktionen.MySQLDate(dtmEnde) & "','" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Standortverteilungen: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandortverteilungenOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandortverteilungenFehler
        End If


        Return Ergebnis
    End Function
#End Region

#Region "Standortverteilung ergänzen"
    ''' <summary>
    ''' For each grouping site already in the target standorte table, inserts a kulturstandorte row
    ''' that pairs it with KulturID 1000, area 0 and the fixed begin and end literals.
    ''' </summary>
    Private Function EinfuegeKulturStandortErgaenzungStandorteMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa7 As New DataTable

        ' 'Daten auslesen
        DB_Connection2.SQLSelect("Select * From standorte", dttblBeTa7)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = "Gliederungspunkt = 1"
        ' The filter Gliederungspunkt = 1 matches the value MySQLAusBool wrote during
        ' KonvertiereStandorteMySQL, so only grouping sites are picked up.
        Dim Sortierfolge As String = "StandortID ASC"
        Dim StandortVerteilungenErgaenzungLeseEintrag() As System.Data.DataRow

        Try
            StandortVerteilungenErgaenzungLeseEintrag = dttblBeTa7.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        Dim lngAnzahl As Integer = StandortVerteilungenErgaenzungLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngKulturID As Integer
        Dim lngStandortID As Integer
        Dim sngFlaeche As Single
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime = Now

        ' 'SQL-String
        Dim SQLString As String

        Try
            ' This is the only place that empties kulturstandorte, so the rows from this step and
            ' the next two must be written after it.
            DB_Connection2.SQLCommand("Truncate kulturstandorte")
        Catch ex As Exception
            MsgBox("Nix mit Leeren!")
        End Try


        For lngZaehler = 0 To lngAnzahl - 1

            ' Every grouping site is paired with the fixed KulturID 1000 and an area of 0.
            lngKulturID = 1000
            lngStandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(StandortVerteilungenErgaenzungLeseEintrag, lngZaehler, "StandortID"))
            sngFlaeche = 0.0
            strEintragsID = Zusatzfunktionen.ErstelleID()
            dtmGeaendert = Now


            ' The fixed begin and end literals are used instead of the culture dates.
            SQLString = "INSERT INTO kulturstandorte (KulturID,StandortID,Flaeche,Beginn,Ende,ID,LetzteAenderung) " &
            "VALUES (" & lngKulturID & "," & lngStandortID & "," & Zusatzfunktionen.PunktAusKomma(sngFlaeche) & ",'1950-01-01','2050-01-01','" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Ergänzung Standortverteilung 1: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandortverteilungenOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandortverteilungenFehler
        End If

        Return Ergebnis
    End Function
#End Region

#Region "Standortverteilung ergänzen"
    ''' <summary>
    ''' The counterpart for cultures: each grouping culture in the target kulturen table is paired
    ''' with StandortID 1000. Rows are appended without emptying the table first.
    ''' </summary>
    Private Function EinfuegeKulturStandortErgaenzungKulturenMySQL() As Boolean
        Dim Ergebnis As Boolean = True

        Dim dttblBeTa7 As New DataTable

        ' 'Daten auslesen
        DB_Connection2.SQLSelect("Select * From kulturen", dttblBeTa7)

        ' 'Zwischenspeicher-Variablen
        Dim Selektionstext As String = "Gliederungspunkt = 1"
        Dim Sortierfolge As String = "KulturID ASC"
        Dim KulturStandortErgaenzungLeseEintrag() As System.Data.DataRow

        Try
            KulturStandortErgaenzungLeseEintrag = dttblBeTa7.Select(Selektionstext, Sortierfolge)
        Catch Ex As Exception
            Return False
        End Try

        Dim lngAnzahl As Integer = KulturStandortErgaenzungLeseEintrag.GetUpperBound(0) + 1
        Dim lngZaehler As Integer

        Dim lngKulturID As Integer
        Dim lngStandortID As Integer
        Dim sngFlaeche As Single
        Dim strEintragsID As String = ""
        Dim dtmGeaendert As DateTime = Now

        ' 'SQL-String
        Dim SQLString As String


        For lngZaehler = 0 To lngAnzahl - 1
            lngKulturID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(KulturStandortErgaenzungLeseEintrag, lngZaehler, "KulturID"))
            ' The fixed StandortID 1000 with an area of 0, mirroring KulturID 1000 in the site
            ' completion step.
            lngStandortID = 1000
            sngFlaeche = 0.0
            strEintragsID = Zusatzfunktionen.ErstelleID()
            dtmGeaendert = Now


            SQLString = "INSERT INTO kulturstandorte (KulturID,StandortID,Flaeche,Beginn,Ende,ID,LetzteAenderung) " &
            "VALUES (" & lngKulturID & "," & lngStandortID & "," & Zusatzfunktionen.PunktAusKomma(sngFlaeche) & ",'1950-01-01','2050-01-01','" & strEintragsID & "','" & Zusatzfunktionen.MySQLDateTime(dtmGeaendert) & "')"

            If DB_Connection2.SQLCommand(SQLString) = False Then
                Ergebnis = False
            End If

            lblMeldung2.ForeColor = Color.Blue
            lblMeldung2.Text = "Ergänzung Standortverteilung 2: " & (lngZaehler + 1) & " von " & lngAnzahl
            My.Application.DoEvents()
        Next lngZaehler

        If Ergebnis Then
            lblMeldung.ForeColor = Color.Green
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandortverteilungenOK
        Else
            lblMeldung.ForeColor = Color.Red
            lblMeldung.Text = My.Resources.TexteAllgemein.strKonvStandortverteilungenFehler
        End If

        Return Ergebnis
    End Function
#End Region

#Region "System-Tabelle"
    ''' <summary>
    ''' Inserts one row into the beta7 table and one into the system table without checking either
    ''' result, then shows an information message.
    ''' </summary>
    Private Sub KonvertiereSystemMySQL()
        Dim SQLString As String = "INSERT INTO beta7 (AnzeigePersonal) VALUES (0)"
        DB_Connection2.SQLCommand(SQLString)

        SQLString = "INSERT INTO system (intBeTaBenutzung) VALUES (2)"
        DB_Connection2.SQLCommand(SQLString)

        MsgBox(My.Resources.TexteAllgemein.HinweisSystemtabellenErstellt, MsgBoxStyle.Information, "BeTa7")

    End Sub

#End Region
#End Region

End Class
