''' <summary>
''' Copies the current business database under a new name. As the user types a business name, it is
''' turned into a database name and checked against the server's database list, which is loaded on
''' the first activation. On Copy, a full or master-data-only backup of the current connection is
''' written to a temporary file under that name. The file is then read back and split at "--
''' TRENNUNG" into two SQL scripts, which run over a second connection using the server settings
''' copied at load. If both succeed, the global settings switch to the new database and the main
''' form reconnects.
''' </summary>
Public Class frmBetriebKopieren
    Private Zusatzfunktionen As New BrateLor.clsZusatz
    Private intAnzeigeArt As Integer = 1
    Private blnBetriebsname_OK As Boolean = False
    Private DB_Connection1 As New BeTa7_DB_Connector.clsDB_Connector
    '-- Für DBVerbindung1
    Private intDBArt1 As Integer = 1
    Private strServer1 As String = ""
    Private strPort1 As String = ""
    Private strUser1 As String = ""
    Private strPasswort1 As String = ""
    ''' <summary>
    ''' Empty for the first connection, which only lists databases; Wiederherstellen2 sets it from
    ''' the backup header before reconnecting.
    ''' </summary>
    Private strDatenbank1 As String = ""
    Private strProvider1 As String = "" '-- für Access
    Private strDatei1 As String = ""
    Private blnDBVerbindung1OK As Boolean = False
    ''' <summary>
    ''' Holds one empty element until the server list is loaded; empty names are skipped in the
    ''' check, so until then no name counts as taken.
    ''' </summary>
    Private strDatenbankListe(0) As String
    Private blnDBNameVorhanden As Boolean = False

    ''' <summary>
    ''' Activated fires each time the form regains focus; this flag limits the database listing to
    ''' the first time.
    ''' </summary>
    Private blnStart As Boolean = True

    ''' <summary>
    ''' Written by the backup call and read back by Wiederherstellen2, so both must use this same
    ''' path.
    ''' </summary>
    Private strBUDatei As String = strProgrammPfad & "\copy-temp.bbu"

    ''' <summary>
    ''' Derives the database name: lower case, space, dot, slash and backslash become underscores,
    ''' umlauts and ß are spelled out; e.g. "Hof Müller.2" becomes "hof_mueller_2". Other characters
    ''' pass unchanged.
    ''' </summary>
    Private Sub txtBetriebsname_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBetriebsname.TextChanged
        Dim strName As String = ""
        strName = txtBetriebsname.Text
        strName = strName.ToLower
        strName = Zusatzfunktionen.Ersetze(strName, " ", "_")
        strName = Zusatzfunktionen.Ersetze(strName, ".", "_")
        strName = Zusatzfunktionen.Ersetze(strName, "/", "_")
        strName = Zusatzfunktionen.Ersetze(strName, "\", "_")
        strName = Zusatzfunktionen.Ersetze(strName, "ä", "ae")
        strName = Zusatzfunktionen.Ersetze(strName, "ö", "oe")
        strName = Zusatzfunktionen.Ersetze(strName, "ü", "ue")
        strName = Zusatzfunktionen.Ersetze(strName, "ß", "ss")
        lblHinweis.Text = "" '-- Muss hier immer zurückgesetzt werden
        '-- Prüfen, ob Datenbanknamen schon vorhanden sind
        blnDBNameVorhanden = False
        ' Exact match against the server names; the whole list is scanned even after a hit.
        For i = 0 To strDatenbankListe.GetUpperBound(0)
            If strName <> "" And strName = strDatenbankListe(i) Then
                blnDBNameVorhanden = True
            End If
        Next
        If blnDBNameVorhanden = True Then
            lblHinweis.Text = My.Resources.TexteAllgemein.strDBNameVorhanden
        Else
            lblHinweis.Text = ""
        End If
        lblDatenbank.Text = strName

        '-- Prüfen, ob eine Betriebsname definiert ist
        If lblDatenbank.Text <> "" And blnDBNameVorhanden = False Then
            ' Copy is allowed only with a non-empty, unused name; input of only spaces still
            ' yields underscores and passes.
            cmdKopieren.Enabled = True
            blnBetriebsname_OK = True
        Else
            cmdKopieren.Enabled = False
            blnBetriebsname_OK = False
        End If
    End Sub

    Private Sub frmBetriebKopieren_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If blnStart = True Then
            Me.Cursor = Cursors.WaitCursor
            panWarten.Visible = True
            ' Lets the wait panel paint before the blocking server query.
            Application.DoEvents()
            ErmittleVorhandeneDatenbanken()
            Me.Cursor = Cursors.Default
            panWarten.Visible = False
        End If
        blnStart = False
    End Sub

    Private Sub frmBetriebKopieren_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Sizes the wait panel to cover the whole form while it is shown.
        panWarten.Width = Me.Width
        panWarten.Height = Me.Height

        ' The second connection reuses the global server and login, but its database name stays
        ' empty so it can list all databases.
        strServer1 = strServer
        strPort1 = strPort
        strUser1 = strUser
        strPasswort1 = strPasswort
        lblDatenbank.Text = ""
        lblHinweis.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the second connection and takes the answer of "show databases" as a "|"-separated
    ''' list. On an empty answer the old list is kept and False is returned; Activated ignores the
    ''' result.
    ''' </summary>
    Private Function ErmittleVorhandeneDatenbanken() As Boolean
        Dim strAntwort As String = ""
        ErmittleVorhandeneDatenbanken = False

        DB_VerbindungsAufbau1()
        strAntwort = DB_Connection1.SQLCommand2("show databases")

        If strAntwort = "" Then
        Else
            strDatenbankListe = strAntwort.Split("|"c)
            ErmittleVorhandeneDatenbanken = True
        End If
    End Function

    ''' <summary>
    ''' Applies the ...1 fields to DB_Connection1 and loads it; returns True and sets
    ''' blnDBVerbindung1OK only when loading succeeds. For type 2 it returns False without touching
    ''' the connection.
    ''' </summary>
    Private Function DB_VerbindungsAufbau1() As Boolean
        DB_VerbindungsAufbau1 = False
        DB_Connection1.DBArt = intDBArt1

        Select Case intDBArt1 '-- 1=MySQL; 2=ODBC, 3=Access
            Case 1 '-- MySQL-Datenbank
                DB_Connection1.Server = strServer1
                DB_Connection1.Port = strPort1
                DB_Connection1.User = strUser1
                DB_Connection1.Passwort = strPasswort1
                DB_Connection1.Datenbank = strDatenbank1
                If DB_Connection1.DBLaden(False) = True Then
                    DB_VerbindungsAufbau1 = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
            Case 2 '-- ODBC-Datenbank -- Nicht vorhanden
            Case 3 '-- Access-Datenbank
                DB_Connection1.Datei = strDatei1
                If DB_Connection1.DBLaden(False) = True Then
                    DB_VerbindungsAufbau1 = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Used on form close and also between the two restore scripts.
    ''' </summary>
    Private Sub DB_Schliessen()
        blnDBVerbindung1OK = False
        DB_Connection1.DBSchliessen()
    End Sub

    Private Sub frmBetriebKopieren_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DB_Schliessen()
    End Sub

    Private Sub cmdKopieren_Click(sender As System.Object, e As System.EventArgs) Handles cmdKopieren.Click
        Me.Cursor = Cursors.WaitCursor
        panWarten.Visible = True
        Application.DoEvents()

        Try

            ' Removes a leftover file so a failed backup cannot restore stale data.
            If IO.File.Exists(strBUDatei) = True Then
                IO.File.Delete(strBUDatei)
            End If

            ' Both backup calls run on the global DB_Connection, the currently open business
            ' database, not on DB_Connection1.
            If rbuAlleDaten.Checked = True Then
                '-- Volles BackUp
                If DB_Connection.DB_Backup(strBUDatei, strProgrammVersion, lblDatenbank.Text, Trim(txtBetriebsname.Text)) = False Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisFehlerBackup, MsgBoxStyle.Exclamation, "BeTa7")
                Else
                    Wiederherstellen()
                End If
            Else
                '--Nur Stammdaten
                If DB_Connection.DB_StammdatenBackup(strBUDatei, strProgrammVersion, lblDatenbank.Text, Trim(txtBetriebsname.Text)) = False Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisFehlerBackup, MsgBoxStyle.Exclamation, "BeTa7")
                Else
                    Wiederherstellen()
                End If
            End If

        Catch ex As Exception
            ' Any exception ends here with its message; the form still closes below.
            MsgBox("Fehler beim Kopieren!!" & ex.Message)
        End Try

        Me.Cursor = Cursors.Default
        panWarten.Visible = False
        Application.DoEvents()

        ' Also reached after Wiederherstellen has already closed the form.
        Close()
    End Sub

    Private Sub cmdAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles cmdAbbrechen.Click
    End Sub

    ''' <summary>
    ''' Closes the form whether the restore succeeded, failed or was declined.
    ''' </summary>
    Private Sub Wiederherstellen()
        Me.Cursor = Cursors.WaitCursor
        Wiederherstellen2()
        Me.Cursor = Cursors.Default

        Close()
    End Sub


    ''' <summary>
    ''' Reads the backup line by line into two scripts and picks up the target database name from
    ''' its header line.
    ''' </summary>
    Private Sub Wiederherstellen2()
        Dim objDatei As System.IO.StreamReader
        Dim strDateiInhalt As String
        Dim strSQLDump As String = ""
        Dim strSQLDump2 As String = ""
        Dim blnAbschnitt As Boolean = True
        Dim Antwort As MsgBoxResult
        Dim i As Integer
        Dim blnDBExistiert As Boolean = False
        objDatei = New System.IO.StreamReader(strBUDatei)

        Do
            strDateiInhalt = objDatei.ReadLine()

            If IsNothing(strDateiInhalt) = True Then
                Exit Do
            End If
            ' Needs at least 17 characters, so the prefix and a one-character name plus closing
            ' backtick fit; e.g. "-- Datenbank: `hof_a`" (21 chars) gives Substring(15, 5) =
            ' "hof_a". A later header line overwrites an earlier one.
            If strDateiInhalt.Length > 16 Then
                If strDateiInhalt.Substring(0, 15) = "-- Datenbank: `" Then
                    strDatenbank1 = strDateiInhalt.Substring(15, strDateiInhalt.Length - 16)
                End If
            End If
            ' The marker line and everything after it go into the second script.
            If strDateiInhalt = "-- TRENNUNG" Then
                blnAbschnitt = False
            End If
            If blnAbschnitt = True Then
                strSQLDump = strSQLDump & strDateiInhalt & vbLf
            Else
                strSQLDump2 = strSQLDump2 & strDateiInhalt & vbLf
            End If
        Loop
        objDatei.Close()

        '-- Prüfen, ob die Business-DB bereits existiert
        '------------------------------------------------
        For i = 0 To strDatenbankListe.GetUpperBound(0)
            ' Compared with the list loaded at activation, not a fresh one.
            If strDatenbank1 = strDatenbankListe(i) Then '-- Datenbank ist auch auf dem Server vorhanden
                blnDBExistiert = True
            End If
        Next
        If blnDBExistiert = True Then
            Me.Cursor = Cursors.Default
            Antwort = MsgBox(My.Resources.TexteAllgemein.strDBUeberschreibenWiederherstellen, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Nothing)
            If Antwort = MsgBoxResult.No Then
                ' Declining leaves before any SQL runs.
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
        End If

        '-- Wiederherstellungsskript für Datenbank ausfürhen
        '----------------------------------------------------
        If DB_Connection1.SQLCommand(strSQLDump) = False Then
            MsgBox("Error/Fehler!", MsgBoxStyle.Exclamation, "BeTa7")
        Else
            '-- Verbindung schliessen und neu aufbauen
            DB_Schliessen()
            ' Reopens with strDatenbank1 from the header, so the second script runs against the
            ' new database.
            If DB_VerbindungsAufbau1() = False Then
                MsgBox(My.Resources.TexteAllgemein.HinweisKeineServerVerbindung, MsgBoxStyle.Information, "BeTa7")
            Else
                If DB_Connection1.SQLCommand(strSQLDump2) = False Then
                    MsgBox("Error/Fehler!", MsgBoxStyle.Exclamation, "BeTa7")
                Else
                    ' Only after both scripts succeed are the global settings switched to the copy
                    ' and the main form's windows closed and reconnected.
                    strServer = strServer1
                    strPort = strPort1
                    strDatenbank = strDatenbank1
                    strUser = strUser1
                    strPasswort = strPasswort1
                    Zentralform.AlleFensterSchliessen()

                    '---- DB1
                    Zentralform.DatenbankVerbindungenHerstellen(True)
                End If
            End If
        End If
    End Sub
End Class
