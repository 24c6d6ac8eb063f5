''' <summary>
''' Lets the user edit the business name and previews a normalized database name, warning when that
''' name matches another existing database. On first activation it opens the form's own connection
''' with the shared settings, runs "show databases", closes it again and splits the pipe-separated
''' result into a list. Each edit of the database-name box normalizes the text and checks it against
''' that list. OK writes only the trimmed business name to the system table through the shared
''' DB_Connection; the database name is only displayed.
''' </summary>
Public Class frmBetriebsInfos

#Region "Variablen initialisieren"
    Private Zusatzfunktionen As New BrateLor.clsZusatz
    Private DB_Connection1 As New BeTa7_DB_Connector.clsDB_Connector

    ''' <summary>
    ''' Selects the branch in DB_VerbindungsAufbau. Nothing in this form changes it, so the MySQL
    ''' branch with the shared settings is the one used.
    ''' </summary>
    Private intDBArt1 As Integer = 1
    Private strServer1 As String = ""
    Private strPort1 As String = ""
    Private strUser1 As String = ""
    Private strPasswort1 As String = ""
    Private strDatenbank1 As String = ""
    Private strProvider1 As String = ""
    Private strDatei1 As String = ""
    Private blnDBVerbindung1OK As Boolean = False

    ''' <summary>
    ''' Starts as one unset element, so a check before the list is loaded finds no match.
    ''' </summary>
    Private strDatenbankListe(0) As String
    Private blnDBNameVorhanden As Boolean = False

    ''' <summary>
    ''' Activated fires whenever the form regains focus; this flag limits the database query to the
    ''' first activation.
    ''' </summary>
    Private blnStart As Boolean = True
#End Region

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub frmBetriebsInfos_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If blnStart = True Then
            Me.Cursor = Cursors.WaitCursor
            ' Lets the wait cursor paint before the blocking query runs.
            Application.DoEvents()

            ErmittleVorhandeneDatenbanken()

            Me.Cursor = Cursors.Default
            blnStart = False
        End If
    End Sub

    Private Sub frmBetriebsInfos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtBetriebsname.Text = strNameBetrieb
        txtDBName.Text = strDatenbank
        lblDBName.Text = strDatenbank
        lblHinweis.Text = ""

        lblServer.Text = strServer
        lblPort.Text = strPort
        lblBenutzername.Text = strUser
        lblPasswort.Text = strPasswort

        txtBetriebsname.Focus()
        txtBetriebsname.SelectionStart = 0
        txtBetriebsname.SelectionLength = 0
        txtBetriebsname.Select()
    End Sub

    Private Sub txtDBName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBName.TextChanged
        Dim strTextDBName As String = ""

        ' Lowercasing comes first so that uppercase umlauts are caught too, e.g. "Büro Nord.2"
        ' becomes "buero_nord_2".
        strTextDBName = txtDBName.Text.ToLower
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, " ", "_")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, ".", "_")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, "/", "_")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, "\", "_")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, "ä", "ae")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, "ö", "oe")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, "ü", "ue")
        strTextDBName = Zusatzfunktionen.Ersetze(strTextDBName, "ß", "ss")

        lblHinweis.Text = ""
        blnDBNameVorhanden = False
        ' Empty text and the current database name are excluded, so keeping the own name never
        ' shows the warning.
        For i As Integer = 0 To strDatenbankListe.GetUpperBound(0)
            If strTextDBName <> "" And strTextDBName <> strDatenbank And strTextDBName = strDatenbankListe(i) Then blnDBNameVorhanden = True
        Next
        If blnDBNameVorhanden = True Then
            lblHinweis.Text = My.Resources.TexteAllgemein.strDBNameVorhanden
        Else
            lblHinweis.Text = ""
        End If

        lblDBName.Text = strTextDBName
    End Sub

    Private Function ErmittleVorhandeneDatenbanken() As Boolean
        Dim strErgebnis As String = ""
        ErmittleVorhandeneDatenbanken = False

        DB_VerbindungsAufbau()
        ' The result is treated as database names joined by "|"; an empty string counts as no
        ' result.
        strErgebnis = DB_Connection1.SQLCommand2("show databases")
        DB_Schliessen()

        ' On an empty result the previous list stays in place and the function returns False;
        ' Activated ignores that return value.
        If strErgebnis = "" Then
            Exit Function
        Else
            strDatenbankListe = strErgebnis.Split("|"c)

            ErmittleVorhandeneDatenbanken = True
        End If
    End Function

    Private Function DB_VerbindungsAufbau() As Boolean
        DB_VerbindungsAufbau = False

        ' The MSSQL case sets nothing and never connects, so it returns False.
        DB_Connection1.DBArt = intDBArt1
        Select Case intDBArt1
            Case 1 'MySQL
                DB_Connection1.Server = mdlVariablen.strServer
                DB_Connection1.Port = mdlVariablen.strPort
                DB_Connection1.User = mdlVariablen.strUser
                DB_Connection1.Passwort = mdlVariablen.strPasswort
                DB_Connection1.Datenbank = mdlVariablen.strDatenbank

                If DB_Connection1.DBLaden(False) Then
                    DB_VerbindungsAufbau = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
            Case 2 'MSSQL

            Case 3 'Access
                DB_Connection1.Datei = strDatei1

                If DB_Connection1.DBLaden(False) Then
                    DB_VerbindungsAufbau = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
        End Select
    End Function

    Private Sub DB_Schliessen()
        ' The flag is cleared before the connector is told to close.
        blnDBVerbindung1OK = False
        DB_Connection1.DBSchliessen()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A name of only spaces is treated like an empty name and is not stored.
        If Trim(txtBetriebsname.Text) <> "" Then
            Try
                ' Backslashes and single quotes are doubled before the name is embedded in the
                ' statement, e.g. O'Neil becomes 'O''Neil'. Only the row with ID 0 is updated.
                Dim strSQL As String = "Update system Set strNameBetrieb = '" & Trim(txtBetriebsname.Text).Replace("\", "\\").Replace("'", "''") & "' Where ID = 0"
                ' Uses the shared connection, not DB_Connection1, which was closed after the list
                ' query. On False the form stays open.
                If DB_Connection.SQLCommand(strSQL) = False Then
                    MsgBox(My.Resources.TexteAllgemein.HinweisKeineServerVerbindung, MsgBoxStyle.Exclamation, "BeTa7")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "BeTa7")
                Exit Sub
            End Try
        End If

        ' Also reached for a blank name, which closes the form without saving.
        Me.Close()
    End Sub
End Class
