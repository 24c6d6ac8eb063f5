' Runs the library's database queries through the shared DB_Connection, using the settings and
' flags kept in mdlVariablen. DB_VerbindungsAufbau hands the connection settings to DB_Connection
' and calls DBLaden, DB_Schliessen closes it again, and every other routine queries through that
' same object. The DatenSammeln routines fill a caller-supplied DataTable, and blnProdisModus
' chooses between two table schemas; several of them query in only one mode and leave the table
' untouched in the other. Date filters compare stored periods with today's date as returned by
' MySQLDate. The read routines copy the first row of beta7 or system into settings objects, and
' the RFID functions look staff up by chip code.
Option Strict Off
Option Explicit On

Imports System.Math
Imports BrateLor

Module mdlDBAbfragen
    ''' <summary>
    ''' One clsZusatz instance shared by every routine here for MySQLDate, AuslesenRow(s), CInt2 and
    ''' CBool2.
    ''' </summary>
    Private Zusatzfunktionen As New clsZusatz

    '*************************************************************************************
    ' DB verbinden
    '*************************************************************************************
    Public Function DB_VerbindungsAufbau() As Boolean
        Dim blnReturn As Boolean = False

        ' Only the value 1 copies settings and calls DBLaden; for any other intDBArt blnReturn
        ' stays False and blnDBVerbindungOK keeps whatever value it had before.
        Select Case intDBArt
            Case 1 'MySQL
                ' The settings are copied from the mdlVariablen fields on every call, so changed
                ' values take effect at the next connect.
                DB_Connection.DBArt = 1
                DB_Connection.Server = strServer
                DB_Connection.Port = strPort
                DB_Connection.User = strUser
                DB_Connection.Passwort = strPasswort
                DB_Connection.Datenbank = strDatenbank

                ' The DBLaden result drives both the return value and the global blnDBVerbindungOK
                ' that other code can test.
                If DB_Connection.DBLaden(False) = True Then
                    blnReturn = True
                    blnDBVerbindungOK = True
                Else
                    blnDBVerbindungOK = False
                End If
            Case 2
            Case 3 'PostgreSQL
        End Select

        DB_VerbindungsAufbau = blnReturn
    End Function

    '*************************************************************************************
    ' DB schliessen
    '*************************************************************************************
    Public Sub DB_Schliessen()
        ' The flag is cleared before DBSchliessen runs, so it already reads False even if closing
        ' throws.
        blnDBVerbindungOK = False
        DB_Connection.DBSchliessen()
    End Sub

    '*************************************************************************************
    ' daten sammeln
    '*************************************************************************************
    Public Sub DatenSammelnPersonal(ByRef dtaUebergabe As System.Data.DataTable)
        ' blnProdisModus picks the schema: personal filtered on Aktuell, or Staff filtered on
        ' IsActive. Any exception is caught and dropped without a message.
        Try
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Staff Where IsActive = 1", dtaUebergabe)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DatenSammelnKulturen(ByRef dtaUebergabe As System.Data.DataTable, Optional ByVal blnAlle As Boolean = False)
        Try
            If blnProdisModus = False Then
                ' Default filter: active cultures whose period covers today, i.e. Kulturbeginn on
                ' or before today and Kulturende on or after today or NULL. Example: begin last
                ' year, end NULL is kept; end yesterday is dropped unless Gliederungspunkt = 1.
                If blnAlle = False Then
                    ' The outer parentheses make Aktuell = 1 apply to both branches, so a
                    ' Gliederungspunkt row is kept regardless of its dates but only while active.
                    DB_Connection.SQLSelect("Select * From kulturen Where Aktuell = 1 And ((Kulturbeginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' And (Kulturende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' Or Kulturende IS NULL)) Or Gliederungspunkt = 1) ", dtaUebergabe)
                Else
                    DB_Connection.SQLSelect("Select * From kulturen Where Aktuell = 1", dtaUebergabe)
                End If
            Else
                ' In Prodis mode blnAlle has no effect and every OCultures row is returned.
                DB_Connection.SQLSelect("Select * from OCultures", dtaUebergabe)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DatenSammelnKulturen2(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            ' Only Prodis mode queries: each ICultures row is joined with its OCultures row
            ' through FK_OCultures. In the other mode the table is not touched.
            If blnProdisModus = False Then
            Else
                DB_Connection.SQLSelect("Select * from ICultures, OCultures where ICultures.FK_OCultures = OCultures.PK", dtaUebergabe)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Sub DatenSammelnKulturenModusI(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            If blnProdisModus = False Then
                Dim strSQL As String
                ' Keeps cultures with at least one kulturstandorte link whose Beginn/Ende range
                ' covers today. DISTINCT collapses a culture linked to several sites into a single
                ' row.
                strSQL = "SELECT DISTINCT kulturen.KulturID,Kulturname,Kulturbeginn,Kulturende,Beginn,Ende,Aktuell From kulturen,kulturstandorte WHERE kulturen.KulturID = kulturstandorte.KulturID And Aktuell = 1 And (Beginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' Or Ende IS NULL))"
                DB_Connection.SQLSelect(strSQL, dtaUebergabe)
            Else
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DatenSammelnKulturenStandortSpezifisch(ByRef dtaUebergabe As System.Data.DataTable, ByVal StandorteAuswahl As clsDatenAuswahl)
        Dim strSQL As String
        Dim strWhere As String = "("
        ' With no selected sites the Else branch below falls back to the plain culture date filter
        ' instead of the link table.
        If StandorteAuswahl.AnzahlDaten > 0 Then
            Dim i As Integer

            ' Items are read with indexes 1 to AnzahlDaten, and each adds one OR term. Example:
            ' keys 3 and 7 give "(kulturstandorte.StandortID = 3 Or kulturstandorte.StandortID = 7
            ' Or ".
            For i = 1 To StandorteAuswahl.AnzahlDaten
                strWhere = strWhere & "kulturstandorte.StandortID = " & CStr(StandorteAuswahl(i).Key) & " Or "
            Next

            ' Appending the Gliederungspunkt term closes the trailing "Or" and the opening
            ' parenthesis, so structural rows always pass the site test.
            strWhere = strWhere & "Gliederungspunkt = 1)"

            Try
                If blnProdisModus = False Then
                    ' The site OR group is ANDed with Aktuell and with the link's Beginn/Ende
                    ' range covering today.
                    strSQL = "SELECT DISTINCT kulturen.KulturID,Kulturname,Kulturbeginn,Kulturende,Beginn,Ende,UeberID,Gliederungspunkt,Aktuell From kulturen,kulturstandorte WHERE kulturen.KulturID = kulturstandorte.KulturID And Aktuell = 1 And " & strWhere & " And (Beginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' Or Ende IS NULL))"
                    DB_Connection.SQLSelect(strSQL, dtaUebergabe)
                Else
                End If
            Catch ex As Exception
            End Try
        Else
            Try
                If blnProdisModus = False Then
                    ' The same filter as DatenSammelnKulturen with blnAlle False: dates come from
                    ' kulturen itself, not from kulturstandorte.
                    DB_Connection.SQLSelect("Select * From kulturen Where Aktuell = 1 And ((Kulturbeginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' And (Kulturende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' Or Kulturende IS NULL)) Or Gliederungspunkt = 1) ", dtaUebergabe)
                Else
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    Public Sub DatenSammelnStandorte(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            If blnProdisModus = False Then
                ' Returns every active site with no date filter; Prodis mode leaves the table
                ' untouched.
                DB_Connection.SQLSelect("Select * From standorte Where Aktuell = 1", dtaUebergabe)
            Else
            End If
        Catch ex As Exception 'Falls irgendwas schiefgeht...  
        End Try
    End Sub

    Public Sub DatenSammelnStandorteModusI(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            If blnProdisModus = False Then
                Dim strSQL As String
                ' Mirrors DatenSammelnKulturenModusI for sites: only sites with a link active
                ' today, one row per site through DISTINCT.
                strSQL = "SELECT DISTINCT standorte.StandortID,Standortname,Beginn,Ende,Aktuell From standorte,kulturstandorte WHERE standorte.StandortID = kulturstandorte.StandortID And Aktuell = 1 And (Beginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' Or Ende IS NULL))"
                DB_Connection.SQLSelect(strSQL, dtaUebergabe)
            Else
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DatenSammelnStandorteKulturSpezifisch(ByRef dtaUebergabe As System.Data.DataTable, ByVal KulturenAuswahl As clsDatenAuswahl)
        Dim strSQL As String
        Dim strWhere As String = "("
        If KulturenAuswahl.AnzahlDaten > 0 Then
            Dim i As Integer

            ' Same OR-chain construction as the site-specific culture query, here on KulturID.
            ' Example: key 5 alone gives "(kulturstandorte.KulturID = 5 Or Gliederungspunkt = 1)".
            For i = 1 To KulturenAuswahl.AnzahlDaten
                strWhere = strWhere & "kulturstandorte.KulturID = " & CStr(KulturenAuswahl(i).Key) & " Or "
            Next

            strWhere = strWhere & "Gliederungspunkt = 1)"

            Try
                If blnProdisModus = False Then
                    ' Unlike the culture variant this selects Kuerzel and Barcode, and the link's
                    ' date range must cover today.
                    strSQL = "SELECT DISTINCT standorte.StandortID,Standortname,Kuerzel,Barcode,UeberID,Gliederungspunkt,Aktuell From standorte,kulturstandorte Where standorte.StandortID = kulturstandorte.StandortID And " & strWhere & " And Aktuell = 1 And (Beginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' Or Ende IS NULL))"
                    DB_Connection.SQLSelect(strSQL, dtaUebergabe)
                Else
                End If
            Catch ex As Exception  'Falls irgendwas schiefgeht...  
            End Try
        Else
            Try
                If blnProdisModus = False Then
                    ' The empty-selection fallback returns all active sites without any date
                    ' filter, unlike the culture counterpart.
                    DB_Connection.SQLSelect("Select * From standorte Where Aktuell = 1", dtaUebergabe)
                Else
                End If
            Catch ex As Exception  'Falls irgendwas schiefgeht...  
            End Try
        End If

    End Sub

    Public Sub DatenSammelnTaetigkeiten(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            If blnProdisModus = False Then
                ' The native table is stdtaetigkeiten filtered on Aktuell; Prodis mode uses Jobs
                ' filtered on IsActive.
                DB_Connection.SQLSelect("Select * From stdtaetigkeiten Where Aktuell = 1", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Jobs Where IsActive = 1", dtaUebergabe)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DatenSammelnMaterial(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            If blnProdisModus = False Then
                ' Active material rows are joined to units by UnitID, so material without a
                ' matching unit is left out.
                DB_Connection.SQLSelect("Select * From material,units Where material.Aktuell=1 And material.UnitID=units.UnitID", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Resources", dtaUebergabe)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DatenSammelnMaterial2(ByRef dtaUebergabe As System.Data.DataTable)
        Try
            If blnProdisModus = False Then
            Else
                ' Only Prodis mode queries, returning the whole units table.
                DB_Connection.SQLSelect("Select * From units", dtaUebergabe)
            End If
        Catch ex As Exception
        End Try
    End Sub

    '*************************************************************************************
    ' daten lesen
    '*************************************************************************************
    Public Sub KategorienDatenAusDBLesen(ByRef KategorienDaten As clsKategorienDaten)
        Dim iRow As Integer = 0
        Dim dtaKategorien As New System.Data.DataTable
        ' Reads the display names and visibility flags from the first row of beta7. If the query
        ' succeeds but returns no rows, KategorienDaten is left unchanged.
        If DB_Connection.SQLSelect("Select * from beta7", dtaKategorien) = True Then
            If dtaKategorien.Rows.Count > 0 Then

                With dtaKategorien
                    ' A non-empty stored name overrides the resource default; the same rule
                    ' repeats for each of the six categories.
                    If .Rows(0).Item("strNeuerNamePersonal") <> "" Then
                        KategorienDaten.PersonalName = .Rows(0).Item("strNeuerNamePersonal")
                    Else
                        KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
                    End If
                    If .Rows(0).Item("strNeuerNameKultur") <> "" Then
                        KategorienDaten.KulturenName = .Rows(0).Item("strNeuerNameKultur")
                    Else
                        KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
                    End If
                    If .Rows(0).Item("strNeuerNameStandorte") <> "" Then
                        KategorienDaten.StandorteName = .Rows(0).Item("strNeuerNameStandorte")
                    Else
                        KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
                    End If
                    If .Rows(0).Item("strNeuerNameTaetigkeiten") <> "" Then
                        KategorienDaten.TaetigkeitenName = .Rows(0).Item("strNeuerNameTaetigkeiten")
                    Else
                        KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
                    End If
                    If .Rows(0).Item("strNeuerNameMaterialeinsatz") <> "" Then
                        KategorienDaten.MaterialName = .Rows(0).Item("strNeuerNameMaterialeinsatz")
                    Else
                        KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
                    End If
                    If .Rows(0).Item("strNeuerNameErlaeuterungen") <> "" Then
                        KategorienDaten.BemerkungenName = .Rows(0).Item("strNeuerNameErlaeuterungen")
                    Else
                        KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
                    End If

                    'Anzeige on/off
                    If .Rows(0).Item("AnzeigePersonal") = 0 Then
                        ' The Anzeige columns are inverted: a stored 0 turns display on (True) and
                        ' any other value turns it off. The same rule holds for every flag below.
                        KategorienDaten.AnzeigePersonal = True
                    Else
                        KategorienDaten.AnzeigePersonal = False
                    End If
                    If .Rows(0).Item("AnzeigeKulturen") = 0 Then
                        KategorienDaten.AnzeigeKulturen = True
                    Else
                        KategorienDaten.AnzeigeKulturen = False
                    End If
                    ' Sites are shown only when the stored flag is 0 and Prodis mode is off.
                    If .Rows(0).Item("AnzeigeStandorte") = 0 And blnProdisModus = False Then
                        KategorienDaten.AnzeigeStandorte = True
                    Else
                        KategorienDaten.AnzeigeStandorte = False
                    End If
                    If .Rows(0).Item("AnzeigeTaetigkeiten") = 0 Then
                        KategorienDaten.AnzeigeTaetigkeiten = True
                    Else
                        KategorienDaten.AnzeigeTaetigkeiten = False
                    End If
                    If .Rows(0).Item("AnzeigeMaterial") = 0 Then
                        KategorienDaten.AnzeigeMaterial = True
                    Else
                        KategorienDaten.AnzeigeMaterial = False
                    End If
                    If .Rows(0).Item("AnzeigeErlaeuterung") = 0 Then
                        KategorienDaten.AnzeigeBemerkungen = True
                    Else
                        KategorienDaten.AnzeigeBemerkungen = False
                    End If
                End With
            End If
        Else
            ' When the query fails, only the names fall back to resource defaults; the Anzeige
            ' flags keep their previous values.
            KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
            KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
            KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
            KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
            KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
            KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
        End If
    End Sub

    Public Sub SystemVariablenAusDBLesen(ByVal Einstellungen As clsBeTaEinstellungen)
        Dim iRow As Integer = 0
        Dim dtaSystem As New System.Data.DataTable
        Dim strVersion As String = ""
        Dim DBVersion As New clsVersionsNummer

        ' Reads the first row of system; a successful query with no rows leaves Einstellungen
        ' unchanged.
        If DB_Connection.SQLSelect("Select * from system", dtaSystem) = True Then
            If dtaSystem.Rows.Count > 0 Then
                Einstellungen.BeTaBenutzung = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRow(dtaSystem.Rows(0), "intBeTaBenutzung"))
                Einstellungen.RFIDModus = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRow(dtaSystem.Rows(0), "intRFIDModus"))
                strVersion = Zusatzfunktionen.AuslesenRow(dtaSystem.Rows(0), "DBVersion")
                ' Only the first two dot-separated parts are used. Example: "7.3" gives 7 and 3,
                ' and "7.3.1" also gives 7 and 3.
                If strVersion.Contains(".") Then
                    ' CType turns the one-character string into the Char separator that Split
                    ' expects.
                    Dim strNummern() As String = strVersion.Split(CType(".", Char))
                    DBVersion.HauptNummer = CInt(strNummern(0))
                    DBVersion.NebenNummer = CInt(strNummern(1))
                    Einstellungen.DBVersion = DBVersion
                Else
                    ' A version without a dot is recorded as 0.0.
                    DBVersion.HauptNummer = 0
                    DBVersion.NebenNummer = 0
                    Einstellungen.DBVersion = DBVersion
                End If
            End If
        Else
            ' The defaults used when the system query fails.
            Einstellungen.BeTaBenutzung = 2
            Einstellungen.RFIDModus = False
            Einstellungen.DBVersion = New clsVersionsNummer(0, 0)
        End If
    End Sub

    Public Function PersonalNameAusRFID(ByVal strRFID As String) As String
        Dim dtaPersonal As New System.Data.DataTable
        Dim drwPersonal() As System.Data.DataRow

        Dim strSuche As String = ""
        Dim strSortierung As String = ""

        Dim intAnzahl As Integer = 0

        PersonalNameAusRFID = ""
        ' An empty code short-circuits to a message without querying.
        If strRFID = "" Then
            PersonalNameAusRFID = "kein RFID-Chip gefunden!"
        Else
            Try
                ' Doubling backslashes and single quotes keeps them literal inside the quoted
                ' pattern. The trailing % makes this a prefix match: every active ID starting with
                ' the code is returned.
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1 And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''") & "%'", dtaPersonal)
                ' PersonalID 1000 is excluded, and the rest are sorted by Name, then Vorname, so
                ' with several prefix matches the alphabetically first person wins.
                strSuche = "PersonalID <> 1000"
                strSortierung = "Name ASC, Vorname ASC"
                Try
                    drwPersonal = dtaPersonal.Select(strSuche, strSortierung)
                Catch ex As Exception
                    ' Leaving here returns the empty string set above.
                    Exit Function
                End Try
                ' GetUpperBound(0) is -1 for an empty array, so this gives 0 when nothing matched.
                intAnzahl = drwPersonal.GetUpperBound(0) + 1

                If intAnzahl > 0 Then
                    ' The result is "Vorname Name" from the first sorted row.
                    PersonalNameAusRFID = Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "Name")
                Else
                    PersonalNameAusRFID = "unbekannter RFID-Code!"
                End If
            Catch ex As Exception
            End Try
        End If
    End Function
    Public Function UserAusRFID(ByVal strRFID As String, ByRef User As clsUser) As String
        Dim dtaPersonal As New System.Data.DataTable
        Dim drwPersonal() As System.Data.DataRow

        Dim strSuche As String = ""
        Dim strSortierung As String = ""

        Dim intAnzahl As Integer = 0

        ' An empty return means success, or that an exception was caught; in the latter case User
        ' is left unchanged.
        UserAusRFID = ""
        If strRFID = "" Then
            UserAusRFID = "kein RFID-Chip gefunden!"
        Else
            Try
                ' Same prefix lookup, exclusion and sort as PersonalNameAusRFID.
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1 And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''") & "%'", dtaPersonal)
                strSuche = "PersonalID <> 1000"
                strSortierung = "Name ASC, Vorname ASC"
                Try
                    drwPersonal = dtaPersonal.Select(strSuche, strSortierung)
                Catch ex As Exception
                    Exit Function
                End Try
                intAnzahl = drwPersonal.GetUpperBound(0) + 1

                If intAnzahl > 0 Then
                    User.Name = Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "Name")
                    User.PersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "PersonalID"))
                    ' BeTaStatus is converted with CBool2 to decide IsAdmin.
                    User.IsAdmin = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "BeTaStatus"))
                    User.Passwort = Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "Passwort")
                    User.ID = Zusatzfunktionen.AuslesenRows(drwPersonal, 0, "ID")
                Else
                    UserAusRFID = "unbekannter RFID-Code!"
                End If
            Catch ex As Exception
            End Try
        End If
    End Function
End Module
