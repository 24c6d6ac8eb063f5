Imports BrateLor
Imports BeTa7_DB_Connector

'Datenbankarten, wie clsDB_Connector.DBArt sie kennt (1 = MySQL, 3 = Access)
Public Enum e_DB_Art
    MySQL = 1
    OLEDB = 2
    ACCESS = 3
End Enum

Module mdlDBAbfragen
    Private Zusatzfunktionen As New BrateLor.clsZusatz()

    Public Function DB_VerbindungsAufbau() As Boolean
        Dim lngZählerDBAntwort As Integer
        Dim blnDBLade As Boolean

        blnDBLade = 0
        Select Case intDBArt
            Case e_DB_Art.MySQL
                DB_Connection.DBArt = e_DB_Art.MySQL
                DB_Connection.Server = strServer
                DB_Connection.Port = strPort
                DB_Connection.User = strUser
                DB_Connection.Passwort = strPasswort
                DB_Connection.Datenbank = strDatenbank
                If DB_Connection.DBLaden(False) Then
                    blnDBLade = 1
                    blnDBVerbindungOK = True
                Else
                    blnDBVerbindungOK = False
                End If
            Case e_DB_Art.OLEDB
            Case e_DB_Art.ACCESS
        End Select
        DB_VerbindungsAufbau = blnDBLade
    End Function

    Public Sub DB_Schliessen()
        'DB-Connection schließen
        blnDBVerbindungOK = False

        DB_Connection.DBSchliessen()
    End Sub

    Public Sub KategorienDatenAusDBLesen(ByRef KategorienDaten As clsKategorienDaten)
        Dim intErgebnis As Integer
        Dim DBTable As DataTable
        Dim strSQL As String

        intErgebnis = 0
        DBTable = New DataTable

        strSQL = "Select * from beta7"
        If DB_Connection.SQLSelect(strSQL, DBTable) Then
            If DBTable.Rows.Count > 0 Then
                If DBTable.Rows(0).Item("strNeuerNamePersonal") <> "" Then
                    KategorienDaten.PersonalName = DBTable.Rows(0).Item("strNeuerNamePersonal")
                Else
                    KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
                End If
                If DBTable.Rows(0).Item("strNeuerNameKultur") <> "" Then
                    KategorienDaten.KulturenName = DBTable.Rows(0).Item("strNeuerNameKultur")
                Else
                    KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
                End If
                If DBTable.Rows(0).Item("strNeuerNameStandorte") <> "" Then
                    KategorienDaten.StandorteName = DBTable.Rows(0).Item("strNeuerNameStandorte")
                Else
                    KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
                End If
                If DBTable.Rows(0).Item("strNeuerNameTaetigkeiten") <> "" Then
                    KategorienDaten.TaetigkeitenName = DBTable.Rows(0).Item("strNeuerNameTaetigkeiten")
                Else
                    KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
                End If
                If DBTable.Rows(0).Item("strNeuerNameMaterialeinsatz") <> "" Then
                    KategorienDaten.MaterialName = DBTable.Rows(0).Item("strNeuerNameMaterialeinsatz")
                Else
                    KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
                End If
                If DBTable.Rows(0).Item("strNeuerNameErlaeuterungen") <> "" Then
                    KategorienDaten.BemerkungenName = DBTable.Rows(0).Item("strNeuerNameErlaeuterungen")
                Else
                    KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
                End If

                If DBTable.Rows(0).Item("AnzeigePersonal") = 0 Then
                    KategorienDaten.AnzeigePersonal = True
                Else
                    KategorienDaten.AnzeigePersonal = False
                End If
                If DBTable.Rows(0).Item("AnzeigeKulturen") = 0 Then
                    KategorienDaten.AnzeigeKulturen = True
                Else
                    KategorienDaten.AnzeigeKulturen = False
                End If
                If DBTable.Rows(0).Item("AnzeigeStandorte") = 0 And BeTaEinstellungen.ProdisModus = False Then
                    KategorienDaten.AnzeigeStandorte = True
                Else
                    KategorienDaten.AnzeigeStandorte = False
                End If
                If DBTable.Rows(0).Item("AnzeigeTaetigkeiten") = 0 Then
                    KategorienDaten.AnzeigeTaetigkeiten = True
                Else
                    KategorienDaten.AnzeigeTaetigkeiten = False
                End If
                If DBTable.Rows(0).Item("AnzeigeMaterial") = 0 Then
                    KategorienDaten.AnzeigeMaterial = True
                Else
                    KategorienDaten.AnzeigeMaterial = False
                End If
                If DBTable.Rows(0).Item("AnzeigeErlaeuterung") = 0 Then
                    KategorienDaten.AnzeigeBemerkungen = True
                Else
                    KategorienDaten.AnzeigeBemerkungen = False
                End If
            End If
        Else
            KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
            KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
            KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
            KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
            KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
            KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
        End If

    End Sub
    Public Sub SystemVariablenAusDBLesen()
        Dim lngAnz As Integer
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strMyVersion As String
        Dim MyVersionsNummer As clsVersionsNummer

        lngAnz = 0
        DBTable = New DataTable
        strMyVersion = ""
        MyVersionsNummer = New clsVersionsNummer()

        strSQL = "Select * from system"
        If DB_Connection.SQLSelect(strSQL, DBTable) Then
            If DBTable.Rows.Count > 0 Then
                BeTaEinstellungen.BeTaBenutzung = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRow(DBTable.Rows(0), "intBeTaBenutzung"))
                strNameBetrieb = Zusatzfunktionen.AuslesenRow(DBTable.Rows(0), "strNameBetrieb")
                BeTaEinstellungen.RFIDModus = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRow(DBTable.Rows(0), "intRFIDModus"))
                strMyVersion = Zusatzfunktionen.AuslesenRow(DBTable.Rows(0), "DBVersion")
                If strMyVersion.Contains(".") Then
                    Dim ArrDBVersion() As String = strMyVersion.Split(".")
                    With MyVersionsNummer
                        .HauptNummer = ArrDBVersion(0)
                        .NebenNummer = ArrDBVersion(1)
                        BeTaEinstellungen.DBVersion = MyVersionsNummer
                    End With
                Else
                    With MyVersionsNummer
                        .HauptNummer = 0
                        .NebenNummer = 0
                        BeTaEinstellungen.DBVersion = MyVersionsNummer
                    End With
                End If
            End If
        Else
            BeTaEinstellungen.BeTaBenutzung = 2
            strNameBetrieb = ""
            BeTaEinstellungen.RFIDModus = False
            BeTaEinstellungen.DBVersion = New clsVersionsNummer(0, 0)
        End If
    End Sub

    Public Sub SystemVariablenInDBSchreiben()
        Dim strSQL As String

        strSQL = ""
    End Sub

    'Zusammenstellung der Personaldaten aus der DB
    Public Function DatenSammelnPersonal() As DataTable
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String

        strSQL = ""
        strLesen = ""
        DBTable = New DataTable

        Try
            strSQL = "Select * " & _
            "From personal " & _
            "Where Aktuell = 1"
            strLesen = DB_Connection.SQLSelect(strSQL, DBTable)
        Catch ex As Exception

        End Try

        DatenSammelnPersonal = DBTable
    End Function

    Public Function PersonalNameAusRFID(ByVal strRFID As String) As String
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String
        Dim Rows() As DataRow
        Dim strFilter As String
        Dim strSort As String
        Dim lngAnz As Integer
        Dim strPersonalname As String

        strSQL = ""
        strLesen = ""
        strFilter = ""
        strSort = ""
        lngAnz = 0
        DBTable = New DataTable
        strPersonalname = ""

        If strRFID = "" Then
            strPersonalname = "kein RFID-Chip gefunden!"
            Return strPersonalname
        End If

        Try
            strSQL = "Select * " & _
                    "From personal " & _
                    "Where Aktuell = 1 " & _
                        "And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''") & "%'"
            strLesen = DB_Connection.SQLSelect(strSQL, DBTable)

            strFilter = "PersonalID <> 1000"
            strSort = "Name ASC, Vorname ASC"

            Try
                Rows = DBTable.Select(strFilter, strSort)
            Catch ex As Exception
                Return ex.Message
            End Try

            lngAnz = Rows.GetUpperBound(0) + 1

            If lngAnz > 0 Then
                strPersonalname = Zusatzfunktionen.AuslesenRows(Rows, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(Rows, 0, "Name")
            Else
                strPersonalname = "unbekannter RFID-Code!"
            End If

        Catch ex As Exception
            strPersonalname = ex.Message
        End Try

        PersonalNameAusRFID = strPersonalname
    End Function

    Public Function UserAusRFID(ByVal strRFID As String, ByRef User As clsUser) As String
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String
        Dim Rows() As DataRow
        Dim strFilter As String
        Dim strSortierung As String
        Dim lngAnz As Integer
        Dim strPersonalname As String

        strSQL = ""
        strLesen = ""
        strFilter = ""
        strSortierung = ""
        lngAnz = 0
        DBTable = New DataTable
        strPersonalname = ""

        If strRFID = "" Then
            strPersonalname = "kein RFID-Chip gefunden!"
            Return strPersonalname
        End If

        Try
            strSQL = "Select * " & _
                    "From personal " & _
                    "Where Aktuell = 1 " & _
                        "And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''") & "%'"
            strLesen = DB_Connection.SQLSelect(strSQL, DBTable)

            strFilter = "PersonalID <> 1000"
            strSortierung = "Name ASC, Vorname ASC"

            Try
                Rows = DBTable.Select(strFilter, strSortierung)
            Catch ex As Exception
                Return ex.Message
            End Try

            lngAnz = Rows.GetUpperBound(0) + 1

            If lngAnz > 0 Then
                User.Name = Zusatzfunktionen.AuslesenRows(Rows, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(Rows, 0, "Name")
                User.PersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(Rows, 0, "PersonalID"))
                User.IsAdmin = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(Rows, 0, "BeTaStatus"))
                User.Passwort = Zusatzfunktionen.AuslesenRows(Rows, 0, "Passwort")
                User.ID = Zusatzfunktionen.AuslesenRows(Rows, 0, "ID")
            Else
                strPersonalname = "unbekannter RFID-Code!"
            End If

        Catch ex As Exception
            strPersonalname = ex.Message
        End Try

        UserAusRFID = strPersonalname
    End Function

    'Zusammenstellung der Kulturendaten aus der DB
    Public Function DatenSammelnKulturen(Optional ByVal blnAlle As Boolean = False) As DataTable
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String
        Dim Rows() As DataRow
        Dim strFilter As String
        Dim strSort As String
        Dim lngAnz As Integer

        strSQL = ""
        strLesen = ""
        lngAnz = 0
        DBTable = New DataTable

        Try
            If Not blnAlle Then
                strSQL = "Select * " & _
                "From kulturen " & _
                "Where Aktuell = 1 " & _
                    "And ((Kulturbeginn <= '" & Zusatzfunktionen.MySQLDate(Now()) & "' " & _
                        "And (Kulturende >= '" & Zusatzfunktionen.MySQLDate(Now()) & "' " & _
                            "Or Kulturende IS NULL)) " & _
                        "Or Gliederungspunkt = 1) "

                strLesen = DB_Connection.SQLSelect(strSQL, DBTable)
            Else
                strSQL = "Select * " & _
                "From kulturen " & _
                "Where Aktuell = 1"

                strLesen = DB_Connection.SQLSelect(strSQL, DBTable)
            End If
        Catch ex As Exception

        End Try

        DatenSammelnKulturen = DBTable
    End Function

    'Zusammenstellung der Standorte aus der DB
    Public Function DatenSammelnStandorte() As DataTable
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String
        Dim Rows() As DataRow
        Dim strFilter As String
        Dim strSort As String
        Dim lngAnz As Integer

        strSQL = ""
        strLesen = ""
        lngAnz = 0
        DBTable = New DataTable

        Try
            strSQL = "Select * " & _
            "From standorte " & _
            "Where Aktuell = 1"

            strLesen = DB_Connection.SQLSelect(strSQL, DBTable)
        Catch ex As Exception

        End Try

        DatenSammelnStandorte = DBTable
    End Function

    Public Function DatenSammelnTaetigkeiten() As DataTable
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String
        Dim Rows() As DataRow
        Dim strFilter As String
        Dim strSort As String
        Dim lngAnz As Integer

        strSQL = ""
        strLesen = ""
        lngAnz = 0
        DBTable = New DataTable

        Try
            strSQL = "Select * " & _
            "From stdtaetigkeiten " & _
            "Where Aktuell = 1"
            strLesen = DB_Connection.SQLSelect(strSQL, DBTable)
        Catch ex As Exception


        End Try

        DatenSammelnTaetigkeiten = DBTable
    End Function

    Public Function DatenSammelnMaterial() As DataTable
        Dim DBTable As DataTable
        Dim strSQL As String
        Dim strLesen As String

        strSQL = ""
        strLesen = ""
        DBTable = New DataTable

        Try
            strSQL = "Select * " & _
            "From material,units " & _
            "Where material.Aktuell=1 And material.UnitID=units.UnitID"
            strLesen = DB_Connection.SQLSelect(strSQL, DBTable)
        Catch ex As Exception

        End Try

        DatenSammelnMaterial = DBTable
    End Function

    Public Function DatenSammelnSonderfunktionen() As DataTable
        Dim lngAnz As Integer
        Dim Sonderfunktionen As clsSonderfunktionenListe
        Dim CollSonderfunktionen As clsSonderfunktionen
        Dim Sonderfunktion As clsSonderfunktion
        Dim DBTable As DataTable
        Dim DBColumn As DataColumn
        Dim hDBRow As DataRow

        lngAnz = 0
        Sonderfunktionen = New clsSonderfunktionenListe()
        CollSonderfunktionen = Sonderfunktionen.Sonderfunktionen
        DBTable = New DataTable("Sonderfunktionen")

        DBColumn = DBTable.Columns.Add("SFID", Type.GetType("System.Int32"))
        DBColumn.AllowDBNull = False
        DBTable.Columns.Add("Sonderfunktion", Type.GetType("System.String"))
        DBTable.Columns.Add("Zeitwert", Type.GetType("System.Double"))
        DBTable.Columns.Add("Barcode", Type.GetType("System.String"))
        DBTable.Columns.Add("AZAktion", Type.GetType("System.Int32"))

        For lngAnz = 1 To CollSonderfunktionen.AnzahlSonderfunktionen
            Sonderfunktion = CollSonderfunktionen.Sonderfunktion(lngAnz)
            hDBRow = DBTable.NewRow()
            hDBRow("SFID") = Sonderfunktion.ID
            hDBRow("Sonderfunktion") = Sonderfunktion.Sonderfunktion
            hDBRow("Zeitwert") = Sonderfunktion.Zeitwert
            hDBRow("Barcode") = Sonderfunktion.Barcode
            hDBRow("AZAktion") = Sonderfunktion.AZAktion
            DBTable.Rows.Add(hDBRow)
        Next

        DatenSammelnSonderfunktionen = DBTable

    End Function
End Module
