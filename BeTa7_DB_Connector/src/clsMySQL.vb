Imports Devart.Data.MySql
Imports Devart.Data
Imports bhcl = BrateLor

''' <summary>
''' Wraps one Devart MySqlConnection that DBLaden configures from the string properties and opens;
''' DB_Update then reads the version stored in the system table and, for a version-0 database,
''' alters and renames tables. SQLCommand, SQLCommand2 and SQLSelect all run their SQL on that same
''' connection, so they can only succeed between a successful DBLaden and DBSchliessen. DB_Backup
''' and DB_StammdatenBackup write a SQL text file: header text from resources with placeholders
''' filled in, then for each table its resource text followed by one multi-row INSERT built from a
''' SELECT * of that table. DBLaden, the three SQL methods and both backups catch their exceptions
''' and show a message box only when DebugModus is True; otherwise a failure shows only as a False
''' or empty return value.
''' </summary>
Public Class clsMySQL

    ''' <summary>
    ''' Helper instance from the BrateLor library behind every value conversion in this class:
    ''' integer and single parsing (CInt2, CSng2), row reading (AuslesenRow, AuslesenRows and their
    ''' date variants), date formatting for SQL and placeholder replacement in the backup headers.
    ''' </summary>
    Private Zusatzfunktionen As New bhcl.clsZusatz
    ''' <summary>
    ''' The single connection shared by every query method. It is created once with the class and
    ''' only reconfigured and reopened by DBLaden, so every SQLCommand, SQLCommand2 and SQLSelect
    ''' call runs against whatever database DBLaden last opened.
    ''' </summary>
    Private conn As New MySqlConnection()

    '/////Instanzvariablen - Properties/////
    Private strServer As String = ""
    ''' <summary>
    ''' Kept as text and turned into a number only inside DBLaden, so any string can be assigned
    ''' here; a value that CInt2 turns into 0 makes DBLaden use port 3306.
    ''' </summary>
    Private strPort As String = ""
    Private strUser As String = ""
    ''' <summary>
    ''' Held as a plain string in memory and copied into conn.Password on each DBLaden call;
    ''' changing it has no effect on an already open connection until DBLaden runs again.
    ''' </summary>
    Private strPasswort As String = ""
    ''' <summary>
    ''' Used both as the database to open in DBLaden and as the default database name written into
    ''' backup headers when the caller passes none.
    ''' </summary>
    Private strDatenbank As String = ""
    ''' <summary>
    ''' Gates every MsgBox in this class; with False, all errors are silent and callers only see
    ''' False or empty return values.
    ''' </summary>
    Private blnDebugModus As Boolean = False
    '////////////////////////////////////////////////////////////////////

    '/////Properties - DB-LAYER/////////
    Public Property Server() As String
        Get
            ' The server is also written into backup file headers in place of the HOST
            ' placeholder, so it should hold the name as it is meant to appear there.
            Return strServer
        End Get
        Set(ByVal value As String)
            strServer = value
        End Set
    End Property

    ''' <summary>
    ''' String form of the port; read by DBLaden, which converts it with CInt2 and uses 3306
    ''' whenever the conversion gives 0.
    ''' </summary>
    Public Property Port() As String
        Get
            Return strPort
        End Get
        Set(ByVal value As String)
            strPort = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return strUser
        End Get
        Set(ByVal value As String)
            strUser = value
        End Set
    End Property

    ''' <summary>
    ''' Read only by DBLaden when the connection is configured.
    ''' </summary>
    Public Property Passwort() As String
        Get
            Return strPasswort
        End Get
        Set(ByVal value As String)
            strPasswort = value
        End Set
    End Property

    ''' <summary>
    ''' Besides selecting the database in DBLaden, this value fills the DATENBANKNAME placeholder of
    ''' a backup whose caller leaves the database name empty.
    ''' </summary>
    Public Property Datenbank() As String
        Get
            Return strDatenbank
        End Get
        Set(ByVal value As String)
            strDatenbank = value
        End Set
    End Property

    ''' <summary>
    ''' When True, caught exceptions are shown in modal message boxes, which blocks the calling
    ''' thread until the user closes each box; when False, all error detail is discarded.
    ''' </summary>
    Public Property DebugModus() As Boolean
        Get
            Return blnDebugModus
        End Get
        Set(ByVal value As Boolean)
            blnDebugModus = value
        End Set
    End Property

    'db laden //OK
    Public Function DBLaden() As Boolean

        ' Starts as failure so that every path that does not reach the successful Open returns
        ' False.
        DBLaden = False

        'verbindung testen
        If Not conn Is Nothing Then
            ' Closes any earlier session first, because the host, port, database and credentials
            ' below are set on the same shared connection object and are applied on the next Open.
            conn.Close()
        End If
        'port formatieren/festlegen
        Dim lngPort As Integer = Zusatzfunktionen.CInt2(strPort)
        ' Example: Port "" or one that CInt2 turns into 0 gives lngPort 0, which is replaced by
        ' 3306, the standard MySQL port; Port "3307" is used as 3307.
        If lngPort = 0 Then
            lngPort = 3306
        End If

        ' Everything from configuration to the version update runs inside this Try, so an
        ' exception thrown on the way, including one out of DB_Update's own steps, turns the
        ' result back into False.
        Try
            'connection aufbauen
            conn.Host = strServer
            conn.Port = lngPort
            conn.Database = strDatenbank
            conn.UserId = strUser
            conn.Password = strPasswort
            ' Sets the connection character set to utf8 and turns on protocol compression for all
            ' later queries on this connection.
            conn.Charset = "utf8"
            conn.Compress = True

            ' After this point the shared connection is open and every other query method in the
            ' class can use it.
            conn.Open()

            ' Set before DB_Update, so a version update whose individual statements fail still
            ' leaves the load successful, because SQLSelect and SQLCommand catch their own errors
            ' and only return False.
            DBLaden = True
            'eventuelles Dbupdate suchen
            DB_Update()

        Catch myerror As MySqlException
            ' Driver errors show the server's message text; the second handler below shows only
            ' the server name, because a non-MySQL exception carries no database message.
            If blnDebugModus = True Then
                MsgBox("Error connecting to the server: " & myerror.Message, MsgBoxStyle.Critical, "Verbindungsfehler!")
            End If
            DBLaden = False
        Catch ex As Exception
            If blnDebugModus = True Then
                MsgBox("Error connecting to the server: " & strServer, MsgBoxStyle.Critical, "Verbindungsfehler!")
            End If
            DBLaden = False
        End Try

    End Function

    ''' <summary>
    ''' Reads DBVersion from the first row of the system table, splits it into major and minor
    ''' number and, for major version 0, runs the schema changes below. It needs an open connection
    ''' and is called only from DBLaden right after Open succeeds.
    ''' </summary>
    Private Sub DB_Update()

        'update count
        Dim lngUpdateCount As Integer = 0

        'dbversion aktuell ermitteln
        Dim dtatable As New DataTable
        ' Receives the raw DBVersion text; it stays empty if the system table has no rows.
        Dim strDBVersionString As String = ""
        ' Holds the parsed major and minor version that the Select Case below branches on.
        Dim objDBVersion As New bhcl.clsVersionsNummer

        ' SQLSelect replaces dtatable with a new table filled from the result, so the row count
        ' check below sees only rows of the system table.
        If SQLSelect("Select * from system", dtatable) = True Then
            If dtatable.Rows.Count > 0 Then
                'dbversion ermitteln
                strDBVersionString = Zusatzfunktionen.AuslesenRow(dtatable.Rows(0), "DBVersion")
                ' Example: "1.0" splits into "1" and "0", giving major 1 and minor 0; "1.2.3"
                ' gives major 1 and minor 2 and the rest is ignored. A string without a dot,
                ' including an empty one, counts as version 0.0 and so runs the version-0 changes.
                If strDBVersionString.Contains(".") = True Then
                    'versionsstring aufsplitten und einsetzen
                    Dim tmpStringArr As String() = strDBVersionString.Split(CChar("."))
                    objDBVersion.HauptNummer = Zusatzfunktionen.CInt2(tmpStringArr(0))
                    objDBVersion.NebenNummer = Zusatzfunktionen.CInt2(tmpStringArr(1))
                Else
                    objDBVersion.HauptNummer = 0
                    objDBVersion.NebenNummer = 0
                End If
            End If
        Else
            'ohne lesbare Tabelle system keine Betriebsdatenbank (oder keine gewählt): nichts umbauen
            Exit Sub
        End If
        '/////////////////////

        Select Case objDBVersion.HauptNummer
            ' Version 0 changes: drops Sonderfunktionen, adds intRFIDModus and DBVersion to
            ' system, and renames eight tables to lowercase names, the names all queries and
            ' backups in this class use. Each statement runs on its own and its False result is
            ' ignored, so a step that fails does not stop the following ones. When MySQL adds
            ' DBVersion with DEFAULT '1.0', existing rows receive that value, so the next DBLaden
            ' reads major version 1 and does not repeat this branch.
            Case 0 'Ursprungsversion
                ' Runs before the column changes; if the table does not exist, SQLCommand only
                ' returns False and the upgrade continues.
                SQLCommand("DROP TABLE `Sonderfunktionen`")
                ' Adds the column that the backups later export from system as intRFIDModus;
                ' existing rows get 0 from the default.
                SQLCommand("ALTER TABLE `system` ADD `intRFIDModus` int(1) NOT NULL default '0'")
                SQLCommand("ALTER TABLE `system` ADD `DBVersion` VARCHAR( 10 ) NULL DEFAULT '1.0'")

                'grossbuchstaben abstellen
                SQLCommand("RENAME TABLE `Kulturen` TO `kulturen`")
                SQLCommand("RENAME TABLE `KulturStandorte` TO `kulturstandorte`")
                SQLCommand("RENAME TABLE `Material` TO `material`")
                SQLCommand("RENAME TABLE `Personal` TO `personal`")
                SQLCommand("RENAME TABLE `Standorte` TO `standorte`")
                SQLCommand("RENAME TABLE `StdTaetigkeiten` TO `stdtaetigkeiten`")
                SQLCommand("RENAME TABLE `Taetigkeiten` TO `taetigkeiten`")
                SQLCommand("RENAME TABLE `Units` TO `units`")
            Case 1 'Hauptversionsnummer 1 > eventuelle Updates für Minorversions
                Select Case objDBVersion.NebenNummer
                    Case 0

                    Case 1

                End Select
        End Select


    End Sub

    'db schliessen //OK
    Public Sub DBSchliessen()

        'verbindung schließen wenn vorhanden 
        Try
            ' Any exception from Close is swallowed, so this method never reports a problem to its
            ' caller; calling it on a connection that is already closed is harmless in the same
            ' way.
            conn.Close()

        Catch ex As Exception

        End Try

    End Sub

    'sql-AKTION ausführen - insert and update //OK
    Public Function SQLCommand(ByVal strSQLUpdate As String) As Boolean

        ' Starts as failure; only a completed ExecuteNonQuery changes it to True.
        SQLCommand = False

        Try
            ' Each call builds a new command on the shared connection, so the connection must
            ' already be open via DBLaden or ExecuteNonQuery throws and the method returns False.
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(strSQLUpdate)
            cmd.Connection = conn
            'insert durchführen
            cmd.ExecuteNonQuery()

            ' The number of affected rows is not looked at: an UPDATE that matches no row still
            ' yields True.
            SQLCommand = True

        Catch ex As Exception
            If blnDebugModus = True Then
                MsgBox("Fehler :" & ex.ToString)
            End If
            SQLCommand = False
        End Try

    End Function

    ''' <summary>
    ''' Runs a query and joins the first column of every returned row into one string separated by
    ''' "|". Example: three rows with first values a, b and c give "a|b|c"; no rows, or a failure
    ''' before reading, give "". It uses the shared connection, so DBLaden must have succeeded.
    ''' </summary>
    Public Function SQLCommand2(ByVal strSQLUpdate As String) As String

        'update completed variable
        Dim retval As String = ""

        Try
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(strSQLUpdate)
            cmd.Connection = conn

            'insert durchführen
            Dim dbReader As MySqlDataReader

            ' The reader holds the shared connection while open; the Finally below closes it so
            ' later commands on the same connection can run.
            dbReader = cmd.ExecuteReader()
            Try
                While dbReader.Read
                    ' GetString reads column 0 only; further columns of the query are ignored. An
                    ' exception here ends the loop and is handled by the inner Catch, keeping what
                    ' has been collected so far.
                    retval &= dbReader.GetString(0) & "|"
                End While
                'letztes Trennzeichen abschneiden
                If retval.Length > 0 Then
                    ' Removes the one separator added after the last value; if the inner Catch was
                    ' taken during reading, this step is skipped and a partial result keeps its
                    ' trailing "|".
                    retval = retval.Substring(0, retval.Length - 1)
                End If
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            Finally
                ' Runs on both success and failure of the read loop, so the reader is closed
                ' before the result is returned.
                dbReader.Close()
            End Try

        Catch ex As Exception
            If blnDebugModus = True Then
                MsgBox("Fehler :" & ex.ToString)
            End If
        End Try

        ' Always returns a string, never Nothing, so callers can test for an empty result to
        ' detect no rows or an error.
        Return retval

    End Function


    'select funktion //OK
    Public Function SQLSelect(ByVal strSQL As String, ByRef datTabelle As DataTable) As Boolean

        ' Starts as failure; the caller's table is only replaced once the adapter has been
        ' created.
        SQLSelect = False

        Try
            ' The adapter uses the shared connection; if it is closed, Fill opens and closes it
            ' itself, but normally DBLaden has already opened it.
            Dim myDataAdapter As New MySqlDataAdapter(strSQL, conn)

            ' The caller's reference is replaced by a fresh table before Fill, so rows from a
            ' table passed in earlier never mix with the new result. If Fill fails, the caller is
            ' left holding this new table with whatever Fill loaded before the error.
            datTabelle = New DataTable("Tabelle01")
            myDataAdapter.Fill(datTabelle)

            ' True only means the query ran; an empty result still returns True, so callers check
            ' Rows.Count separately, as DB_Update does.
            SQLSelect = True

        Catch ex As Exception
            If blnDebugModus = True Then
                MsgBox("Fehler :" & ex.ToString)
            End If
            SQLSelect = False
        End Try

    End Function

    '/////Globale DB-FUNKTIONEN/////
    'standard-backup machen-leitfunktion
    Public Function DB_Backup(ByVal strBackupDatei As String, ByVal strBeTaVersion As String, Optional ByVal strDatenbankName As String = "", Optional ByVal strBetriebsName As String = "") As Boolean

        ' Full backup: delegates to MakeMySQLBackup with the same arguments. An empty database
        ' name means the Datenbank property is used, and an empty company name means the stored
        ' one is kept.
        Return MakeMySQLBackup(strBackupDatei, strBeTaVersion, strDatenbankName, strBetriebsName)

    End Function


    Public Function DB_StammdatenBackup(ByVal strBackupDatei As String, ByVal strBeTaVersion As String, Optional ByVal strDatenbankName As String = "", Optional ByVal strBetriebsName As String = "") As Boolean

        ' Master-data backup: delegates to MakeMySQLStammdatenBackup, which writes the same file
        ' layout as the full backup but without the rows of taetigkeiten.
        Return MakeMySQLStammdatenBackup(strBackupDatei, strBeTaVersion, strDatenbankName, strBetriebsName)

    End Function


    ''' <summary>
    ''' Writes a complete SQL backup to sBackupFile. The order is: header resource with version,
    ''' host and creation time filled in; database resource; a TRENNUNG separator; then for each of
    ''' kulturstandorte, kulturen, material, personal, standorte, stdtaetigkeiten, taetigkeiten,
    ''' units, beta7 and system its resource text followed by one INSERT holding all of its rows.
    ''' Each table section has its own Try, so a failure in one table skips only that table's INSERT
    ''' and the file continues with the next. It returns False only when the file cannot be created
    ''' or a step outside those inner Try blocks throws.
    ''' </summary>
    Private Function MakeMySQLBackup(ByVal sBackupFile As String, ByVal strBeTaVersion As String, Optional ByVal strDatenbankName As String = "", Optional ByVal strBetriebsName As String = "") As Boolean

        'für Datensammlung
        Dim TmpFilter As String = ""
        ' Sort expression for DataTable.Select; each section sets it to that table's ID column so
        ' rows appear in ascending key order in the INSERT.
        Dim TmpSort As String = ""
        ' Rows of the current table after sorting; refilled for every table section.
        Dim RowArr() As DataRow
        ' Row count of the current table; the INSERT block is built only when it is above 0, so an
        ' empty table leaves just its resource text in the file.
        Dim lngRowArrAnz As Integer
        ' Shared by all table sections; each DatenSammeln call replaces it with a new table
        ' through SQLSelect, so rows of one table are not carried into the next section.
        Dim temptabelle As New DataTable

        ' An empty name argument falls back to the connected database, so the header names the
        ' database the data was read from.
        If strDatenbankName = "" Then
            strDatenbankName = strDatenbank
        End If

        Try

            ' Opening the writer replaces any existing file at that path. Once created, a failure
            ' in any later step that is not inside a table's own Try ends in the outer Catch and
            ' the method returns False.
            Dim mSW As New IO.StreamWriter(sBackupFile)

            Dim Acounter As Integer

            'Formatdatei laden und auslesen
            Dim strFormatDatei As String = My.Resources.MySQL_Backup_Kopf
            ' Fills the three header placeholders; the creation time is formatted by
            ' LaenderspezifischesDatum, so its text depends on that helper rather than on a fixed
            ' SQL format.
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<BETAVERSION>", strBeTaVersion)
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<HOST>", strServer)
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<ERSTELLUNGSZEIT>", Zusatzfunktionen.LaenderspezifischesDatum(Now))
            ' The resource text is split at carriage returns and each piece written with
            ' WriteLine's own line ending; a line feed following a carriage return stays at the
            ' start of the next piece.
            Dim TrennArr As String() = strFormatDatei.Split(vbCr)
            ' GetUpperBound(0) is the last index, so the loop writes every piece, including an
            ' empty last piece when the text ends in a carriage return.
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'Datenbankinfo einfügen
            strFormatDatei = My.Resources.MySQL_Backup_Datenbank
            ' Only the database name is substituted in this resource.
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<DATENBANKNAME>", strDatenbankName)
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'Trennung
            mSW.WriteLine("--")
            ' Separator written as SQL comment lines between the header and the first table
            ' section.
            mSW.WriteLine("-- TRENNUNG")
            mSW.WriteLine("--")
            mSW.WriteLine("")

            'Probenverteilung
            strFormatDatei = My.Resources.MySQL_Backup_Kulturstandorte
            ' Resource text for kulturstandorte, written before its data whether or not the data
            ' section below succeeds.
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten für Standortverteilung
            DatenSammelnStandortverteilung(temptabelle)
            TmpFilter = ""
            ' The trailing space in the sort string does not change the sort; DataTable.Select
            ' with an empty filter returns all rows in ascending KulturStandortID order.
            TmpSort = "KulturStandortID ASC "
            Try
                ' If the collected table has no KulturStandortID column, for example because the
                ' SELECT failed and the table is empty and has no schema, Select throws and the
                ' empty Catch below skips this table silently, whatever DebugModus is set to.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                ' GetUpperBound(0) is one less than the length, so adding 1 gives the row count;
                ' an empty array has upper bound -1 and gives 0.
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                ' Example: three rows give ReDim TrennArr(3), which creates indices 0 to 3: index
                ' 0 holds the INSERT head and indices 1 to 3 one value tuple each. Tuples 1 and 2
                ' end in "," and tuple 3 ends in ";", so the lines form one valid multi-row
                ' statement.
                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' The column list fixes the order in which values are appended below; adding
                    ' or moving a column means changing this list and the value lines together.
                    TrennArr(0) = "INSERT INTO `kulturstandorte` (`KulturStandortID`, `KulturID`, `StandortID`, `Flaeche`, `Beginn`, `Ende`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        ' Tuple Acounter is built from row Acounter - 1, because TrennArr index 0
                        ' is taken by the INSERT head while the rows start at 0.
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturStandortID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StandortID")) & ", "
                        ' Decimal values go through CSng2 and PunktAusKomma before being written
                        ' without quotes, so the number text in the file does not depend on the
                        ' machine's decimal comma setting.
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Flaeche"))) & ", "
                        ' CDate converts the value AuslesenRows returns; a value that cannot be
                        ' converted throws and, because no line is written until all tuples are
                        ' built, the whole INSERT for this table is dropped.
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Beginn"))) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Ende"))) & "', "
                        ' Text values are wrapped in single quotes after SQLText has escaped
                        ' backslashes and quotes inside them.
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        ' The change timestamp is formatted with MySQLDateTime, unlike Beginn and
                        ' Ende above, which keep only the date through MySQLDate.
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "LetzteAenderung"))) & "'"
                        TrennArr(Acounter) &= ")"
                        ' Only the last tuple ends with a semicolon; all earlier ones end with a
                        ' comma.
                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    ' Writing happens only after every tuple has been built, so an exception
                    ' during building leaves no partial INSERT in the file.
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                ' Blank line separating this table's data from the next resource text; it is
                ' skipped when the section throws.
                mSW.WriteLine("")

            Catch ex As Exception

            End Try

            'Kulturen
            strFormatDatei = My.Resources.MySQL_Backup_Kulturen
            ' Kulturen section: same pattern as above, sorted by KulturID; its empty Catch also
            ' skips the table without any message.
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für kulturen
            DatenSammelnKulturen(temptabelle)
            TmpFilter = ""
            TmpSort = "KulturID ASC "
            Try
                ' Rows come from SELECT * on kulturen via DatenSammelnKulturen; a failed SELECT
                ' leaves a table without KulturID and Select throws.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Thirteen columns; the value lines below append them in exactly this order.
                    TrennArr(0) = "INSERT INTO `kulturen` (`KulturID`, `Kulturname`, `Kuerzel`, `Barcode`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Kulturbeginn`, `Kulturende`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        ' Integer columns are passed through CInt2 and written unquoted.
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kulturname")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "

                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        ' Unlike kulturstandorte, these dates are read with AuslesenRowsDate
                        ' instead of CDate over AuslesenRows, so the handling of empty or invalid
                        ' values depends on that helper.
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.AuslesenRowsDate(RowArr, Acounter - 1, "Kulturbeginn")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.AuslesenRowsDate(RowArr, Acounter - 1, "Kulturende")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        ' LetzteAenderung is read with AuslesenRowsDateTime here, while
                        ' kulturstandorte and taetigkeiten read it with CDate.
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        ' Same end-of-statement rule as kulturstandorte: semicolon after the last
                        ' tuple, comma after every other.
                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")

            Catch ex As Exception

            End Try

            'Material
            strFormatDatei = My.Resources.MySQL_Backup_Material
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Material
            DatenSammelnMaterial(temptabelle)
            ' From the material section onward, each table's Catch shows the exception in debug
            ' mode before moving on to the next table.
            TmpFilter = ""
            TmpSort = "MaterialID ASC "
            Try
                ' Sorted by MaterialID; an empty material table writes only its resource text and
                ' a blank line.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Twelve columns including PSM and UnitID, both written as integers below.
                    TrennArr(0) = "INSERT INTO `material` (`MaterialID`, `MaterialName`, `Kuerzel`, `PSM`, `Barcode`, `UeberID`, `Gliederungspunkt`, `UnitID`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "MaterialID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "MaterialName")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        ' PSM is written through CInt2, so whatever the stored value is, it
                        ' appears as an integer in the file.
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "PSM")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Personal
            strFormatDatei = My.Resources.MySQL_Buckup_Personal
            ' Personal section; the resource property is named MySQL_Buckup_Personal and is used
            ' under that name.
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Personal
            DatenSammelnPersonal(temptabelle)
            TmpFilter = ""
            TmpSort = "PersonalID ASC "
            Try
                ' Rows are sorted by PersonalID ascending.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Fifteen columns; Passwort comes last, after LetzteAenderung, which is why
                    ' the LetzteAenderung line below ends with a comma.
                    TrennArr(0) = "INSERT INTO `personal` (`PersonalID`, `Name`, `Vorname`, `Kuerzel`, `Personalnummer`, `BeTaStatus`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Barcode`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`, `Passwort`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "PersonalID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Name")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Vorname")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Personalnummer")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "BeTaStatus")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "', "
                        ' The stored Passwort value is written into the backup file as quoted
                        ' text, so the file contains it as kept in the database.
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Passwort")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Standorte
            strFormatDatei = My.Resources.MySQL_Backup_Standorte
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Standorte
            DatenSammelnStandorte(temptabelle)
            TmpFilter = ""
            TmpSort = "StandortID ASC "
            Try
                ' Standorte rows sorted by StandortID; Flaeche is the only decimal column in this
                ' table.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    TrennArr(0) = "INSERT INTO `standorte` (`StandortID`, `Standortname`, `Kuerzel`, `Barcode`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Flaeche`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StandortID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Standortname")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        ' Same decimal treatment as in kulturstandorte: CSng2, then PunktAusKomma,
                        ' written unquoted.
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Flaeche"))) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'StdTaetigkeiten 
            strFormatDatei = My.Resources.MySQL_Backup_StdTaetigkeiten
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Standardtaetigkeiten
            DatenSammelnStdTaetigkeiten(temptabelle)
            TmpFilter = ""
            TmpSort = "StdTaetigkeitID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' The INSERT names the column taetigkeiten in lowercase while the value below
                    ' is read from the row as Taetigkeiten; DataRow column lookup by name is
                    ' case-insensitive unless two columns differ only in case.
                    TrennArr(0) = "INSERT INTO `stdtaetigkeiten` (`StdTaetigkeitID`, `taetigkeiten`, `Kuerzel`, `Barcode`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StdTaetigkeitID")) & ", "
                        ' Read with the capitalized name; see the column list above.
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Taetigkeiten")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Taetigkeiten datenerhebung 
            strFormatDatei = My.Resources.MySQL_Backup_Taetigkeiten
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Taetigkeit
            DatenSammelnTaetigkeiten(temptabelle)
            TmpFilter = ""
            TmpSort = "TaetigkeitenID ASC "
            Try
                ' Rows of taetigkeiten sorted by TaetigkeitenID; this is the only table whose rows
                ' are written only by the full backup.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Sixteen columns; the five decimal columns MaterialMenge, Konzentration,
                    ' Wasser, Flaeche and Zeitdauer are written unquoted after CSng2 and
                    ' PunktAusKomma.
                    TrennArr(0) = "INSERT INTO `taetigkeiten` (`TaetigkeitenID`, `PersonalID`, `KulturID`, `StandortID`, `TaetigkeitID`, `MaterialID`, `MaterialMenge`, `Konzentration`, `Wasser`, `Datum`, `Flaeche`, `Zeitdauer`, `Bemerkung`, `EingabeID`, `ID`, `LetzteAenderung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "TaetigkeitenID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "PersonalID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StandortID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "TaetigkeitID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "MaterialID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "MaterialMenge"))) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Konzentration"))) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Wasser"))) & ", "
                        ' Datum goes through CDate like the kulturstandorte dates; one
                        ' unconvertible Datum drops the whole taetigkeiten INSERT.
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Datum"))) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Flaeche"))) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Zeitdauer"))) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkung")) & "', "
                        ' EingabeID is written as quoted text, not through CInt2 like the other ID
                        ' columns of this row.
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "EingabeID")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        ' LetzteAenderung again goes through CDate, so the same all-or-nothing
                        ' rule as Datum applies.
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "LetzteAenderung"))) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Units
            strFormatDatei = My.Resources.MySQL_Backup_Units
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Unitdaten
            DatenSammelnUnits(temptabelle)
            TmpFilter = ""
            TmpSort = "UnitID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Units has five columns; UnitKuerzel is written as text.
                    TrennArr(0) = "INSERT INTO `units` (`UnitID`, `UnitName`, `UnitKuerzel`, `ID`, `LetzteAenderung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitName")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitKuerzel")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'beta7-tabelle
            strFormatDatei = My.Resources.MySQL_Backup_beta7
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten holen
            DatenSammelnBeTa7(temptabelle)
            TmpFilter = ""
            TmpSort = "ID ASC "
            Try
                ' beta7 rows sorted by ID ascending.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Thirteen columns: six text columns with display names and six Anzeige
                    ' columns.
                    TrennArr(0) = "INSERT INTO `beta7` (`ID`, `strNeuerNamePersonal`, `strNeuerNameKultur`, `strNeuerNameStandorte`, `strNeuerNameTaetigkeiten`, `strNeuerNameMaterialeinsatz`, `strNeuerNameErlaeuterungen`, `AnzeigePersonal`, `AnzeigeKulturen`, `AnzeigeStandorte`, `AnzeigeTaetigkeiten`, `AnzeigeMaterial`, `AnzeigeErlaeuterung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNamePersonal")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameKultur")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameStandorte")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameTaetigkeiten")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameMaterialeinsatz")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameErlaeuterungen")) & "', "
                        ' The six Anzeige values are appended exactly as AuslesenRows returns
                        ' them, without CInt2 or quotes, so the text in the file is the row value
                        ' unchanged.
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigePersonal") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeKulturen") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeStandorte") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeTaetigkeiten") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeMaterial") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeErlaeuterung") & ""
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'system
            strFormatDatei = My.Resources.MySQL_Backup_system
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'system daten holen
            DatenSammelnSystem(temptabelle)
            TmpFilter = ""
            TmpSort = "ID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Four columns; intRFIDModus is one of the columns DB_Update adds for
                    ' version-0 databases.
                    TrennArr(0) = "INSERT INTO `system` (`ID`, `intBeTaBenutzung`, `strNameBetrieb`, `intRFIDModus`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & ", "
                        ' intBeTaBenutzung is written as read, without CInt2 or quotes.
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "intBeTaBenutzung") & ", "

                        ' A non-empty strBetriebsName replaces strNameBetrieb in every system row
                        ' of the backup; an empty one keeps each row's stored name. The database
                        ' itself is not changed.
                        If strBetriebsName = "" Then
                            TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNameBetrieb")) & "', "
                        Else
                            TrennArr(Acounter) &= "'" & SQLText(strBetriebsName) & "', "
                        End If

                        ' intRFIDModus is also written as read; it ends the tuple, so no separator
                        ' follows before the closing parenthesis.
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "intRFIDModus")
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            ' Closing flushes the writer; it is reached only when no exception escapes to the
            ' outer Catch, because the table sections handle their own errors.
            mSW.Close()

            ' True means the file was written through to the end; table sections that failed
            ' inside their own Try still count as success.
            Return True

        Catch ex As Exception
            ' Reached when the file cannot be created or a resource, header or separator write
            ' throws.
            If blnDebugModus = True Then
                MsgBox("Fehler :" & ex.ToString)
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Master-data backup with the same layout and helpers as MakeMySQLBackup, except that for
    ''' taetigkeiten only the resource text is written and no rows are collected. Also unlike the
    ''' full backup, errors in the kulturstandorte and kulturen sections are shown in debug mode.
    ''' Return values follow the same rule: False only when the outer Try fails.
    ''' </summary>
    Private Function MakeMySQLStammdatenBackup(ByVal sBackupFile As String, ByVal strBeTaVersion As String, Optional ByVal strDatenbankName As String = "", Optional ByVal strBetriebsName As String = "") As Boolean

        'für Datensammlung
        Dim TmpFilter As String = ""
        Dim TmpSort As String = ""
        Dim RowArr() As DataRow
        Dim lngRowArrAnz As Integer
        Dim temptabelle As New DataTable

        ' Same default as the full backup: an empty name uses the connected database.
        If strDatenbankName = "" Then
            strDatenbankName = strDatenbank
        End If

        Try

            ' Creates or overwrites sBackupFile in the same way as the full backup.
            Dim mSW As New IO.StreamWriter(sBackupFile)

            Dim Acounter As Integer

            'Formatdatei laden und auslesen
            Dim strFormatDatei As String = My.Resources.MySQL_Backup_Kopf
            ' The header uses the same resource and placeholders as the full backup, so the two
            ' files differ only in their table sections.
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<BETAVERSION>", strBeTaVersion)
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<HOST>", strServer)
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<ERSTELLUNGSZEIT>", Zusatzfunktionen.LaenderspezifischesDatum(Now))
            Dim TrennArr As String() = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'Datenbankinfo einfügen
            strFormatDatei = My.Resources.MySQL_Backup_Datenbank
            strFormatDatei = Zusatzfunktionen.Ersetze(strFormatDatei, "<DATENBANKNAME>", strDatenbankName)
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'Trennung
            mSW.WriteLine("--")
            mSW.WriteLine("-- TRENNUNG")
            mSW.WriteLine("--")
            mSW.WriteLine("")

            'Probenverteilung
            strFormatDatei = My.Resources.MySQL_Backup_Kulturstandorte
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten für Standortverteilung
            DatenSammelnStandortverteilung(temptabelle)
            TmpFilter = ""
            TmpSort = "KulturStandortID ASC "
            Try
                ' Same sorting and row-count steps as in the full backup for kulturstandorte.
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Same INSERT head and column order as the full backup; both copies must be
                    ' kept in step with the table layout.
                    TrennArr(0) = "INSERT INTO `kulturstandorte` (`KulturStandortID`, `KulturID`, `StandortID`, `Flaeche`, `Beginn`, `Ende`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturStandortID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StandortID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Flaeche"))) & ", "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Beginn"))) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Ende"))) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(CDate(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "LetzteAenderung"))) & "'"
                        TrennArr(Acounter) &= ")"
                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")

            Catch ex As Exception
                ' Here the kulturstandorte failure is reported in debug mode, whereas the full
                ' backup swallows it without a message.
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Kulturen
            strFormatDatei = My.Resources.MySQL_Backup_Kulturen
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für kulturen
            DatenSammelnKulturen(temptabelle)
            TmpFilter = ""
            TmpSort = "KulturID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    TrennArr(0) = "INSERT INTO `kulturen` (`KulturID`, `Kulturname`, `Kuerzel`, `Barcode`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Kulturbeginn`, `Kulturende`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "KulturID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kulturname")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "

                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.AuslesenRowsDate(RowArr, Acounter - 1, "Kulturbeginn")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.AuslesenRowsDate(RowArr, Acounter - 1, "Kulturende")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")

            Catch ex As Exception
                ' Kulturen failures are also shown in debug mode in this backup.
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Material
            strFormatDatei = My.Resources.MySQL_Backup_Material
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Material
            DatenSammelnMaterial(temptabelle)
            TmpFilter = ""
            TmpSort = "MaterialID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Material columns and value order match the full backup.
                    TrennArr(0) = "INSERT INTO `material` (`MaterialID`, `MaterialName`, `Kuerzel`, `PSM`, `Barcode`, `UeberID`, `Gliederungspunkt`, `UnitID`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "MaterialID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "MaterialName")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "PSM")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Personal
            strFormatDatei = My.Resources.MySQL_Buckup_Personal
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Personal
            DatenSammelnPersonal(temptabelle)
            TmpFilter = ""
            TmpSort = "PersonalID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Personal is exported with the same fifteen columns, including Passwort.
                    TrennArr(0) = "INSERT INTO `personal` (`PersonalID`, `Name`, `Vorname`, `Kuerzel`, `Personalnummer`, `BeTaStatus`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Barcode`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`, `Passwort`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "PersonalID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Name")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Vorname")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Personalnummer")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "BeTaStatus")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Passwort")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Standorte
            strFormatDatei = My.Resources.MySQL_Backup_Standorte
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Standorte
            DatenSammelnStandorte(temptabelle)
            TmpFilter = ""
            TmpSort = "StandortID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Standorte columns and value order match the full backup.
                    TrennArr(0) = "INSERT INTO `standorte` (`StandortID`, `Standortname`, `Kuerzel`, `Barcode`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Flaeche`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"
                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StandortID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Standortname")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.PunktAusKomma(Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Flaeche"))) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'StdTaetigkeiten 
            strFormatDatei = My.Resources.MySQL_Backup_StdTaetigkeiten
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Standardtaetigkeiten
            DatenSammelnStdTaetigkeiten(temptabelle)
            TmpFilter = ""
            TmpSort = "StdTaetigkeitID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Same lowercase taetigkeiten column name as in the full backup, filled from
                    ' the Taetigkeiten row value.
                    TrennArr(0) = "INSERT INTO `stdtaetigkeiten` (`StdTaetigkeitID`, `taetigkeiten`, `Kuerzel`, `Barcode`, `UeberID`, `Gliederungspunkt`, `Anzeige`, `Bemerkungen`, `Aktuell`, `ID`, `LetzteAenderung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "StdTaetigkeitID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Taetigkeiten")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Kuerzel")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Barcode")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UeberID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Gliederungspunkt")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Anzeige")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Bemerkungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "Aktuell")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'Taetigkeiten datenerhebung 
            strFormatDatei = My.Resources.MySQL_Backup_Taetigkeiten
            ' Only the taetigkeiten resource text is written; DatenSammelnTaetigkeiten is not
            ' called, so no activity rows appear in this file.
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'Units
            strFormatDatei = My.Resources.MySQL_Backup_Units
            ' Units follow directly after the taetigkeiten resource text, with no blank line in
            ' between, because no data section was written for taetigkeiten.
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten sammeln für Unitdaten
            DatenSammelnUnits(temptabelle)
            TmpFilter = ""
            TmpSort = "UnitID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' Units columns and value order match the full backup.
                    TrennArr(0) = "INSERT INTO `units` (`UnitID`, `UnitName`, `UnitKuerzel`, `ID`, `LetzteAenderung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitName")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "UnitKuerzel")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & "', "
                        TrennArr(Acounter) &= "'" & Zusatzfunktionen.MySQLDateTime(Zusatzfunktionen.AuslesenRowsDateTime(RowArr, Acounter - 1, "LetzteAenderung")) & "'"
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'beta7-tabelle
            strFormatDatei = My.Resources.MySQL_Backup_beta7
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'daten holen
            DatenSammelnBeTa7(temptabelle)
            TmpFilter = ""
            TmpSort = "ID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' beta7 is exported exactly as in the full backup, Anzeige values unconverted.
                    TrennArr(0) = "INSERT INTO `beta7` (`ID`, `strNeuerNamePersonal`, `strNeuerNameKultur`, `strNeuerNameStandorte`, `strNeuerNameTaetigkeiten`, `strNeuerNameMaterialeinsatz`, `strNeuerNameErlaeuterungen`, `AnzeigePersonal`, `AnzeigeKulturen`, `AnzeigeStandorte`, `AnzeigeTaetigkeiten`, `AnzeigeMaterial`, `AnzeigeErlaeuterung`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & ", "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNamePersonal")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameKultur")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameStandorte")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameTaetigkeiten")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameMaterialeinsatz")) & "', "
                        TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNeuerNameErlaeuterungen")) & "', "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigePersonal") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeKulturen") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeStandorte") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeTaetigkeiten") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeMaterial") & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "AnzeigeErlaeuterung") & ""
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            'system
            strFormatDatei = My.Resources.MySQL_Backup_system
            TrennArr = strFormatDatei.Split(vbCr)
            For Acounter = 0 To TrennArr.GetUpperBound(0)
                mSW.WriteLine(TrennArr(Acounter))
            Next

            'system daten holen
            DatenSammelnSystem(temptabelle)
            TmpFilter = ""
            TmpSort = "ID ASC "
            Try
                RowArr = temptabelle.Select(TmpFilter, TmpSort)
                lngRowArrAnz = RowArr.GetUpperBound(0) + 1

                If lngRowArrAnz > 0 Then
                    'Insert - Anweisung aufbauen
                    ReDim TrennArr(lngRowArrAnz)
                    ' system is exported as in the full backup, including the company name
                    ' override.
                    TrennArr(0) = "INSERT INTO `system` (`ID`, `intBeTaBenutzung`, `strNameBetrieb`, `intRFIDModus`) VALUES"

                    'loop
                    For Acounter = 1 To lngRowArrAnz
                        'probe-datensatz
                        TrennArr(Acounter) = "("
                        TrennArr(Acounter) &= Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "ID")) & ", "
                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "intBeTaBenutzung") & ", "

                        ' As in the full backup, a non-empty strBetriebsName replaces the stored
                        ' name in every system row of the file.
                        If strBetriebsName = "" Then
                            TrennArr(Acounter) &= "'" & SQLText(Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "strNameBetrieb")) & "', "
                        Else
                            TrennArr(Acounter) &= "'" & SQLText(strBetriebsName) & "', "
                        End If

                        TrennArr(Acounter) &= Zusatzfunktionen.AuslesenRows(RowArr, Acounter - 1, "intRFIDModus")
                        TrennArr(Acounter) &= ")"

                        If Acounter = lngRowArrAnz Then
                            TrennArr(Acounter) &= ";"
                        Else
                            TrennArr(Acounter) &= ","
                        End If
                    Next
                    For Acounter = 0 To TrennArr.GetUpperBound(0)
                        mSW.WriteLine(TrennArr(Acounter))
                    Next
                End If

                mSW.WriteLine("")
            Catch ex As Exception
                If blnDebugModus = True Then
                    MsgBox("Fehler :" & ex.ToString)
                End If
            End Try

            ' Closed only on the success path, as in the full backup.
            mSW.Close()

            Return True

        Catch ex As Exception
            If blnDebugModus = True Then
                MsgBox("Fehler :" & ex.ToString)
            End If
            ' False only when the outer Try fails; errors in single tables still give True.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the UTF-8 encoding of strData; passing Nothing makes Encoding.GetBytes throw
    ''' ArgumentNullException, which this method does not catch.
    ''' </summary>
    Public Function StringAsUtf8Bytes(ByVal strData As String) As Byte()

        Dim Utf8Bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strData)
        Return Utf8Bytes

    End Function

    'Textwert für SQL-Anweisung maskieren
    Private Function SQLText(ByVal strWert As String) As String

        ' Nothing becomes an empty string, so the quoted value in the INSERT reads as an empty
        ' text.
        If strWert Is Nothing Then
            Return ""
        End If
        ' Backslashes are doubled first and single quotes escaped afterwards; in the other order
        ' the backslash added before each quote would be doubled again. Example: a\b'c becomes
        ' a\\b'c and then a\\b\'c, which fits between the single quotes the backup lines place
        ' around it.
        Return Replace(Replace(strWert, "\", "\\"), "'", "\'")

    End Function

    'Datenerhebung für Standortverteilung
    Private Sub DatenSammelnStandortverteilung(ByRef dtaUebergabe As DataTable)

        ' Holds the SQL text handed to SQLSelect; despite its name, it is a complete query, not a
        ' filter.
        Dim tempfilter As String = ""

        tempfilter = "Select * from kulturstandorte"
        'Datensammlung für Standortzuweisung
        SQLSelect(tempfilter, dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Public unlike the other collectors; fills the passed table with SELECT * FROM kulturen. The
    ''' SQLSelect result is discarded, so a caller sees a failure only as a table without rows or
    ''' columns.
    ''' </summary>
    Public Sub DatenSammelnKulturen(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * From kulturen ", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all personal rows including Passwort into the passed table; a failed query is visible
    ''' only through an empty table.
    ''' </summary>
    Private Sub DatenSammelnPersonal(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * From personal", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all material rows; on failure the backup's later Select on MaterialID throws and the
    ''' section is skipped.
    ''' </summary>
    Private Sub DatenSammelnMaterial(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * From material", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all standorte rows for the backup's standorte section.
    ''' </summary>
    Private Sub DatenSammelnStandorte(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * From standorte", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all stdtaetigkeiten rows; the backup reads their Taetigkeiten column.
    ''' </summary>
    Private Sub DatenSammelnStdTaetigkeiten(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * From stdtaetigkeiten", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all taetigkeiten rows; called only by the full backup.
    ''' </summary>
    Private Sub DatenSammelnTaetigkeiten(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * from taetigkeiten", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all units rows for both backups.
    ''' </summary>
    Private Sub DatenSammelnUnits(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * From units", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Loads all beta7 rows, whose Anzeige columns the backups write unconverted.
    ''' </summary>
    Private Sub DatenSammelnBeTa7(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * from beta7", dtaUebergabe)

    End Sub

    ''' <summary>
    ''' Runs the same query DB_Update uses for the version check, here to export all system rows.
    ''' </summary>
    Private Sub DatenSammelnSystem(ByRef dtaUebergabe As DataTable)

        SQLSelect("Select * from system", dtaUebergabe)

    End Sub

End Class
