' Creates new master-data records (personnel groups, crops, locations, activities and their
' groups) and prepares the form fields for new crop, location, activity and material entries. Each
' Anzeigen method clears its input fields, asks BarcodeTest for a suggested barcode and puts the
' cursor in the name box; the matching Speichern method reads those fields back. Every save checks
' for a name and derives an abbreviation if none was entered. It then takes the highest existing
' ID plus one, or 1001 for an empty table, and sends one INSERT through DB_Connection.SQLCommand.
' The group forms share the txtGruppen* fields and cboGruppeAktuell, and every insert stores the
' form-level intKey as UeberID.
Imports ClassLibrary3
Imports PelriRio.Zusatzfunktionen
Imports BrateLor

Partial Public Class frmEditStammdaten
    Inherits Form

    ''' <summary>
    ''' Saves a new personnel group and returns True only when the INSERT succeeded. Any early exit,
    ''' such as an empty name or a failing Select, returns the default False.
    ''' </summary>
    Private Function SpeichernNeuPersonalGruppe() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False
        Dim tmpPersonal As New DataTable
        Dim strKuerzel As String

        'Pflichtfelder ausgefüllt???
        If txtGruppenName.Text = "" Then
            ' An empty name shows the missing-input message and exits with False before anything
            ' is read or written.
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        ' With no abbreviation entered, the first six characters of the name are lowercased and
        ' written back into the text box, so the user sees the value that is saved. For example,
        ' "Tomatenhaus" (11 characters) becomes "tomate", and "Rose" becomes "rose".
        If txtGruppenKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            If txtGruppenName.Text.Length > 6 Then
                strKuerzel = txtGruppenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtGruppenName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtGruppenKuerzel.Text = strKuerzel.ToLower()
        End If

        ' The loaded personnel table is used here only to find the highest PersonalID.
        Call DatenSammelnPersonal(tmpPersonal)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        Dim strSort As String = "PersonalID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            ' An empty filter selects every row, and the descending sort puts the highest
            ' PersonalID in row 0, which the ID step below reads.
            tmpRowsAll = tmpPersonal.Select(strFltr, strSort)

        Catch ex As Exception
            ' If Select throws, the method returns False without showing a message.
            Exit Function

        End Try

        ' GetUpperBound(0) is one less than the row count, so an empty array (upper bound -1)
        ' gives 0 here.
        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1

        Dim NewInt As Integer
        If tmpCount = 0 Then
            ' With no rows, numbering starts at 1001. Otherwise the top ID plus one is used, so a
            ' highest PersonalID of 1042 gives 1043.
            NewInt = 1001
        Else
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "PersonalID")) + 1
        End If

        Dim ID As String = ErstelleID()
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtGruppenBarcode.Text)
        ' The barcode typed in the box is passed through BarcodeTest with category 1 rather than
        ' stored raw, so the saved value is BarcodeTest's result.
        intBarcode = BarcodeTest(tmpBarcode, 1)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into personal (PersonalID,Name,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtGruppenName.Text) & "','" & SqlText(txtGruppenKuerzel.Text) & "'," & intBarcode & ",'" &
                 SqlText(txtGruppenBemerkung.Text) & "'," & intKey & ",1," & cboGruppeAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' The row stores intKey as UeberID, 1 as Gliederungspunkt for a group, the combo's
        ' SelectedIndex as Aktuell, a fresh ErstelleID value as ID and the current time as
        ' LetzteAenderung. A False result from SQLCommand shows the transfer error and keeps
        ' RetVal False.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
        Else
            RetVal = True
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Resets the single-crop input fields for a new entry. The barcode suggestion comes from
    ''' BarcodeTest(100000, 2) and is also kept in intAlterBarcode.
    ''' </summary>
    Private Sub AnzeigenNeuKulturenDaten()
        Dim intBarcode As Integer
        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes

        intBarcode = BarcodeTest(100000, 2)
        intAlterBarcode = intBarcode
        'Daten eintragen
        txtKulturenName.Text = ""
        txtKulturenKuerzel.Text = ""
        ' The box shows the suggestion, and SpeichernNeuKulturenEinzeln later reads this box back
        ' and checks it again with category 2.
        txtKulturenBarcode.Text = CStr(intBarcode)
        dtpKulturbeginn.Value = Now()
        ' The crop period defaults to start now and end on the same day ten years later.
        dtpKulturende.Value = Now().AddYears(10)
        txtKulturenBemerkung.Text = ""
        ' Aktuell defaults to combo index 1. That index is stored unchanged in the Aktuell column
        ' on save.
        cboKulturenAktuell.SelectedIndex = 1

        ' Focusing the box with a zero-length selection at position 0 places the cursor at the
        ' start of the empty name field.
        txtKulturenName.Focus()
        txtKulturenName.SelectionStart = 0
        txtKulturenName.SelectionLength = 0
        txtKulturenName.Select()

    End Sub

    ''' <summary>
    ''' Prepares the shared group fields for a new crop group. The title label shows which domain
    ''' the shared txtGruppen* fields currently serve, because the same controls are reused for
    ''' locations, activities and personnel.
    ''' </summary>
    Private Sub AnzeigenNeuKulturenGruppeDaten()
        Dim intBarcode As Integer
        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes

        intBarcode = BarcodeTest(100000, 2)
        intAlterBarcode = intBarcode
        'Daten eintragen
        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.KulturenName
        txtGruppenName.Text = ""
        txtGruppenKuerzel.Text = ""
        txtGruppenBarcode.Text = CStr(intBarcode)
        txtGruppenBemerkung.Text = ""
        cboGruppeAktuell.SelectedIndex = 1

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()

    End Sub

    ''' <summary>
    ''' Saves a single crop with Gliederungspunkt 0, including the start and end dates from the date
    ''' pickers, and returns True on success.
    ''' </summary>
    Private Function SpeichernNeuKulturenEinzeln() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False
        Dim tmpKultur As New DataTable
        Dim strKuerzel As String

        'Pflichtfelder ausgefüllt???
        If txtKulturenName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        If txtKulturenKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            If txtKulturenName.Text.Length > 6 Then
                strKuerzel = txtKulturenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtKulturenName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtKulturenKuerzel.Text = strKuerzel.ToLower()
        End If

        ' The crop table is loaded only to find the highest KulturID, which it shares with crop
        ' groups, so both kinds draw from one number sequence.
        Call DatenSammelnKulturen(tmpKultur)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        Dim strSort As String = "KulturID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            tmpRowsAll = tmpKultur.Select(strFltr, strSort)

        Catch ex As Exception
            Exit Function

        End Try

        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1

        Dim NewInt As Integer
        If tmpCount = 0 Then
            NewInt = 1001
        Else
            ' The next KulturID is the top row's ID plus one, or 1001 for an empty table.
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "KulturID")) + 1
        End If

        Dim ID As String = ErstelleID()
        ' bolFehler starts True and is set to False only when the INSERT fails, so True here means
        ' the row was written.
        Dim bolFehler As Boolean = True
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtKulturenBarcode.Text)
        ' The typed barcode goes through BarcodeTest with category 2, the same category
        ' AnzeigenNeuKulturenDaten used for its suggestion.
        intBarcode = BarcodeTest(tmpBarcode, 2)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into kulturen (KulturID,Kulturname,Kuerzel,Barcode,Kulturbeginn,Kulturende,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtKulturenName.Text) & "','" & SqlText(txtKulturenKuerzel.Text) & "'," & intBarcode & ",'" &
                 MySQLDate(dtpKulturbeginn.Value) & "','" & MySQLDate(dtpKulturende.Value) & "','" &
                 SqlText(txtKulturenBemerkung.Text) & "'," & intKey & ",0," & cboKulturenAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' Beginn and Ende are formatted with MySQLDate (date only), while LetzteAenderung uses
        ' MySQLDateTime.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            bolFehler = False
        End If

        ' After a successful save, intKey is set to the new KulturID, so a later insert on this
        ' form uses that crop as its UeberID. The other single-entry saves shown here do not
        ' update intKey.
        If bolFehler Then
            'Key-Wert korrigieren
            intKey = NewInt
            RetVal = True
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Saves a new crop group and then links it to location 1000 in kulturstandorte. It returns
    ''' True only if both inserts succeed.
    ''' </summary>
    Private Function SpeichernNeuKulturenGruppe() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False
        Dim tmpKultur As New DataTable
        Dim strKuerzel As String

        'Pflichtfelder ausgefüllt???
        If txtGruppenName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        'Wenn Kuerzel nicht ausgefüllt, so automatisch erzeugen
        If txtGruppenKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            If txtGruppenName.Text.Length > 6 Then
                strKuerzel = txtGruppenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtGruppenName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtGruppenKuerzel.Text = strKuerzel.ToLower()
        End If

        ' Groups and single crops are numbered from the same KulturID sequence in the kulturen
        ' table.
        Call DatenSammelnKulturen(tmpKultur)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        Dim strSort As String = "KulturID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            tmpRowsAll = tmpKultur.Select(strFltr, strSort)

        Catch ex As Exception
            Exit Function

        End Try

        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1

        Dim NewInt As Integer
        If tmpCount = 0 Then
            NewInt = 1001
        Else
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "KulturID")) + 1
        End If

        Dim bolFehler As Boolean = True
        Dim ID As String = ErstelleID()
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtGruppenBarcode.Text)
        ' The group barcode is checked with category 2, the same category as single crops.
        intBarcode = BarcodeTest(tmpBarcode, 2)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into kulturen (KulturID,Kulturname,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtGruppenName.Text) & "','" & SqlText(txtGruppenKuerzel.Text) & "'," & intBarcode & ",'" &
                 SqlText(txtGruppenBemerkung.Text) & "'," & intKey & ",1," & cboGruppeAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' If the group insert fails, the method returns False at once and the link insert is
        ' skipped.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            bolFehler = False
            Return RetVal
        End If

        'Zusatzartikel erzeugen um eine Standartzuordnung zu gewährleisten
        'Bei Standorten: 1000
        'Bei Kulturen: 1000
        ID = ErstelleID()
        ' Every new crop group gets a default link to location 1000, valid 1950-01-01 to
        ' 2050-01-01. This insert runs only after the group insert above succeeded, so it always
        ' points at a stored KulturID.
        strSQL = "Insert Into kulturstandorte (KulturID,StandortID,Beginn,Ende,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",1000,'" & "1950-01-01" & "','" & "2050-01-01" & "','" &
                     ID & "','" & MySQLDateTime(Now) & "') "

        ' If only this link insert fails, the group row from the first insert stays stored, but
        ' the method still returns False.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            bolFehler = False
        End If

        ' RetVal becomes True only when neither insert reset bolFehler.
        If bolFehler Then RetVal = True

        Return RetVal

    End Function

    ''' <summary>
    ''' Resets the single-location fields. The barcode suggestion comes from BarcodeTest(300000, 3)
    ''' and is also kept in intAlterBarcode.
    ''' </summary>
    Private Sub AnzeigenNeuStandorteDaten()
        Dim intBarcode As Integer
        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes
        intBarcode = BarcodeTest(300000, 3)
        intAlterBarcode = intBarcode
        'Daten eintragen
        txtStandorteName.Text = ""
        txtStandorteKuerzel.Text = ""
        txtStandorteBarcode.Text = CStr(intBarcode)
        txtStandorteBemerkung.Text = ""
        cboStandorteAktuell.SelectedIndex = 1

        txtStandorteName.Focus()
        txtStandorteName.SelectionStart = 0
        txtStandorteName.SelectionLength = 0
        txtStandorteName.Select()

    End Sub

    ''' <summary>
    ''' Prepares the shared group fields for a location group, with the same defaults as the crop
    ''' group but with the location title and barcode category 3.
    ''' </summary>
    Private Sub AnzeigenNeuStandorteGruppeDaten()
        Dim intBarcode As Integer
        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes
        intBarcode = BarcodeTest(300000, 3)
        intAlterBarcode = intBarcode

        'Daten eintragen
        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.StandorteName
        txtGruppenName.Text = ""
        txtGruppenKuerzel.Text = ""
        txtGruppenBarcode.Text = CStr(intBarcode)
        txtGruppenBemerkung.Text = ""
        cboGruppeAktuell.SelectedIndex = 1

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()

    End Sub

    ''' <summary>
    ''' Saves a single location with Gliederungspunkt 0 and returns True when the INSERT succeeds.
    ''' Unlike the single-crop save, it leaves intKey unchanged.
    ''' </summary>
    Private Function SpeichernNeuStandortEinzeln() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False
        Dim tmpStandort As New DataTable
        Dim strKuerzel As String

        'Pflichtfelder ausgefüllt???
        If txtStandorteName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        If txtStandorteKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            If txtStandorteName.Text.Length > 6 Then
                strKuerzel = txtStandorteName.Text.Substring(0, 6)
            Else
                strKuerzel = txtStandorteName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtStandorteKuerzel.Text = strKuerzel.ToLower()
        End If

        ' The location table is loaded only to find the highest StandortID. Groups and single
        ' locations share this sequence.
        Call DatenSammelnStandorte(tmpStandort)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        Dim strSort As String = "StandortID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            tmpRowsAll = tmpStandort.Select(strFltr, strSort)

        Catch ex As Exception
            Exit Function

        End Try

        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1

        Dim NewInt As Integer
        If tmpCount = 0 Then
            NewInt = 1001
        Else
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "StandortID")) + 1
        End If

        Dim ID As String = ErstelleID()
        Dim bolFehler As Boolean = True
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtStandorteBarcode.Text)
        ' The typed barcode goes through BarcodeTest with category 3, matching the suggestion made
        ' in AnzeigenNeuStandorteDaten.
        intBarcode = BarcodeTest(tmpBarcode, 3)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into standorte (StandortID,Standortname,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtStandorteName.Text) & "','" & SqlText(txtStandorteKuerzel.Text) & "'," & intBarcode & ",'" &
                 SqlText(txtStandorteBemerkung.Text) & "'," & intKey & ",0," & cboStandorteAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' A failed INSERT shows the transfer error and leaves the result False.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            bolFehler = False
        End If

        If bolFehler Then RetVal = True

        Return RetVal

    End Function

    ''' <summary>
    ''' Saves a new location group with Gliederungspunkt 1 and then links crop 1000 to it in
    ''' kulturstandorte. It returns True only if both inserts succeed.
    ''' </summary>
    Private Function SpeichernNeuStandorteGruppe() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False
        Dim tmpStandort As New DataTable
        Dim strKuerzel As String

        'Pflichtfelder ausgefüllt???
        If txtGruppenName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        If txtGruppenKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            If txtGruppenName.Text.Length > 6 Then
                strKuerzel = txtGruppenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtGruppenName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtGruppenKuerzel.Text = strKuerzel.ToLower()
        End If

        Call DatenSammelnStandorte(tmpStandort)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        Dim strSort As String = "StandortID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            tmpRowsAll = tmpStandort.Select(strFltr, strSort)

        Catch ex As Exception
            Exit Function

        End Try

        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1
        Dim NewInt As Integer
        If tmpCount = 0 Then
            NewInt = 1001
        Else
            ' For example, if the highest StandortID is 1007, the new group gets 1008, and that
            ' value is also used as StandortID in the link row.
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "StandortID")) + 1
        End If

        Dim bolFehler As Boolean = True
        Dim ID As String = ErstelleID()
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtGruppenBarcode.Text)
        intBarcode = BarcodeTest(tmpBarcode, 3)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into standorte (StandortID,Standortname,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtGruppenName.Text) & "','" & SqlText(txtGruppenKuerzel.Text) & "'," & intBarcode & ",'" &
                 SqlText(txtGruppenBemerkung.Text) & "'," & intKey & ",1," & cboGruppeAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' A failed group insert returns False before any link row is written.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            bolFehler = False
            Return RetVal
        End If

        'Zusatzartikel erzeugen um eine Standartzuordnung zu gewährleisten
        'Bei Standorte: 1000
        'Bei Kulturen: 1000
        ID = ErstelleID()
        ' This mirrors the crop group case with the roles swapped: crop 1000 is linked to the new
        ' location group. The same dates apply, and this insert also runs only after a successful
        ' first insert.
        strSQL = "Insert Into kulturstandorte (KulturID,StandortID,Beginn,Ende,ID,LetzteAenderung) " &
                 "Values (1000," & NewInt & ",'" & "1950-01-01" & "','" & "2050-01-01" & "','" &
                     ID & "','" & MySQLDateTime(Now) & "') "

        ' If only the link insert fails, the location group stays stored but the method returns
        ' False.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            bolFehler = False
        End If

        If bolFehler Then RetVal = True

        Return RetVal

    End Function

    ''' <summary>
    ''' Resets the single-activity fields. The barcode suggestion comes from BarcodeTest(400000, 4)
    ''' and is also kept in intAlterBarcode.
    ''' </summary>
    Private Sub AnzeigenNeuTaetigkeitenDaten()
        Dim intBarcode As Integer
        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes
        intBarcode = BarcodeTest(400000, 4)
        intAlterBarcode = intBarcode
        'Daten eintragen
        txtTaetigkeitenName.Text = ""
        txtTaetigkeitenKuerzel.Text = ""
        txtTaetigkeitenBarcode.Text = CStr(intBarcode)
        txtTaetigkeitenBemerkung.Text = ""
        cboTaetigkeitenAktuell.SelectedIndex = 1

        txtTaetigkeitenName.Focus()
        txtTaetigkeitenName.SelectionStart = 0
        txtTaetigkeitenName.SelectionLength = 0
        txtTaetigkeitenName.Select()

    End Sub

    ''' <summary>
    ''' Prepares the shared group fields for an activity group, with the activity title and barcode
    ''' category 4.
    ''' </summary>
    Private Sub AnzeigenNeuTaetigkeitenGruppeDaten()
        Dim intBarcode As Integer
        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes
        intBarcode = BarcodeTest(400000, 4)
        intAlterBarcode = intBarcode

        'Daten eintragen
        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.TaetigkeitenName
        txtGruppenName.Text = ""
        txtGruppenKuerzel.Text = ""
        txtGruppenBarcode.Text = CStr(intBarcode)
        txtGruppenBemerkung.Text = ""
        cboGruppeAktuell.SelectedIndex = 1

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()

    End Sub

    ''' <summary>
    ''' Saves a single activity into stdtaetigkeiten with Gliederungspunkt 0. It returns True when
    ''' the INSERT succeeds and writes no link rows.
    ''' </summary>
    Private Function SpeichernNeuTaetigkeitenEinzeln() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False


        Dim tmpTaetigkeit As New DataTable

        'Pflichtfelder ausgefüllt???
        If txtTaetigkeitenName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        If txtTaetigkeitenKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            Dim strKuerzel As String
            ' strKuerzel is declared inside the If block here, so it exists only when an
            ' abbreviation has to be derived. The rule is the same: the first six characters,
            ' lowercased.
            If txtTaetigkeitenName.Text.Length > 6 Then
                strKuerzel = txtTaetigkeitenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtTaetigkeitenName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtTaetigkeitenKuerzel.Text = strKuerzel.ToLower()
        End If

        Call DatenSammelnTaetigkeiten(tmpTaetigkeit)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        ' Sorting StdTaetigkeitID in descending order puts the highest activity ID in row 0 for
        ' the next-ID step.
        Dim strSort As String = "StdTaetigkeitID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            tmpRowsAll = tmpTaetigkeit.Select(strFltr, strSort)

        Catch ex As Exception
            Exit Function

        End Try

        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1

        Dim NewInt As Integer
        If tmpCount = 0 Then
            NewInt = 1001
        Else
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "StdTaetigkeitID")) + 1
        End If

        Dim ID As String = ErstelleID()
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtTaetigkeitenBarcode.Text)
        ' The typed barcode goes through BarcodeTest with category 4.
        intBarcode = BarcodeTest(tmpBarcode, 4)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtTaetigkeitenName.Text) & "','" & SqlText(txtTaetigkeitenKuerzel.Text) & "'," & intBarcode & ",'" &
                 SqlText(txtTaetigkeitenBemerkung.Text) & "'," & intKey & ",0," & cboTaetigkeitenAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' The result depends only on this one INSERT. A failure shows the transfer error and
        ' returns False.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
        Else
            RetVal = True
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Saves an activity group with Gliederungspunkt 1. Unlike crop and location groups, it writes
    ''' no default kulturstandorte link.
    ''' </summary>
    Private Function SpeichernNeuTaetigkeitenGruppe() As Boolean
        Dim intBarcode As Integer
        Dim strSQL As String
        Dim RetVal As Boolean = False
        Dim tmpTaetigkeit As New DataTable

        'Pflichtfelder ausgefüllt???
        If txtGruppenName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        If txtGruppenKuerzel.Text = "" Then

            'Stellen-lange ermitteln
            Dim strKuerzel As String
            If txtGruppenName.Text.Length > 6 Then
                strKuerzel = txtGruppenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtGruppenName.Text
            End If


            'Kuerzel in Kleinbuchstaben -> kein Schutz vor doppelten -> muss der Benutzer selber machen
            txtGruppenKuerzel.Text = strKuerzel.ToLower()
        End If


        Call DatenSammelnTaetigkeiten(tmpTaetigkeit)

        'Nach Typ-Gruppe abfragen
        Dim strFltr As String = ""
        Dim strSort As String = "StdTaetigkeitID" & " DESC "

        Dim tmpRowsAll() As DataRow
        Try
            tmpRowsAll = tmpTaetigkeit.Select(strFltr, strSort)

        Catch ex As Exception
            Exit Function

        End Try

        Dim tmpCount As Integer = tmpRowsAll.GetUpperBound(0) + 1

        Dim NewInt As Integer
        If tmpCount = 0 Then
            NewInt = 1001
        Else
            NewInt = CInt2(AuslesenRows(tmpRowsAll, 0, "StdTaetigkeitID")) + 1
        End If

        Dim ID As String = ErstelleID()
        Dim tmpBarcode As Integer
        tmpBarcode = CInt2(txtGruppenBarcode.Text)
        ' The group barcode uses the activity category 4, so activity groups and single activities
        ' are checked against the same category.
        intBarcode = BarcodeTest(tmpBarcode, 4)

        'In DB schreiben -> hier als Beispiel
        strSQL = "Insert Into stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,Aktuell,ID,LetzteAenderung) " &
                 "Values (" & NewInt & ",'" & SqlText(txtGruppenName.Text) & "','" & SqlText(txtGruppenKuerzel.Text) & "'," & intBarcode & ",'" &
                 SqlText(txtGruppenBemerkung.Text) & "'," & intKey & ",1," & cboGruppeAktuell.SelectedIndex & ",'" & ID & "','" _
                                     & MySQLDateTime(Now) & "') "

        ' Success of this single INSERT alone decides the returned value.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
        Else
            RetVal = True
        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Resets the material fields, suggests a barcode with BarcodeTest(500000, 5) and refills the
    ''' packaging-unit combo from the loaded packaging units.
    ''' </summary>
    Private Sub AnzeigenNeuMaterialDaten()
        Dim intBarcode As Integer
        Dim tmpVerpackung As New DataTable
        Dim strSQL As String = ""

        'Standardre Startwerte erzeugen
        intAlterBarcode = 0

        'Neue Barcodes

        intBarcode = BarcodeTest(500000, 5)
        intAlterBarcode = intBarcode
        'Daten eintragen
        txtMaterialName.Text = ""
        txtMaterialKuerzel.Text = ""
        txtMaterialBarcode.Text = CStr(intBarcode)

        ' The combo is cleared before refilling, so repeated calls do not pile up duplicate
        ' entries.
        cboMaterialVE.Items.Clear()
        Call DatenSammelnVerpackungseinheiten(tmpVerpackung)

        Dim tmpRows() As DataRow
        Try
            ' Select without arguments returns every packaging unit in table order, unsorted.
            tmpRows = tmpVerpackung.Select()
        Catch ex As Exception
            ' If Select throws, the method exits here, and the remark, Aktuell combo and focus are
            ' left as they were.
            Exit Sub
        End Try

        ' Row count from the upper bound. An empty table gives 0, so the loop below is skipped.
        Dim tmpCount As Integer = tmpRows.GetUpperBound(0) + 1

        Dim strName As String
        Dim intID As Integer

        If tmpCount > 0 Then

            ' The loop runs from 1 to tmpCount, so rows are read at index i - 1. For three units,
            ' that reads rows 0, 1 and 2.
            For i = 1 To tmpCount Step 1

                strName = AuslesenRows(tmpRows, i - 1, "UnitName")
                intID = CInt2(AuslesenRows(tmpRows, i - 1, "UnitID"))

                ' Each entry carries the unit's name for display and its UnitID, so the selected
                ' item holds the ID as well as the text.
                cboMaterialVE.Items.Add(New MyCboItem(strName, intID, ""))

            Next
        End If

        ' The first packaging unit is preselected. With an empty list nothing is selected.
        If cboMaterialVE.Items.Count > 0 Then cboMaterialVE.SelectedIndex = 0

        txtMaterialBemerkung.Text = ""
        ' Aktuell defaults to combo index 1, as in the other new-entry forms.
        cboMaterialAktuell.SelectedIndex = 1

        txtMaterialName.Focus()
        txtMaterialName.SelectionStart = 0
        txtMaterialName.SelectionLength = 0
        txtMaterialName.Select()

    End Sub


End Class
