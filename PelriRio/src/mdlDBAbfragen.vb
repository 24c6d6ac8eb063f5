' Reads and prepares data for the rest of the program through the shared `DB_Connection` and the
' connection settings in `mdlVariablen`. `DB_VerbindungsAufbau` must succeed before any query here
' returns rows. After that, the `DatenSammeln*` routines fill a caller-supplied `DataTable`,
' choosing one of two table sets by `blnProdisModus`. The RFID lookups and the two settings
' readers convert single rows into `clsUser`, `clsKategorienDaten` and `clsBeTaEinstellungen`
' objects, using defaults when the query or row is missing.
Imports BrateLor

Module mdlDBAbfragen

    ''' <summary>
    ''' One helper instance shared by every routine below that converts row values (`AuslesenRows`,
    ''' `AuslesenRow`, `CInt2`, `CBool2`).
    ''' </summary>
    Private Zusatzfunktionen As New clsZusatz

#Region "DB-Verbindungsstuff"

    ' ---Welche Funktionen stehen drin
    ' DB_VerbindungsAufbau
    ' DB_Schliessen
    ' - DatenSammelnPersonal
    ' - DatenSammelnKulturen
    ' - DatenSammelnStandorte
    ' -- DatenSammelnStandortVerteilung
    ' - DatenSammelnTaetigkeiten
    ' - DatenSammelnMaterial
    ' - DatenSammelnVerpackungseinheiten
    ' - KulturHatBestimmtenStandort
    ' - Standortname fuer ID lesen
    Public Function DB_VerbindungsAufbau() As Boolean

        ' Starts as False, so any `intDBArt` other than 1, including the default 0, returns False.
        Dim DBVerbindungOK As Boolean = False

        ' Only case 1 opens a connection. For 2, 3 and any other value, `blnDBVerbindungOK` keeps
        ' whatever value it had before the call.
        Select Case intDBArt
            Case 1 ' globale BeTa7-DB
                DB_Connection.DBArt = 1
                ' The connection parameters are copied from module-level globals, so those must be
                ' filled before this function runs.
                DB_Connection.Server = strServer
                DB_Connection.Port = strPort
                DB_Connection.User = strUser
                DB_Connection.Passwort = strPasswort
                DB_Connection.Datenbank = strDatenbank

                ' The result of `DBLaden` becomes both the return value and the global flag that
                ' other code can test.
                If DB_Connection.DBLaden(False) = True Then
                    DBVerbindungOK = True
                    blnDBVerbindungOK = True
                Else
                    blnDBVerbindungOK = False
                End If

            Case 2 ' Access-DB
            Case 3 ' txt-Dateien
        End Select

        Return DBVerbindungOK

    End Function

    Public Sub DB_Schliessen()
        ' The flag is cleared before `DBSchliessen` runs, so it reads False even if closing fails.
        blnDBVerbindungOK = False
        DB_Connection.DBSchliessen()
    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    Public Sub DatenSammelnPersonal(ByRef dtaUebergabe As DataTable)

        ' Any exception from the query is caught and dropped, so the caller receives the table in
        ' whatever state `SQLSelect` left it.
        Try
            ' `blnProdisModus` switches between the two table sets, here `personal` or the active
            ' rows of `Staff`.
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From personal", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Staff Where IsActive = 1", dtaUebergabe)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    Public Sub DatenSammelnKulturen(ByRef dtaUebergabe As DataTable)

        Try
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From kulturen ", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from OCultures", dtaUebergabe)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    Public Sub DatenSammelnKulturen2(ByRef dtaUebergabe As DataTable)

        Try
            ' Only the `blnProdisModus` branch queries, joining `ICultures` to its parent
            ' `OCultures` row. In the other mode the passed table stays unchanged.
            If blnProdisModus = False Then
            Else
                DB_Connection.SQLSelect("Select * from ICultures, OCultures where ICultures.FK_OCultures = OCultures.PK", dtaUebergabe)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    Public Sub DatenSammelnStandorte(ByRef dtaUebergabe As DataTable)

        Try
            ' In `blnProdisModus` nothing is queried and the passed table stays as it was.
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From standorte", dtaUebergabe)
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns one row per culture-location entry with the location name joined in; the columns
    ''' match the fields of `StandortverteilungTyp`.
    ''' </summary>
    Public Sub DatenSammelnStandortverteilung(ByRef dtaUebergabe As DataTable)
        Dim strSQL As String = ""

        ' There is no `Try` here, so an exception from `SQLSelect` reaches the caller. In
        ' `blnProdisModus` nothing happens.
        If blnProdisModus = False Then
            strSQL = "Select kulturstandorte.KulturStandortID,kulturstandorte.KulturID,kulturstandorte.StandortID,kulturstandorte.Flaeche,kulturstandorte.Beginn,kulturstandorte.Ende,kulturstandorte.ID,standorte.Standortname from kulturstandorte,standorte Where kulturstandorte.StandortID = standorte.StandortID"

            DB_Connection.SQLSelect(strSQL, dtaUebergabe)
        Else
        End If

    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    Public Sub DatenSammelnTaetigkeiten(ByRef dtaUebergabe As DataTable)

        Try
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From stdtaetigkeiten", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Jobs Where IsActive = 1", dtaUebergabe)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    ''' <remarks>
    ''' Nur fuer einfache Listen!
    ''' </remarks>
    Public Sub DatenSammelnMaterial(ByRef dtaUebergabe As DataTable)

        Try
            If blnProdisModus = False Then
                ' The join through `UnitID` adds the unit columns to each material row, which
                ' gives the "simple list" form the remarks describe.
                DB_Connection.SQLSelect("Select * From material,units Where material.UnitID=units.UnitID", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Resources", dtaUebergabe)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Kapselt Funktion Select Feldnamen From Tabelle
    ''' </summary>
    ''' <param name="dtaUebergabe">DataTable, welches die Daten aufnimmt</param>
    ''' <remarks>
    ''' Erstellen einer Liste zum Zuweisen der Textwerte
    ''' </remarks>
    Public Sub DatenSammelnMaterial2(ByRef dtaUebergabe As DataTable)

        Try
            ' Only the `blnProdisModus` branch fills the table, with the plain `units` list.
            If blnProdisModus = False Then
            Else
                DB_Connection.SQLSelect("Select * From units", dtaUebergabe)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub DatenSammelnVerpackungseinheiten(ByRef dtaUebergabe As DataTable)

        Try
            ' Sorted by `UnitName`. In `blnProdisModus` the table is left untouched.
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From units Order by UnitName", dtaUebergabe)
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Function KulturHatBestimmtenStandort(ByVal KulturID As Integer, ByVal StandortID As Integer, ByVal Datum As Date) As Boolean
        ' Returns True for every culture, location and date, since the arguments are not used.
        Dim StandortOK As Boolean = True

        Return StandortOK

    End Function

    ''' <param name="KulturID">ID aus OKulturen</param>
    ''' <param name="StandortID">ID vom Standort</param>
    ''' <param name="Datum">Erntedatum</param>
    Public Function BelegteFlaeche(ByVal KulturID As Integer, ByVal StandortID As Integer, ByVal Datum As Date) As Integer

        ' Returns 0 for any input.
        Dim Flaeche As Integer = 0

        Return Flaeche

    End Function

    ''' <param name="ID">ID vom Standort</param>
    Public Function StandortNamen(ByVal ID As Integer) As String
        Dim Name As String
        ' The same fixed text is returned for every `ID`.
        Name = "Standort-Name aus DB-Abfrage"

        Return Name
    End Function

    ''' <param name="ID">ID von der Taetigkeit</param>
    Public Function TaetigkeitsNamen(ByVal ID As Integer) As String
        Dim Name As String
        ' The same fixed text is returned for every `ID`.
        Name = "Tätigkeiten-Name aus DB-Abfrage"

        Return Name
    End Function

#End Region

    Public Sub KategorienDatenAusDBLesen(ByRef KategorienDaten As clsKategorienDaten)

        Dim intAnz As Integer = 0
        Dim dtaTemp As New DataTable

        ' Only the first row of `beta7` is read. If the query succeeds but returns no rows,
        ' `KategorienDaten` is left completely unchanged.
        If DB_Connection.SQLSelect("Select * from beta7", dtaTemp) = True Then
            If dtaTemp.Rows.Count > 0 Then
                ' Each display name is taken from the database when it is non-empty, otherwise
                ' from the bundled resource text.
                If dtaTemp.Rows(0)("strNeuerNamePersonal") <> "" Then
                    KategorienDaten.PersonalName = dtaTemp.Rows(0)("strNeuerNamePersonal")
                Else
                    KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
                End If
                If dtaTemp.Rows(0)("strNeuerNameKultur") <> "" Then
                    KategorienDaten.KulturenName = dtaTemp.Rows(0)("strNeuerNameKultur")
                Else
                    KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
                End If
                If dtaTemp.Rows(0)("strNeuerNameStandorte") <> "" Then
                    KategorienDaten.StandorteName = dtaTemp.Rows(0)("strNeuerNameStandorte")
                Else
                    KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
                End If
                If dtaTemp.Rows(0)("strNeuerNameTaetigkeiten") <> "" Then
                    KategorienDaten.TaetigkeitenName = dtaTemp.Rows(0)("strNeuerNameTaetigkeiten")
                Else
                    KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
                End If
                If dtaTemp.Rows(0)("strNeuerNameMaterialeinsatz") <> "" Then
                    KategorienDaten.MaterialName = dtaTemp.Rows(0)("strNeuerNameMaterialeinsatz")
                Else
                    KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
                End If
                If dtaTemp.Rows(0)("strNeuerNameErlaeuterungen") <> "" Then
                    KategorienDaten.BemerkungenName = dtaTemp.Rows(0)("strNeuerNameErlaeuterungen")
                Else
                    KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
                End If
                ' The display flags are inverted: a stored 0 means show (True), any other value
                ' means hide.
                If dtaTemp.Rows(0)("AnzeigePersonal") = 0 Then
                    KategorienDaten.AnzeigePersonal = True
                Else
                    KategorienDaten.AnzeigePersonal = False
                End If
                If dtaTemp.Rows(0)("AnzeigeKulturen") = 0 Then
                    KategorienDaten.AnzeigeKulturen = True
                Else
                    KategorienDaten.AnzeigeKulturen = False
                End If
                ' Locations are always hidden in `blnProdisModus`, whatever the stored value is.
                If (dtaTemp.Rows(0)("AnzeigeStandorte") = 0) And (blnProdisModus = False) Then
                    KategorienDaten.AnzeigeStandorte = True
                Else
                    KategorienDaten.AnzeigeStandorte = False
                End If
                If dtaTemp.Rows(0)("AnzeigeTaetigkeiten") = 0 Then
                    KategorienDaten.AnzeigeTaetigkeiten = True
                Else
                    KategorienDaten.AnzeigeTaetigkeiten = False
                End If
                If dtaTemp.Rows(0)("AnzeigeMaterial") = 0 Then
                    KategorienDaten.AnzeigeMaterial = True
                Else
                    KategorienDaten.AnzeigeMaterial = False
                End If
                If dtaTemp.Rows(0)("AnzeigeErlaeuterung") = 0 Then
                    KategorienDaten.AnzeigeBemerkungen = True
                Else
                    KategorienDaten.AnzeigeBemerkungen = False
                End If
            End If
        Else
            ' When the query fails, only the names fall back to resource texts. All `Anzeige*`
            ' flags keep their previous values.
            KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
            KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
            KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
            KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
            KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
            KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
        End If

    End Sub

    Public Function PersonalNameAusRFID(strRFID As String) As String
        Dim dtaTemp As New DataTable
        Dim Rws() As DataRow
        Dim strSuche As String = ""
        Dim strSort As String = ""
        Dim intAnz As Integer = 0

        ' The result stays empty if `dtaTemp.Select` throws or any later exception is swallowed.
        PersonalNameAusRFID = ""

        If strRFID = "" Then
            PersonalNameAusRFID = "kein RFID-Chip gefunden!"
        Else
            Try
                ' Backslashes and single quotes are doubled before embedding, and the trailing `%`
                ' makes this a prefix match. For example, chip "04A1" matches an ID of "04A1FF"
                ' but not "X04A1". Only rows with `Aktuell` = 1 are searched.
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1 And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''") & "%'", dtaTemp)

                ' Rows with `PersonalID` 1000 are excluded, and the rest are sorted so that, when
                ' several IDs share the prefix, the alphabetically first by surname, then first
                ' name, is used.
                strSuche = "PersonalID <> 1000"
                strSort = "Name ASC, Vorname ASC"

                Try
                    Rws = dtaTemp.Select(strSuche, strSort)
                Catch exALL As Exception
                    Exit Function
                End Try

                ' `GetUpperBound(0)` is -1 for an empty array, so no match gives a count of 0.
                intAnz = Rws.GetUpperBound(0) + 1

                If intAnz > 0 Then
                    ' The result is first name, a space, then surname, taken from the first sorted
                    ' row.
                    PersonalNameAusRFID = Zusatzfunktionen.AuslesenRows(Rws, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(Rws, 0, "Name")
                Else
                    PersonalNameAusRFID = "unbekannter RFID-Code!"
                End If

            Catch exALL As Exception
            End Try
        End If
    End Function

    ''' <summary>
    ''' Uses the same query, filter and sort as `PersonalNameAusRFID`, but copies the first match
    ''' into `User` instead of building a name.
    ''' </summary>
    Public Function UserAusRFID(strRFID As String, ByRef User As clsUser) As String
        Dim dtaTemp As New DataTable
        Dim Rws() As DataRow
        Dim strSuche As String = ""
        Dim strSort As String = ""
        Dim intAnz As Integer = 0

        ' Remains empty when a user is found. A failed lookup sets an error text.
        UserAusRFID = ""

        If strRFID = "" Then
            UserAusRFID = "kein RFID-Chip gefunden!"
        Else
            Try
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1 And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''") & "%'", dtaTemp)

                strSuche = "PersonalID <> 1000"
                strSort = "Name ASC, Vorname ASC"

                Try
                    Rws = dtaTemp.Select(strSuche, strSort)
                Catch exALL As Exception
                    ' Unlike `PersonalNameAusRFID`, a failed filter here returns an error text
                    ' rather than an empty string.
                    UserAusRFID = "Fehler beim Lesen der Personaldaten!"
                    Exit Function
                End Try

                intAnz = Rws.GetUpperBound(0) + 1

                If intAnz > 0 Then
                    ' `User` is written only on a match. On any failure its previous values
                    ' remain.
                    User.Name = Zusatzfunktionen.AuslesenRows(Rws, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(Rws, 0, "Name")
                    User.PersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(Rws, 0, "PersonalID"))
                    ' `BeTaStatus` is converted to a Boolean through `CBool2`, and that value
                    ' decides `IsAdmin`.
                    User.IsAdmin = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(Rws, 0, "BeTaStatus"))
                    User.Passwort = Zusatzfunktionen.AuslesenRows(Rws, 0, "Passwort")
                    User.ID = Zusatzfunktionen.AuslesenRows(Rws, 0, "ID")
                Else
                    UserAusRFID = "unbekannter RFID-Code!"
                End If

            Catch exALL As Exception
                UserAusRFID = "Fehler beim Lesen der Personaldaten!"
            End Try
        End If


    End Function

#Region "BeTa7Variablen"

    Public Sub SystemVariablenAusDBLesen(Einstellungen As clsBeTaEinstellungen)

        Dim intAnz As Integer = 0
        Dim dtaTemp As New DataTable
        Dim strTemp As String = ""
        Dim VersionNummer As New clsVersionsNummer

        ' Only the first row of `system` is read. If the query succeeds with no rows,
        ' `Einstellungen` stays unchanged.
        If DB_Connection.SQLSelect("Select * from system", dtaTemp) = True Then

            If dtaTemp.Rows.Count > 0 Then

                Einstellungen.BeTaBenutzung = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRow(dtaTemp.Rows(0), "intBeTaBenutzung"))

                Einstellungen.RFIDModus = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRow(dtaTemp.Rows(0), "intRFIDModus"))

                strTemp = Zusatzfunktionen.AuslesenRow(dtaTemp.Rows(0), "DBVersion")

                ' A value such as "3.12" gives major 3 and minor 12. Any parts after a second dot
                ' are ignored. A value without a dot becomes 0.0.
                If strTemp.Contains(".") = True Then
                    Dim strTeile() As String = strTemp.Split(".")

                    VersionNummer.HauptNummer = CInt(strTeile(0))
                    VersionNummer.NebenNummer = CInt(strTeile(1))

                    Einstellungen.DBVersion = VersionNummer
                Else
                    VersionNummer.HauptNummer = 0
                    VersionNummer.NebenNummer = 0

                    Einstellungen.DBVersion = VersionNummer
                End If

            End If
        Else
            'Probleme mit der DB
            Einstellungen.BeTaBenutzung = 2
            ' On a failed query RFID mode is switched off and the version is set to 0.0, alongside
            ' `BeTaBenutzung` 2.
            Einstellungen.RFIDModus = False
            Einstellungen.DBVersion = New clsVersionsNummer(0, 0)
        End If

    End Sub

#End Region

End Module
