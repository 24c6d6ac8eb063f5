' Shows a dialog that either creates a new business database or opens an existing one, depending
' on AnzeigeArt (1 = new, 2 = open), which must be set before the form is shown. Load arranges the
' controls for the chosen mode and fills the connection fields. The first Activated then shows a
' wait panel while it queries the server: in new mode it collects the existing database names so
' the company-name box can flag a clash, and in open mode it builds a combo list of databases that
' hold a valid system table. All database work goes through the single DB_Connection1, configured
' from the strServer1…strDatenbank1 fields that follow the text boxes. cmdOK_Click validates,
' reconnects, runs the creation script in new mode, writes the chosen settings back to the shared
' connection variables and asks Zentralform to reconnect before closing.
Option Strict Off
Option Explicit On

Imports BeTa7_DB_Connector

Public Class frmBetrieb

    'Deklaration
    Private Zusatzfunktionen As New BrateLor.clsZusatz

    ''' <summary>
    ''' Selects the dialog mode. Load and the one-time Activated branch on it, so it has to be set
    ''' before the form is shown. Any value other than 1 or 2 leaves an empty title and no setup
    ''' work.
    ''' </summary>
    Private intAnzeigeArt As Integer = 1
    ''' <summary>
    ''' True once a non-empty target exists: in new mode the derived name in lblDatenbank, in open
    ''' mode the combo text. cmdOK_Click will not continue while it is False.
    ''' </summary>
    Private blnBetriebsname_OK As Boolean = False

    ''' <summary>
    ''' One connection object serves every probe. Each DB_VerbindungsAufbau1 call reconfigures it
    ''' from the *1 fields, so it opens whatever database strDatenbank1 names at that moment.
    ''' </summary>
    Private DB_Connection1 As New clsDB_Connector
    ''' <summary>
    ''' 1 selects the MySQL branch in DB_VerbindungsAufbau1. This form does not change the value.
    ''' </summary>
    Private intDBArt1 As Integer = 1
    Private strServer1 As String = ""
    Private strPort1 As String = ""
    Private strUser1 As String = ""
    Private strPasswort1 As String = ""
    Private strDatenbank1 As String = ""
    Private strProvider1 As String = ""
    Private strDatei1 As String = ""
    ''' <summary>
    ''' Records whether the last DB_VerbindungsAufbau1 call succeeded. cmdOK_Click closes the
    ''' connection before reconnecting when it is False, and DB_Schliessen resets it.
    ''' </summary>
    Private blnDBVerbindung1OK As Boolean = False
    ''' <summary>
    ''' Holds a single Nothing entry until ErmittleVorhandeneDatenbanken succeeds. The name check in
    ''' txtBetriebsname_TextChanged compares against that entry as an empty string, which never
    ''' counts as a clash.
    ''' </summary>
    Private strDatenbankListe() As String = New String(0) {}

    ''' <summary>
    ''' True when the derived database name equals an existing database. It drives the warning label
    ''' and the overwrite question in cmdOK_Click.
    ''' </summary>
    Private blnDBNameVorhanden As Boolean = False

    ' Damit der Start nur beim ersten Aktivieren des Formulars erfolgt
    Private blnStart As Boolean = True

#Region "Callvariablen"

    '  1 = Neuer Betrieb
    '  2 = Betrieb öffnen
    Public Property AnzeigeArt() As Integer
        Get
            Return intAnzeigeArt
        End Get
        Set(ByVal intArt As Integer)
            ' Only takes effect if assigned before Load, because the layout and the one-time setup
            ' read it then.
            intAnzeigeArt = intArt
        End Set
    End Property
#End Region

#Region "Form-Manipulation"

    ''' <summary>
    ''' Runs the slow server queries on activation rather than in Load, so the form is already
    ''' visible with the wait panel. blnStart keeps later activations, for example after a message
    ''' box closes, from repeating them.
    ''' </summary>
    Private Sub frmBetrieb_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

        If blnStart = True Then
            Select Case intAnzeigeArt
                Case 1
                    Cursor = Cursors.WaitCursor
                    panWarten.Top = 4
                    panWarten.Left = 6
                    panWarten.Visible = True
                    panWarten.BringToFront()
                    EingabenDeaktivieren()

                    ' Lets the wait panel and cursor paint before the blocking database calls
                    ' start; without it the form would stay unpainted until they finish.
                    System.Windows.Forms.Application.DoEvents()

                    ' Connects with strDatenbank1 still empty to list every database for the
                    ' duplicate-name check. The result is not checked; if it fails, no typed name
                    ' is reported as existing.
                    ErmittleVorhandeneDatenbanken()

                    Cursor = Cursors.Default
                    panWarten.Visible = False
                    EingabenAktivieren()

                    ' Neuer Betrieb
                    panBetriebNeu.Top = 4
                    panBetriebNeu.Left = 6
                    panBetriebNeu.BringToFront()
                Case 2
                    Cursor = Cursors.WaitCursor
                    panWarten.Top = 4
                    panWarten.Left = 6
                    panWarten.Visible = True
                    panWarten.BringToFront()
                    EingabenDeaktivieren()

                    System.Windows.Forms.Application.DoEvents()

                    ' Cleared so the first connection is made at server level.
                    ' FuelleListeDatenbanken then points strDatenbank1 at each database in turn.
                    strDatenbank1 = ""
                    FuelleListeDatenbanken()

                    Cursor = Cursors.Default
                    panWarten.Visible = False
                    EingabenAktivieren()

                    ' EingabenAktivieren just switched this on, so it is switched off again to
                    ' match the state Load set for open mode.
                    cmdVerbindungsTest.Enabled = False

                    ' Betrieb öffnen
                    panBetriebOeffnen.Top = 4
                    panBetriebOeffnen.Left = 6
                    panBetriebOeffnen.BringToFront()
            End Select
            ' Cleared after either branch so the setup runs once per form instance.
            blnStart = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the layout for the mode. In open mode the working fields are copied from the shared
    ''' connection values, so a connection can be made before the user edits anything.
    ''' </summary>
    Private Sub frmBetrieb_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Größe des Formulars einstellen
        Height = 308

        Select Case intAnzeigeArt
            Case 1
                'Neuer Betrieb
                panBetriebBearbeiten.BringToFront()
                Text = My.Resources.TexteAllgemein.strNeuerBetrieb

                txtBetriebsname.Visible = True
                cboDatenbank.Visible = False
                lblDatenbank.Visible = True
                cmdVerbindungsTest.Enabled = True

                cmdVerbindungsTest.BringToFront()
            Case 2
                'Betrieb öffnen
                panBetriebBearbeiten.BringToFront()
                Text = My.Resources.TexteAllgemein.strBetriebOeffnen

                txtBetriebsname.Visible = False
                lblDatenbank.Visible = False
                cboDatenbank.Visible = True
                cmdVerbindungsTest.Enabled = False

                cmdDBSuchen.BringToFront()

                strServer1 = strServer
                strPort1 = strPort
                strUser1 = strUser
                strPasswort1 = strPasswort
            Case Else
                Text = ""
        End Select

        lblHinweis.Text = ""

        ' Assigning these boxes raises their TextChanged handlers whenever the text differs from
        ' what the box already holds. The boxes are not focused at this point, so the handlers
        ' only copy the value into strServer1 and the other fields.
        txtMySQLServerAdresse.Text = strServer
        txtMySQLPort.Text = strPort
        ' Emptied so a derived database name only appears once a company name is typed.
        lblDatenbank.Text = ""
        txtMySQLBenutzernamen.Text = strUser
        txtMySQLPasswort.Text = strPasswort

    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAbbrechen.Click
        Close()
    End Sub

    Private Sub frmBetrieb_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closes DB_Connection1 however the dialog ends, including after a successful OK.
        DB_Schliessen()
    End Sub

    ''' <summary>
    ''' Locks the connection inputs during long operations. cmdOK and cmdDBSuchen are left alone;
    ''' the selection and search handlers manage them.
    ''' </summary>
    Private Sub EingabenDeaktivieren()
        txtBetriebsname.Enabled = False
        txtMySQLServerAdresse.Enabled = False
        txtMySQLPort.Enabled = False
        txtMySQLBenutzernamen.Enabled = False
        txtMySQLPasswort.Enabled = False
        cmdVerbindungsTest.Enabled = False
        cmdAbbrechen.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables everything EingabenDeaktivieren locked, including cmdVerbindungsTest in either
    ''' mode.
    ''' </summary>
    Private Sub EingabenAktivieren()
        txtBetriebsname.Enabled = True
        txtMySQLServerAdresse.Enabled = True
        txtMySQLPort.Enabled = True
        txtMySQLBenutzernamen.Enabled = True
        txtMySQLPasswort.Enabled = True
        cmdVerbindungsTest.Enabled = True
        cmdAbbrechen.Enabled = True
    End Sub

    ''' <summary>
    ''' Derives a database name from the company name by lower-casing it, turning space, dot and
    ''' both slashes into underscores and spelling out umlauts and ß. For example, "Müller GmbH"
    ''' yields "mueller_gmbh".
    ''' </summary>
    Private Sub txtBetriebsname_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtBetriebsname.TextChanged
        Dim strDBName As String = ""
        Dim i As Integer

        ' Sonderzeichen ersetzen
        strDBName = txtBetriebsname.Text.ToLower
        strDBName = Zusatzfunktionen.Ersetze(strDBName, " ", "_")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, ".", "_")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, "/", "_")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, "\", "_")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, "ä", "ae")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, "ö", "oe")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, "ü", "ue")
        strDBName = Zusatzfunktionen.Ersetze(strDBName, "ß", "ss")

        lblHinweis.Text = ""
        blnDBNameVorhanden = False
        ' Linear scan of the names from "show databases". The non-empty test keeps an empty field
        ' from matching an empty entry.
        For i = 0 To strDatenbankListe.GetUpperBound(0)
            If strDBName <> "" And strDBName = strDatenbankListe(i) Then
                blnDBNameVorhanden = True
            End If
        Next

        If blnDBNameVorhanden = True Then
            lblHinweis.Text = My.Resources.TexteAllgemein.strDBNameVorhanden
        Else
            lblHinweis.Text = ""
        End If

        ' The label also stores the new database name. DBAnlegen and cmdOK_Click read
        ' lblDatenbank.Text, so changing this label changes which database is created.
        lblDatenbank.Text = strDBName
        If lblDatenbank.Text <> "" Then
            cmdOK.Enabled = True
            blnBetriebsname_OK = True
        Else
            cmdOK.Enabled = False
            blnBetriebsname_OK = False
        End If
    End Sub

    ''' <summary>
    ''' In new mode the combo has no items, so cboDB is Nothing. It is only read in the open-mode
    ''' branch.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim cboDB As BrateLor.MyCboItem = cboDatenbank.SelectedItem
        Dim intAnswer As MsgBoxResult

        ' Wenn der Name in der LIste vorhanden ist, dann Frage ob der Betrieb gleichen Namens überschrieben werden soll?
        If blnDBNameVorhanden = True Then
            ' The question can only come up in new mode, because only the company-name box sets
            ' blnDBNameVorhanden. Answering Yes goes on to run the creation script against the
            ' existing name.
            intAnswer = MsgBox(My.Resources.TexteAllgemein.strDBUeberschreiben, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
            ' Wenn keine Überschreibung, dann Aktion beenden - sonst geht es weiter
            If intAnswer = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Zur Sicherheit, alle Eingaben sperren
        Cursor = Cursors.WaitCursor
        EingabenDeaktivieren()

        ' Variablen prüfen
        If blnBetriebsname_OK = False Then
            ' Both modes show the same message.
            Select Case intAnzeigeArt
                Case 1
                    MsgBox(My.Resources.TexteAllgemein.strKonvBetriebsnamenFehlt, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strKonvertierung)
                Case 2
                    MsgBox(My.Resources.TexteAllgemein.strKonvBetriebsnamenFehlt, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strKonvertierung)
            End Select
            Cursor = Cursors.Default

            ' Eingaben wieder aktivieren
            EingabenAktivieren()
            Exit Sub
        End If

        ' A failed earlier probe is closed before the fresh attempt below. In new mode
        ' strDatenbank1 is still empty, so that attempt connects at server level; in open mode it
        ' targets the selected database.
        If blnDBVerbindung1OK = False Then
            DB_Schliessen()
        End If

        ' Wenn die eingegebene DB-Verbindung nicht hergestellt werden kann, dann Abbruch
        If DB_VerbindungsAufbau1() = False Then
            ' Eingaben wieder aktivieren
            MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strKonvertierung)
            Cursor = Cursors.Default
            EingabenAktivieren()
            Exit Sub
        End If

        ' Wenn alle Variablen OK sind, geht es weiter
        Select Case intAnzeigeArt
            ' The creation script runs on the connection just opened, and only then are the
            ' settings published with lblDatenbank.Text as the database.
            Case 1      ' neue Datenbank anlegen
                ' Neue Datenbank anlegen

                If DBAnlegen() = False Then
                    ' Eingaben wieder aktivieren
                    Cursor = Cursors.Default
                    EingabenAktivieren()
                    Exit Sub
                End If
                ' Reached only after DBAnlegen succeeded, so a failure leaves the shared
                ' connection values untouched.
                strServer = strServer1
                strPort = strPort1
                strDatenbank = lblDatenbank.Text
                strUser = strUser1
                strPasswort = strPasswort1

                ' Alle Fenster schließen
                Zentralform.AlleFensterSchliessen()

                ' Hauptverbindung Herstellen und laden aller anderen DB-Verbindungen
                Zentralform.DatenbankVerbindungenHerstellen(True)

                Cursor = Cursors.Default
                EingabenAktivieren()

                Close()
            Case 2    'Existierenden Betrieb öffnen
                strServer = strServer1
                strPort = strPort1
                ' Takes the database name stored in the selected item, not the displayed company
                ' name.
                strDatenbank = cboDB.ItemStrData
                strUser = strUser1
                strPasswort = strPasswort1

                ' Alle Fenster schließen
                Zentralform.AlleFensterSchliessen()

                ' Hauptverbindung Herstellen und laden aller anderen DB-Verbindungen
                Zentralform.DatenbankVerbindungenHerstellen(True)

                Cursor = Cursors.Default
                EingabenAktivieren()

                Close()
        End Select
    End Sub

#End Region

#Region "Datenbankfunktionen - Oberform"

    ''' <summary>
    ''' Copies the *1 fields into DB_Connection1 and calls DBLaden(False). It returns True and sets
    ''' blnDBVerbindung1OK only when that call succeeds. For type 3 only the file path is passed.
    ''' </summary>
    Private Function DB_VerbindungsAufbau1() As Boolean
        Dim blnRueckgabe As Boolean = False

        DB_Connection1.DBArt = intDBArt1
        Select Case intDBArt1
            Case 1
                ' MySQL
                DB_Connection1.Server = strServer1
                DB_Connection1.Port = strPort1
                DB_Connection1.User = strUser1
                DB_Connection1.Passwort = strPasswort1
                DB_Connection1.Datenbank = strDatenbank1

                If DB_Connection1.DBLaden(False) = True Then
                    blnRueckgabe = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If

            Case 2
                ' ODBC

            Case 3
                ' Access
                DB_Connection1.Datei = strDatei1
                If DB_Connection1.DBLaden(False) = True Then
                    blnRueckgabe = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
        End Select

        Return blnRueckgabe
    End Function

    ''' <summary>
    ''' Clears the flag so the next cmdOK_Click knows it must reconnect.
    ''' </summary>
    Private Sub DB_Schliessen()
        blnDBVerbindung1OK = False
        DB_Connection1.DBSchliessen()
    End Sub

    ''' <summary>
    ''' New mode only tests the login. Open mode also requires the database in strDatenbank1 to have
    ''' a system table with exactly one row whose ID is 0.
    ''' </summary>
    Private Sub cmdVerbindungsTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVerbindungsTest.Click
        ' Testet die eingegebenen Verbindungsparameter
        Dim tabErg As New DataTable
        Dim strSuche As String = ""

        Select Case intAnzeigeArt
            Case 1
                Cursor = Cursors.WaitCursor
                EingabenDeaktivieren()

                ' Überprüft die eingegebenen Parameter
                If DB_VerbindungsAufbau1() Then
                    MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungOK, MsgBoxStyle.Information, Text)
                Else
                    MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation, Text)
                End If
                Cursor = Cursors.Default
                EingabenAktivieren()

            Case 2
                Cursor = Cursors.WaitCursor
                EingabenDeaktivieren()

                ' Überprüft die eingegebenen Parameter
                If DB_VerbindungsAufbau1() Then
                    ' Die Tabelle system muss in der Datenbank vorhanden sein und in der Tabelle muss 1 Datensatz
                    ' mit der ID=0 vorhanden sein
                    DB_Connection1.SQLSelect("Select * from system", tabErg)
                    ' A result table without an ID column makes DataTable.Select throw, and the
                    ' Catch below reports that as a connection error.
                    strSuche = "ID = 0"

                    Dim strValues() As DataRow
                    Dim i As Integer

                    Try
                        strValues = tabErg.Select(strSuche)
                    Catch ex As Exception
                        MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation, Text)
                        Cursor = Cursors.Default
                        EingabenAktivieren()
                        Exit Sub
                    End Try

                    ' Upper bound plus one is the match count: no rows gives -1 + 1 = 0, one row
                    ' gives 1.
                    i = strValues.GetUpperBound(0) + 1

                    If i <> 1 Then
                        MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation, Text)
                        Cursor = Cursors.Default
                        EingabenAktivieren()
                        Exit Sub
                    Else
                        MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungOK, MsgBoxStyle.Information, Text)
                    End If
                Else
                    MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation, Text)
                End If
                Cursor = Cursors.Default
                EingabenAktivieren()

        End Select

    End Sub

    ''' <summary>
    ''' Fills the two placeholders of the resource script: the database name from lblDatenbank.Text,
    ''' and the company name with backslash, single quote and double quote escaped by a backslash so
    ''' it stays inside an SQL string literal. Backslashes are doubled first; doing that last would
    ''' also double the backslashes just added before the quotes. For example, O'Neil\ becomes
    ''' O'Neil\\ and then O\'Neil\\.
    ''' </summary>
    Private Function DBAnlegen() As Boolean
        Dim strAbfrage As String = My.Resources.Resources.beta7_db

        ' Maskiert Sonderzeichen des Betriebsnamens für das SQL-Statement
        Dim strBetriebsname As String = txtBetriebsname.Text.Replace("\", "\\")
        strBetriebsname = strBetriebsname.Replace("'", "\'")
        strBetriebsname = strBetriebsname.Replace("""", "\""")

        ' Setzt die Datenbankbezeichnung in das SQL-Statement ein
        strAbfrage = Zusatzfunktionen.Ersetze(strAbfrage, "<BETA7DBPLATZHALTER>", lblDatenbank.Text)

        ' Setzt den Namen des Betriebs in das SQL-Statement ein
        strAbfrage = Zusatzfunktionen.Ersetze(strAbfrage, "<BETA7BETRIEBSNAMEPLATZHALTER>", strBetriebsname)

        ' Lade das erzeugte SQL-Statement
        If DB_Connection1.SQLCommand(strAbfrage) = False Then
            ' The whole script runs in one call, and a False result stops cmdOK_Click before the
            ' shared settings change.
            MsgBox(My.Resources.TexteAllgemein.strKonvDBAnlegenFehler, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strKonvertierung)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only a user edit (box focused) that changes the value clears the database list, disables OK
    ''' and re-enables the search, because the list was built with the old parameters. Assignments
    ''' from Load just copy the text.
    ''' </summary>
    Private Sub txtMySQLServerAdresse_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMySQLServerAdresse.TextChanged
        If txtMySQLServerAdresse.Focused Then
            If strServer1 <> txtMySQLServerAdresse.Text Then
                cboDatenbank.Items.Clear()
                cboDatenbank.Text = ""
                cmdOK.Enabled = False
                cmdDBSuchen.Enabled = True
            End If
        End If
        ' Always updated, so the next DB_VerbindungsAufbau1 uses exactly what the box shows.
        strServer1 = txtMySQLServerAdresse.Text
    End Sub

    ''' <summary>
    ''' Same rule as the server box, applied to the port.
    ''' </summary>
    Private Sub txtMySQLPort_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMySQLPort.TextChanged
        If txtMySQLPort.Focused Then
            If strPort1 <> txtMySQLPort.Text Then
                cboDatenbank.Items.Clear()
                cboDatenbank.Text = ""
                cmdOK.Enabled = False
                cmdDBSuchen.Enabled = True
            End If
        End If
        strPort1 = txtMySQLPort.Text
    End Sub

    ''' <summary>
    ''' Same rule as the server box, applied to the user name.
    ''' </summary>
    Private Sub txtMySQLBenutzernamen_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMySQLBenutzernamen.TextChanged
        If txtMySQLBenutzernamen.Focused Then
            If strUser1 <> txtMySQLBenutzernamen.Text Then
                cboDatenbank.Items.Clear()
                cboDatenbank.Text = ""
                cmdOK.Enabled = False
                cmdDBSuchen.Enabled = True
            End If
        End If

        strUser1 = txtMySQLBenutzernamen.Text
    End Sub

    ''' <summary>
    ''' Same rule as the server box, applied to the password.
    ''' </summary>
    Private Sub txtMySQLPasswort_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMySQLPasswort.TextChanged
        If txtMySQLPasswort.Focused Then
            If strPasswort1 <> txtMySQLPasswort.Text Then
                cboDatenbank.Items.Clear()
                cboDatenbank.Text = ""
                cmdOK.Enabled = False
                cmdDBSuchen.Enabled = True
            End If
        End If

        strPasswort1 = txtMySQLPasswort.Text
    End Sub

#End Region

#Region "Datenbankfunktionen - MySQL"

    ''' <summary>
    ''' Connects with the current fields, ignoring the result, and asks the server for its
    ''' databases. The reply is split at "|", so "a|b|c" gives three entries. An empty reply returns
    ''' False and leaves strDatenbankListe as it was.
    ''' </summary>
    Private Function ErmittleVorhandeneDatenbanken() As Boolean
        Dim strErg As String = ""
        Dim Rueckgabe As Boolean = False

        DB_VerbindungsAufbau1()

        strErg = DB_Connection1.SQLCommand2("show databases")

        If strErg = "" Then
            Return False
        Else
            strDatenbankListe = strErg.Split("|"c)
            Rueckgabe = True
        End If

        Return Rueckgabe
    End Function

    ''' <summary>
    ''' Probes each database name in turn by pointing strDatenbank1 at it and reconnecting. Only
    ''' databases whose system table yields exactly one row with ID 0 are added, showing their
    ''' strNameBetrieb value and carrying the database name as item data. Errors for one database
    ''' are caught, so that database is simply left out.
    ''' </summary>
    Private Sub FuelleListeDatenbanken()
        Dim i As Integer
        Dim tabErg As New DataTable
        Dim strSuche As String = ""
        Dim strValues() As DataRow
        Dim j As Integer
        Dim blnFehler As Boolean = False
        Dim strBezeichnung As String = ""

        cboDatenbank.Items.Clear()

        ' Aufruf der Funktion, die alle vorhandenen Datenbanken ermittelt
        If ErmittleVorhandeneDatenbanken() = False Then
            Exit Sub
        End If

        For i = 0 To strDatenbankListe.GetUpperBound(0)

            ' Die Tabelle system muss in der Datenbank vorhanden sein und in der Tabelle muss 1 Datensatz
            ' mit der ID=0 vorhanden sein
            strDatenbank1 = strDatenbankListe(i)

            ' Reset for each database so an error in one entry does not hide the next.
            blnFehler = False

            If DB_VerbindungsAufbau1() Then
                DB_Connection1.SQLSelect("Select * from system", tabErg)
                strSuche = "ID = 0"
                Try
                    strValues = tabErg.Select(strSuche)
                    j = strValues.GetUpperBound(0) + 1

                    If j = 1 Then
                        strBezeichnung = Zusatzfunktionen.AuslesenRows(strValues, 0, "strNameBetrieb")
                    Else
                        blnFehler = True
                    End If
                Catch ex As Exception
                    blnFehler = True
                End Try

                If blnFehler = False Then
                    cboDatenbank.Items.Add(New BrateLor.MyCboItem(strBezeichnung, 0, strDatenbankListe(i)))
                End If
            End If
        Next

        ' Selecting the first entry raises SelectedIndexChanged, which points strDatenbank1 at it.
        ' With no entries, strDatenbank1 keeps the last probed name.
        If cboDatenbank.Items.Count > 0 Then
            cboDatenbank.SelectedIndex = 0
        End If

        ' The search stays disabled until a connection field is edited again.
        cmdDBSuchen.Enabled = False

        If cboDatenbank.Text <> "" Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps strDatenbank1 on the selected item's database, so later connects and cmdOK_Click
    ''' target it.
    ''' </summary>
    Private Sub cboDatenbank_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDatenbank.SelectedIndexChanged
        Dim cboDB As BrateLor.MyCboItem = cboDatenbank.SelectedItem

        strDatenbank1 = cboDB.ItemStrData
        If cboDatenbank.Text <> "" Then
            blnBetriebsname_OK = True
        Else
            blnBetriebsname_OK = False
        End If
    End Sub

    ''' <summary>
    ''' Connects at server level first (strDatenbank1 cleared) to check the login before the slower
    ''' per-database scan. If that fails, the list and OK are cleared.
    ''' </summary>
    Private Sub cmdDBSuchen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDBSuchen.Click
        cmdDBSuchen.Enabled = False
        Cursor = Cursors.WaitCursor
        panWarten.Visible = True
        EingabenDeaktivieren()

        System.Windows.Forms.Application.DoEvents()

        strDatenbank1 = ""
        If DB_VerbindungsAufbau1() Then
            FuelleListeDatenbanken()
        Else
            cboDatenbank.Items.Clear()
            cboDatenbank.Text = ""
            cmdOK.Enabled = False
            MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation, Text)
        End If

        Cursor = Cursors.Default
        panWarten.Visible = False
        EingabenAktivieren()
    End Sub

#End Region

End Class
