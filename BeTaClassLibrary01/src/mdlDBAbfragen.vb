''' <summary>
''' Queries the database behind the shared DB_Connection and hands the results to callers, mostly by
''' filling a ByRef DataTable. DB_VerbindungsAufbau has to succeed first: it copies the connection
''' settings from the module-level variables into DB_Connection and sets blnDBVerbindungOK, which
''' DB_Schliessen clears again. The query-based DatenSammeln methods choose their SQL by
''' blnProdisModus, with one table layout when it is False and another when True. Several of them
''' filter on a display date against start and end columns, where a NULL end counts as open. The
''' remaining routines read the first row of settings tables into caller objects with resource-text
''' defaults, and look up staff by an RFID prefix.
''' </summary>
Module mdlDBAbfragen

    Private Zusatzfunktionen As New BrateLor.clsZusatz()

    Public Function DB_VerbindungsAufbau() As Boolean
        Dim blnErfolg As Boolean = False


        ' Only intDBArt = 1 configures and opens DB_Connection; any other value returns False and
        ' leaves blnDBVerbindungOK as it was.
        Select Case intDBArt
            Case 1
                DB_Connection.DBArt = 1
                DB_Connection.Server = strServer
                DB_Connection.Port = strPort
                DB_Connection.User = strUser
                DB_Connection.Passwort = strPasswort
                DB_Connection.Datenbank = strDatenbank

                ' The global flag is kept in step with the result, so other code can check
                ' blnDBVerbindungOK instead of calling this again.
                If DB_Connection.DBLaden(False) = True Then
                    blnErfolg = True
                    blnDBVerbindungOK = True
                Else
                    blnDBVerbindungOK = False
                End If

            Case 2
            Case 3
        End Select

        Return blnErfolg
    End Function
    Public Sub DB_Schliessen()
        ' The flag is cleared before the connection is closed, so it already reads False while
        ' DBSchliessen runs.
        blnDBVerbindungOK = False
        DB_Connection.DBSchliessen()
    End Sub

    ''' <summary>
    ''' Builds the table from the in-memory list rather than from the database, so it neither needs
    ''' a connection nor looks at blnProdisModus; an empty list still yields all five columns with
    ''' zero rows.
    ''' </summary>
    Public Sub DatenSammelnSonderfunktionen(ByRef dtaUebergabe As DataTable)
        Dim intI As Integer = 0
        Dim Sonderfunktionen As New BrateLor.clsSonderfunktionenListe
        Dim Liste As BrateLor.clsSonderfunktionen = Sonderfunktionen.Sonderfunktionen


        Dim Tabelle As New DataTable("Sonderfunktionen")
        Dim Spalte As DataColumn

        ' SFID is the only column that rejects DBNull, so adding a row whose ID is Nothing throws.
        Spalte = Tabelle.Columns.Add("SFID", Type.GetType("System.Int32"))
        Spalte.AllowDBNull = False
        Tabelle.Columns.Add("Sonderfunktion", Type.GetType("System.String"))
        Tabelle.Columns.Add("Zeitwert", Type.GetType("System.Double"))
        Tabelle.Columns.Add("Barcode", Type.GetType("System.String"))
        Tabelle.Columns.Add("AZAktion", Type.GetType("System.Int32"))

        Dim Zeile As DataRow
        ' The list is indexed from 1 to AnzahlSonderfunktionen inclusive, not from 0.
        For intI = 1 To Liste.AnzahlSonderfunktionen
            Dim Sonderfunktion As BrateLor.clsSonderfunktion = Liste.Sonderfunktion(intI)
            Zeile = Tabelle.NewRow
            Zeile.Item("SFID") = Sonderfunktion.ID
            Zeile.Item("Sonderfunktion") = Sonderfunktion.Sonderfunktion
            Zeile.Item("Zeitwert") = Sonderfunktion.Zeitwert
            Zeile.Item("Barcode") = Sonderfunktion.Barcode
            Zeile.Item("AZAktion") = Sonderfunktion.AZAktion

            Tabelle.Rows.Add(Zeile)
        Next
        ' The caller's reference is replaced by the new table, so any table it passed in is not
        ' filled or reused.
        dtaUebergabe = Tabelle
    End Sub
    Public Sub DatenSammelnPersonal(ByRef dtaUebergabe As DataTable)
        Try
            ' An exception from either query is caught and dropped, and the caller gets no
            ' indication besides whatever dtaUebergabe holds.
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Staff Where IsActive = 1", dtaUebergabe)
            End If


        Catch ex As Exception

        End Try

    End Sub
    Public Sub DatenSammelnKulturen(ByRef dtaUebergabe As DataTable, ByVal datAnzeigeDatum As Date, Optional blnAlle As Boolean = False)
        Try
            If blnProdisModus = False Then
                If blnAlle = False Then
                    ' The date test is wrapped in its own parentheses so that Aktuell = 1 applies
                    ' to both alternatives. For example, with a display date of 10 March, a
                    ' culture starting 1 March with a NULL Kulturende is included, one ending 5
                    ' March is not, and any Gliederungspunkt row is included regardless of its
                    ' dates.
                    DB_Connection.SQLSelect("Select * From kulturen Where Aktuell = 1 " &
                                            "And ((Kulturbeginn <= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                            "' And (Kulturende >= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                            "' Or Kulturende IS NULL)) Or Gliederungspunkt = 1) ",
                                            dtaUebergabe)
                Else
                    ' With blnAlle set, the date is ignored and every active culture is returned.
                    DB_Connection.SQLSelect("Select * From kulturen Where Aktuell = 1",
                                                dtaUebergabe)
                End If
            Else
                DB_Connection.SQLSelect("Select * from OCultures",
                                            dtaUebergabe)
            End If


        Catch ex As Exception

        End Try

    End Sub

    Public Sub DatenSammelnKulturen2(ByRef dtaUebergabe As DataTable)
        Try
            If blnProdisModus = False Then
            Else
                ' Each ICultures row is paired with its OCultures row through FK_OCultures = PK,
                ' so a parent with several children appears once per child.
                DB_Connection.SQLSelect("Select * from ICultures, OCultures where ICultures.FK_OCultures = OCultures.PK",
                                            dtaUebergabe)
            End If


        Catch ex As Exception

        End Try

    End Sub
    Public Sub DatenSammelnKulturenModusI(ByRef dtaUebergabe As DataTable, ByVal datAnzeigeDatum As Date)
        Try
            If blnProdisModus = False Then
                ' The date is tested against Beginn and Ende of the site assignment, not the
                ' culture's own period. DISTINCT collapses a culture that has several assignments
                ' covering the same day into one row.
                Dim strSQL As String = "SELECT DISTINCT kulturen.KulturID,Kulturname,Kulturbeginn,Kulturende,Beginn,Ende,Aktuell " &
                                       "From kulturen,kulturstandorte WHERE kulturen.KulturID = kulturstandorte.KulturID " &
                                       "And Aktuell = 1 " &
                                       "And (Beginn <= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                       "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) & "' Or Ende IS NULL))"

                DB_Connection.SQLSelect(strSQL, dtaUebergabe)
            Else

            End If


        Catch ex As Exception

        End Try

    End Sub
    Public Sub DatenSammelnKulturenStandortSpezifisch(ByRef dtaUebergabe As DataTable, StandorteAuswahl As BrateLor.clsDatenAuswahl, ByVal datAnzeigeDatum As Date)
        Dim strWhere As String = "("

        'Gliederungspunkte beziehen sich auf unbestimmte Sammlung von Tätigkeiten. Daher immer anzeigen.

        If StandorteAuswahl.AnzahlDaten > 0 Then

            For intI As Integer = 1 To StandorteAuswahl.AnzahlDaten
                ' Each selected site adds a clause that ends in " Or ", and the Gliederungspunkt
                ' term appended next closes the chain. For example, keys 4 and 7 give
                ' "(kulturstandorte.StandortID = 4 Or kulturstandorte.StandortID = 7 Or
                ' Gliederungspunkt = 1)".
                strWhere = strWhere & "kulturstandorte.StandortID = " & StandorteAuswahl.Item(intI).Key & " Or "
            Next

            strWhere = strWhere & "Gliederungspunkt = 1)"

            Try
                Dim strSQL As String

                If blnProdisModus = False Then
                    ' The date condition is ANDed outside strWhere, so Gliederungspunkt cultures
                    ' still need an assignment row whose Beginn/Ende covers the display date, and
                    ' the join to kulturstandorte must find at least one row for them.
                    strSQL = "SELECT DISTINCT kulturen.KulturID,Kulturname,kulturen.Barcode,Kulturbeginn,Kulturende,Beginn,Ende,UeberID,Gliederungspunkt,Aktuell " &
                             "From kulturen,kulturstandorte WHERE kulturen.KulturID = kulturstandorte.KulturID " &
                             "And Aktuell = 1 And " & strWhere &
                             " And (Beginn <= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) & "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) & "' Or Ende IS NULL))"
                    DB_Connection.SQLSelect(strSQL, dtaUebergabe)
                Else

                End If


            Catch ex As Exception

            End Try
        Else
            Try
                If blnProdisModus = False Then
                    ' With no sites selected this falls back to the same date-filtered query as
                    ' DatenSammelnKulturen, without the join.
                    DB_Connection.SQLSelect("Select * From kulturen Where Aktuell = 1 " &
                                            "And ((Kulturbeginn <= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                            "' And (Kulturende >= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                            "' Or Kulturende IS NULL)) Or Gliederungspunkt = 1) ",
                                            dtaUebergabe)
                Else

                End If


            Catch ex As Exception

            End Try
        End If

    End Sub

    Public Sub DatenSammelnStandorte(ByRef dtaUebergabe As DataTable)
        Try
            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From standorte Where Aktuell = 1", dtaUebergabe)
            Else

            End If


        Catch ex As Exception

        End Try

    End Sub
    Public Sub DatenSammelnStandorteModusI(ByRef dtaUebergabe As DataTable, ByVal datAnzeigeDatum As Date)
        Try

            If blnProdisModus = False Then
                ' Returns each active site that has at least one assignment covering the display
                ' date; DISTINCT removes duplicates when several cultures share the site.
                Dim strSQL As String = "SELECT DISTINCT standorte.StandortID,Standortname,standorte.Barcode,Beginn,Ende,Aktuell " &
                                        "From standorte,kulturstandorte WHERE standorte.StandortID = kulturstandorte.StandortID " &
                                        "And Aktuell = 1" &
                                       " And (Beginn <= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                       "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) & "' Or Ende IS NULL))"
                DB_Connection.SQLSelect(strSQL, dtaUebergabe)

            Else

            End If


        Catch ex As Exception

        End Try

    End Sub
    Public Sub DatenSammelnStandorteKulturSpezifisch(ByRef dtaUebergabe As DataTable, KulturenAuswahl As BrateLor.clsDatenAuswahl, ByVal datAnzeigeDatum As Date)
        Dim strWhere As String = "("
        If KulturenAuswahl.AnzahlDaten > 0 Then
            For intI As Integer = 1 To KulturenAuswahl.AnzahlDaten
                ' Same clause building as in DatenSammelnKulturenStandortSpezifisch, but on
                ' KulturID, so the selection is read as culture keys.
                strWhere = strWhere & "kulturstandorte.KulturID = " & KulturenAuswahl.Item(intI).Key & " Or "
            Next
            strWhere = strWhere & "Gliederungspunkt = 1)"
            Try

                Dim strSQL As String
                If blnProdisModus = False Then
                    strSQL = "SELECT DISTINCT standorte.StandortID,Standortname,Kuerzel,Barcode,UeberID,Gliederungspunkt,Aktuell " &
                                "From standorte,kulturstandorte Where standorte.StandortID = kulturstandorte.StandortID And " & strWhere &
                                " And Aktuell = 1" &
                                " And (Beginn <= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) &
                                "' And (Ende >= '" & Zusatzfunktionen.MySQLDate(datAnzeigeDatum) & "' Or Ende IS NULL))"
                    DB_Connection.SQLSelect(strSQL, dtaUebergabe)
                Else

                End If


            Catch ex As Exception

            End Try
        Else
            Try
                If blnProdisModus = False Then
                    ' With no cultures selected, every active site is returned with no date
                    ' filter, unlike the branch above.
                    DB_Connection.SQLSelect("Select * From standorte Where Aktuell = 1", dtaUebergabe)
                Else

                End If


            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub DatenSammelnTaetigkeiten(ByRef dtaUebergabe As DataTable)
        Try

            If blnProdisModus = False Then
                DB_Connection.SQLSelect("Select * From stdtaetigkeiten Where Aktuell = 1", dtaUebergabe)
            Else
                DB_Connection.SQLSelect("Select * from Jobs Where IsActive = 1", dtaUebergabe)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Sub DatenSammelnMaterial(ByRef dtaUebergabe As DataTable)

        Try
            If blnProdisModus = False Then
                ' Each material row is joined to its unit by UnitID, so a material whose UnitID
                ' has no match in units is left out.
                DB_Connection.SQLSelect("Select * From material,units Where material.Aktuell=1 And material.UnitID=units.UnitID", dtaUebergabe)
            Else
                'Einheiten werden zusammen mit Materialien in einer Tabelle in Prod gespeichert.
                DB_Connection.SQLSelect("Select * from Resources", dtaUebergabe)
            End If
        Catch ex As Exception

        End Try

    End Sub


    Public Sub DatenSammelnMaterial2(ByRef dtaUebergabe As DataTable)
        Try
            If blnProdisModus = False Then
            Else
                DB_Connection.SQLSelect("Select * From units", dtaUebergabe)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Function KulturHatBestimmtenStandort(ByVal KulturID As Integer, StandortID As Integer, Datum As Date) As Boolean
        'Rückgabe TRUE: Kultur hat den Standort zum festgelegten Datum
        Return True
    End Function


    Public Function BelegteFlaeche(ByVal KulturID As Integer, StandortID As Integer, Datum As Date) As Integer
        'Rückgabe: belegte Fläche einer Kultur an einem Standort aus DB-Abfragen
        'Placeholder-Wert

        Return 0
    End Function

    Public Function StandortNamen(ByVal ID As Integer) As String
        'Platzhalterwert -> zum aktuellen Zeitpunkt ohne Benutzung
        Return "Standort-Name aus DB-Abfrage"
    End Function

    Public Function TaetigkeitsNamen(ByVal ID As Integer) As String
        'Platzhalterwert -> zum aktuellen Zeitpunkt ohne Benutzung
        Return "Tätigkeiten-Name aus DB-Abfrage"
    End Function

    'Laden der Kategorien-Namen aus der DB
    Public Sub KategorienDatenAusDBLesen(ByRef KategorienDaten As BrateLor.clsKategorienDaten)
        Dim intI As Integer = 0
        Dim dtaStamm As New DataTable

        ' Only the first row of beta7 is read. If the query succeeds but returns no rows,
        ' KategorienDaten is left entirely unchanged.
        If DB_Connection.SQLSelect("Select * from beta7", dtaStamm) = True Then

            If dtaStamm.Rows.Count > 0 Then

                ' Each non-empty custom name overrides the text from TexteAllgemein, and an empty
                ' one falls back to it.
                If dtaStamm.Rows(0).Item("strNeuerNamePersonal") <> "" Then
                    KategorienDaten.PersonalName = CStr(dtaStamm.Rows(0).Item("strNeuerNamePersonal"))
                Else
                    KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
                End If

                If dtaStamm.Rows(0).Item("strNeuerNameKultur") <> "" Then
                    KategorienDaten.KulturenName = dtaStamm.Rows(0).Item("strNeuerNameKultur")
                Else
                    KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
                End If

                If dtaStamm.Rows(0).Item("strNeuerNameStandorte") <> "" Then
                    KategorienDaten.StandorteName = dtaStamm.Rows(0).Item("strNeuerNameStandorte")
                Else
                    KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
                End If

                If dtaStamm.Rows(0).Item("strNeuerNameTaetigkeiten") <> "" Then
                    KategorienDaten.TaetigkeitenName = dtaStamm.Rows(0).Item("strNeuerNameTaetigkeiten")
                Else
                    KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
                End If

                If dtaStamm.Rows(0).Item("strNeuerNameMaterialeinsatz") <> "" Then
                    KategorienDaten.MaterialName = dtaStamm.Rows(0).Item("strNeuerNameMaterialeinsatz")
                Else
                    KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
                End If

                If dtaStamm.Rows(0).Item("strNeuerNameErlaeuterungen") <> "" Then
                    KategorienDaten.BemerkungenName = dtaStamm.Rows(0).Item("strNeuerNameErlaeuterungen")
                Else
                    KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName
                End If

                ' The flags are inverted: a stored 0 means the category is shown, and any other
                ' value hides it.
                If dtaStamm.Rows(0).Item("AnzeigePersonal") = 0 Then
                    KategorienDaten.AnzeigePersonal = True
                Else
                    KategorienDaten.AnzeigePersonal = False
                End If
                If dtaStamm.Rows(0).Item("AnzeigeKulturen") = 0 Then
                    KategorienDaten.AnzeigeKulturen = True
                Else
                    KategorienDaten.AnzeigeKulturen = False
                End If
                ' In Prodis mode the site category is always hidden, whatever beta7 stores.
                If dtaStamm.Rows(0).Item("AnzeigeStandorte") = 0 And blnProdisModus = False Then
                    KategorienDaten.AnzeigeStandorte = True
                Else
                    KategorienDaten.AnzeigeStandorte = False
                End If
                If dtaStamm.Rows(0).Item("AnzeigeTaetigkeiten") = 0 Then
                    KategorienDaten.AnzeigeTaetigkeiten = True
                Else
                    KategorienDaten.AnzeigeTaetigkeiten = False
                End If
                If dtaStamm.Rows(0).Item("AnzeigeMaterial") = 0 Then
                    KategorienDaten.AnzeigeMaterial = True
                Else
                    KategorienDaten.AnzeigeMaterial = False
                End If
                If dtaStamm.Rows(0).Item("AnzeigeErlaeuterung") = 0 Then
                    KategorienDaten.AnzeigeBemerkungen = True
                Else
                    KategorienDaten.AnzeigeBemerkungen = False
                End If
            End If
        Else
            ' On a failed query only the names get defaults; the Anzeige flags keep the values
            ' KategorienDaten already had.
            KategorienDaten.PersonalName = My.Resources.TexteAllgemein.PersonalName
            KategorienDaten.KulturenName = My.Resources.TexteAllgemein.KulturenName
            KategorienDaten.StandorteName = My.Resources.TexteAllgemein.StandorteName
            KategorienDaten.TaetigkeitenName = My.Resources.TexteAllgemein.TaetigkeitenName
            KategorienDaten.MaterialName = My.Resources.TexteAllgemein.MaterialName
            KategorienDaten.BemerkungenName = My.Resources.TexteAllgemein.BemerkungenName

        End If

    End Sub

    'Laden der System-Variabeln aus der DB
    Public Sub SystemVariablenAusDBLesen(Einstellungen As BrateLor.clsBeTaEinstellungen)
        Dim intI As Integer = 0
        Dim dtaSystem As New DataTable
        Dim strVersion As String = ""
        Dim VersionStruct As New BrateLor.clsVersionsNummer

        If DB_Connection.SQLSelect("Select * from system", dtaSystem) = True Then
            If dtaSystem.Rows.Count > 0 Then
                ' BeTaBenutzung takes the values described in EnumBeTaNutzung. When the query
                ' succeeds with zero rows, none of the three settings is written.
                Einstellungen.BeTaBenutzung = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRow(dtaSystem.Rows(0), "intBeTaBenutzung"))
                Einstellungen.RFIDModus = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRow(dtaSystem.Rows(0), "intRFIDModus"))
                strVersion = Zusatzfunktionen.AuslesenRow(dtaSystem.Rows(0), "DBVersion")

                ' Only the first two dot-separated parts are used. For example, "7.3" gives
                ' HauptNummer 7 and NebenNummer 3, and "7.3.1" gives the same. A version without a
                ' dot becomes 0.0.
                If strVersion.Contains(".") Then
                    Dim strTeile() As String = strVersion.Split("."c)
                    VersionStruct.HauptNummer = CInt(strTeile(0))
                    VersionStruct.NebenNummer = CInt(strTeile(1))
                    Einstellungen.DBVersion = VersionStruct
                Else
                    VersionStruct.HauptNummer = 0
                    VersionStruct.NebenNummer = 0
                    Einstellungen.DBVersion = VersionStruct
                End If


            End If
        Else
            ' Defaults used when the system table cannot be read: usage mode 2, RFID off and
            ' database version 0.0.
            Einstellungen.BeTaBenutzung = 2
            Einstellungen.RFIDModus = False
            Einstellungen.DBVersion = New BrateLor.clsVersionsNummer(0, 0)

        End If

    End Sub

    'Matchen der RFID's auf die Mitarbeiter
    Public Function PersonalNameAusRFID(ByVal strRFID As String) As String
        Dim dhaKontrolle As DataRow() 'verwendet um Namen in Eingabemaske automatisch einzutragen (keine Kontrolle, sondern Abkürzung)
        Dim dttRFID As New DataTable
        Dim strWhereRFID As String = ""
        Dim strSortRFID As String = ""
        Dim lngAnzahlEintraege As Integer = 0
        ' The return value starts as "", which is what callers get if the query throws or if the
        ' later Select fails.
        PersonalNameAusRFID = ""


        If strRFID = "" Then
            PersonalNameAusRFID = "kein RFID-Chip gefunden!"
        Else
            'holen der Daten aus der DB
            Try

                ' Backslashes are escaped first so that the backslashes added for % and _ are not
                ' doubled again. Quotes are doubled, and the escaped wildcards make the chip text
                ' match literally. The trailing % turns it into a prefix match, so "AB_1" becomes
                ' "ID Like 'AB\_1%'" and matches any ID starting with AB_1.
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1 And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''").Replace("%", "\%").Replace("_", "\_") & "%'", dttRFID)

                ' Rows with PersonalID 1000 are excluded, and the sort makes the alphabetically
                ' first surname and first name win when several IDs share the prefix.
                strWhereRFID = "PersonalID <> 1000"
                strSortRFID = "Name ASC, Vorname ASC"

                Try
                    dhaKontrolle = dttRFID.Select(strWhereRFID, strSortRFID)
                Catch ex As Exception
                    Exit Function
                End Try

                ' GetUpperBound(0) is -1 for an empty array, so this gives the row count,
                ' including 0 when nothing matched.
                lngAnzahlEintraege = dhaKontrolle.GetUpperBound(0) + 1

                If lngAnzahlEintraege > 0 Then
                    PersonalNameAusRFID = Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "Name")
                Else
                    PersonalNameAusRFID = "unbekannter RFID-Code!"
                End If

            Catch ex As Exception

            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns "" after filling User from the first match, or a message when there is no chip or no
    ''' match, or an error text when the query or Select fails. User is written only on a match.
    ''' </summary>
    Public Function UserAusRFID(ByVal strRFID As String, ByRef User As BrateLor.clsUser) As String
        Dim dhaKontrolle As DataRow() 'verwendet um Namen in Eingabemaske automatisch einzutragen (keine Kontrolle, sondern Abkürzung)
        Dim dttRFID As New DataTable
        Dim strWhereRFID As String = ""
        Dim strSortRFID As String = ""
        Dim lngAnzahlEintraege As Integer = 0
        UserAusRFID = ""


        If strRFID = "" Then
            UserAusRFID = "kein RFID-Chip gefunden!"
        Else
            'holen der Daten aus der DB
            Try

                ' Uses the same escaped prefix match as PersonalNameAusRFID, so a short chip
                ' string can match several staff rows.
                DB_Connection.SQLSelect("Select * From personal Where Aktuell = 1 And ID Like '" & strRFID.Replace("\", "\\").Replace("'", "''").Replace("%", "\%").Replace("_", "\_") & "%'", dttRFID)

                strWhereRFID = "PersonalID <> 1000"
                strSortRFID = "Name ASC, Vorname ASC"

                Try
                    ' Rows are filtered and ordered as in PersonalNameAusRFID, so the user filled
                    ' in below is the alphabetically first match.
                    dhaKontrolle = dttRFID.Select(strWhereRFID, strSortRFID)
                Catch ex As Exception
                    UserAusRFID = "Fehler beim Lesen der Personaldaten!"
                    Exit Function
                End Try

                lngAnzahlEintraege = dhaKontrolle.GetUpperBound(0) + 1

                If lngAnzahlEintraege > 0 Then
                    User.Name = Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "Name")
                    ' CInt2 and CBool2 from clsZusatz convert the raw values; IsAdmin is taken
                    ' from the BeTaStatus column.
                    User.PersonalID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "PersonalID"))
                    User.IsAdmin = Zusatzfunktionen.CBool2(Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "BeTaStatus"))
                    User.Passwort = Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "Passwort")
                    ' ID is the full stored value from the matched row, which can be longer than
                    ' the prefix that was passed in.
                    User.ID = Zusatzfunktionen.AuslesenRows(dhaKontrolle, 0, "ID")
                Else
                    UserAusRFID = "unbekannter RFID-Code!"
                End If

            Catch ex As Exception
                ' This catch covers a failing SQLSelect, and also any failure while filling User,
                ' in which case User may be partly written.
                UserAusRFID = "Fehler beim Lesen der Personaldaten!"
            End Try

        End If

    End Function


End Module
