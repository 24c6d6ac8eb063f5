Partial Public Class frmEditStammdaten
    Inherits System.Windows.Forms.Form

#Region "Eigene Variablen"


#End Region


#Region "Anzeige"

#Region "Neuanlegen"


    ''' <summary>Anzeigen von Maske zum Eingeben der Materialgruppen-Daten</summary>
    Private Sub AnzeigenNeuMaterialGruppeDaten()

        intAlterBarcode = 0

        Dim intBarcodeNeu As Integer

        ' The proposal comes from BarcodeTest with the start value 500000 and 5 as its second
        ' argument. It is shown in the field and can be overwritten before saving.
        intBarcodeNeu = BarcodeTest(500000, 5)
        ' After this, intAlterBarcode holds the proposed barcode rather than 0.
        intAlterBarcode = intBarcodeNeu

        'Zuweisen von Inhalten und Fokus
        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.MaterialName
        txtGruppenName.Text = ""
        txtGruppenKuerzel.Text = ""
        txtGruppenBarcode.Text = intBarcodeNeu
        txtGruppenBemerkung.Text = ""
        ' Index 1 becomes the stored Aktuell value, because saving writes SelectedIndex directly
        ' into the Aktuell column.
        cboGruppeAktuell.SelectedIndex = 1

        ' The cursor starts in the name field, the one field whose emptiness blocks saving.
        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()


    End Sub


#Region "Neuanlegen Speichern"

    ''' <summary>Bereitet einen Text zum Einfügen in einen SQL-Befehl vor (Hochkommas und Backslashes maskieren)</summary>
    Private Function SqlText(ByVal strWert As String) As String
        ' Nothing becomes an empty literal rather than failing on Replace.
        If strWert Is Nothing Then Return ""
        ' Backslashes are doubled before quotes are, so backslashes the user typed stay literal on
        ' a server that reads backslash as an escape, as MySQL does by default. A quote is then
        ' doubled inside the literal; for example a\b'c becomes a\\b''c. Only text values pass
        ' through here; numbers are joined into the statements as Integers.
        Return strWert.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>Speichert den Datensatz zum neuen Material in die Datenbank</summary>
    ''' <returns>true, wenn der Datensatz korrekterweise in die Datenbank gespeichert wurde</returns>
    Private Function SpeichernNeuMaterialEinzeln() As Boolean

        'Rückgabewert Initialisieren
        SpeichernNeuMaterialEinzeln = False

        Dim strSQL As String                'Enthält den zuammen gebastelten SQL-Befehl
        Dim intBarcode As Integer           'Hilfsvariable zum bearbeiten des Barcodes
        ' This is read before the name check and needs an item selected in cboMaterialVE, because
        ' its ItemIntData becomes the UnitID of the insert.
        Dim MyUnitRead As BrateLor.MyCboItem = cboMaterialVE.SelectedItem     'Enthält die aktuelle Unit aus der Combobox
        Dim table As New DataTable          'DatenTable zum Durchsuchen

        'ist der Materialname nicht eingegeben, Warnung anzeigen!
        If txtMaterialName.Text = "" Then
            ' Only an empty string blocks saving; a name of blanks passes. Nothing is written and
            ' False is returned.
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        'Vorbereitungen: Kürzel bereitstellen, falls nichts eingegeben wurde; höchsten stelliges Titelkürzel -> lowercase
        If txtMaterialKuerzel.Text = "" Then
            Dim strName As String
            ' The length check keeps Substring in range for short names. Example: "Tomatenerde"
            ' gives the short name "tomate", and "Erde" gives "erde".
            If txtMaterialName.Text.Length > 6 Then
                strName = txtMaterialName.Text.Substring(0, 6)
            Else
                strName = txtMaterialName.Text
            End If
            txtMaterialKuerzel.Text = strName.ToLower
        End If

        'Daten sammeln und Heraussuchen der MatIDs; anschließend herausfinden, welche die höchste ist.
        Call DatenSammelnMaterial(table)

        'Suchen des höchsten DS zum errechnen der neuen ID
        Dim SearchString As String = ""      'Leer setzen, damit alle Datensätze gesucht werden
        ' The descending sort puts the highest MaterialID in row 0.
        Dim SortString As String = "MaterialID DESC "       'Sortieren absteigend, um höchste ID auszulesen

        Dim MyRows() As DataRow         'Enthält gefundene Datensätze
        Try
            MyRows = table.Select(SearchString, SortString)
        Catch ex As Exception
            ' If the select fails, nothing is inserted and False is returned without a message.
            Exit Function
        End Try

        Dim intRowsMax As Integer
        Dim intIDNeu As Integer         'Enthält die neue, höchstmögliche MatID

        ' GetUpperBound(0) is -1 on an empty array, so this is the row count: 0 when nothing was
        ' found.
        intRowsMax = MyRows.GetUpperBound(0) + 1      'Anzahl der gefundenen Datensätze ... wird zum errechnen der neuen ID gebraucht! ID1 + Rows = ID2 (theoretisch)

        ' 1001 is the first ID used when the material table has no rows.
        If intRowsMax = 0 Then     'keine Datensätze gefunden, Standard-ID zuweisen!
            intIDNeu = 1001
        Else
            ' Row 0 has the highest MaterialID because of the descending sort. Example: a highest
            ' ID of 1042 gives 1043. Materials and groups share this sequence because both insert
            ' into material.
            intIDNeu = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(MyRows, 0, "MaterialID")) + 1
        End If

        'Vorbereitungen: Barcode untersuchen und ggf. entsprechend verändern: 5-stellig: drehen, damit die Nummern nicht so sinnfrei bedruckt sind
        Dim strWatch As String
        ' A new value for the ID column is created for each insert.
        strWatch = Zusatzfunktionen.ErstelleID()

        ' The insert below stores intKey as UeberID, so the new material hangs under the record
        ' the form was opened with. It writes Gliederungspunkt 0 for a single material and the
        ' selected unit's ItemIntData as UnitID. The Aktuell value is the combo's SelectedIndex
        ' itself.
        intBarcode = BarcodeTest(Zusatzfunktionen.CInt2(txtMaterialBarcode.Text), 5)

        'Zusammenbasteln
        strSQL = "Insert Into material (MaterialID,MaterialName,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,UnitID,Aktuell,ID,LetzteAenderung) Values (" & intIDNeu & ",'" & SqlText(txtMaterialName.Text) & "','" & SqlText(txtMaterialKuerzel.Text) & "'," & intBarcode & ",'" & SqlText(txtMaterialBemerkung.Text) & "'," & intKey & ",0," & MyUnitRead.ItemIntData & "," & cboMaterialAktuell.SelectedIndex & ",'" & strWatch & "','" & Zusatzfunktionen.MySQLDateTime(Now) & "') "

        'Ausführen
        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            ' On failure intKey keeps the parent key. Only a successful insert replaces it with
            ' the new MaterialID, so later actions on this form address the new material.
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
        Else        'Fehlerfrei gespeichert, läuft
            'neue MatID sichern
            intKey = intIDNeu

            'Alles erfolgreich -> Rückmeldung!
            SpeichernNeuMaterialEinzeln = True
        End If

    End Function

    ''' <summary>Speichert den Datensatz zur neuen Materialgruppe in die Datenbank</summary>
    ''' <returns>true, wenn der Datensatz korrekterweise in die Datenbank gespeichert wurde</returns>
    Private Function SpeichernNeuMaterialGruppe() As Boolean

        'Rückgabewert Initialisieren
        SpeichernNeuMaterialGruppe = False

        Dim strSQL As String                'Enthält den zuammen gebastelten SQL-Befehl
        Dim intBarcode As Integer           'Hilfsvariable zum bearbeiten des Barcodes
        Dim table As New DataTable          'DatenTable zum Durchsuchen

        'ist der Materialgruppenname nicht eingegeben, Warnung anzeigen!
        If txtGruppenName.Text = "" Then
            ' Only an empty string blocks saving. Nothing is written and False is returned.
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        'Vorbereitungen: Kürzel bereitstellen, falls nichts eingegeben wurde; höchsten stelliges Titelkürzel -> lowercase
        If txtGruppenKuerzel.Text = "" Then
            Dim strName As String
            ' The length check keeps Substring in range for short names. The short name is the
            ' first six characters in lower case.
            If txtGruppenName.Text.Length > 6 Then
                strName = txtGruppenName.Text.Substring(0, 6)
            Else
                strName = txtGruppenName.Text
            End If
            txtGruppenKuerzel.Text = strName.ToLower
        End If

        'Daten sammeln und Heraussuchen der gruppentypischen IDs; anschließend herausfinden, welches die höchste ist.
        Call DatenSammelnMaterial(table)

        'Suchen des höchsten DS zum errechnen der neuen ID
        Dim SearchString As String = ""      'Leer setzen, damit alle Datensätze gesucht werden
        ' The descending sort puts the highest MaterialID in row 0.
        Dim SortString As String = "MaterialID DESC "       'Sortieren absteigend, um höchste ID auszulesen

        Dim MyRows() As DataRow         'Enthält gefundene Datensätze
        Try
            MyRows = table.Select(SearchString, SortString)
        Catch ex As Exception
            ' If the select fails, nothing is inserted and False is returned without a message.
            Exit Function
        End Try

        Dim intRowsMax As Integer
        Dim intIDNeu As Integer         'Enthält die neue, höchstmögliche MatGruppenID

        intRowsMax = MyRows.GetUpperBound(0) + 1      'Anzahl der gefundenen Datensätze ... wird zum errechnen der neuen ID gebraucht! ID1 + Rows = ID2 (theoretisch)

        ' 1001 is the first ID used when the material table has no rows.
        If intRowsMax = 0 Then     'keine Datensätze gefunden, Standard-ID zuweisen!
            intIDNeu = 1001
        Else
            ' Single materials and groups share this ID sequence because both insert into
            ' material. Example: a highest ID of 1042 gives 1043.
            intIDNeu = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(MyRows, 0, "MaterialID")) + 1
        End If

        'Vorbereitungen: Barcode untersuchen und ggf. entsprechend verändern: 5-stellig: drehen, damit die Nummern nicht so sinnfrei bedruckt sind
        Dim strWatch As String
        ' A new value for the ID column is created for each insert.
        strWatch = Zusatzfunktionen.ErstelleID()

        ' The insert below marks the row as a group with Gliederungspunkt 1 and the fixed UnitID
        ' 1000. It stores intKey as UeberID and writes cboGruppeAktuell.SelectedIndex directly as
        ' Aktuell.
        intBarcode = BarcodeTest(Zusatzfunktionen.CInt2(txtGruppenBarcode.Text), 5)

        'Zusammenbasteln
        strSQL = "Insert Into material (MaterialID,MaterialName,Kuerzel,Barcode,Bemerkungen,UeberID,Gliederungspunkt,UnitID,Aktuell,ID,LetzteAenderung) Values (" & intIDNeu & ",'" & SqlText(txtGruppenName.Text) & "','" & SqlText(txtGruppenKuerzel.Text) & "'," & intBarcode & ",'" & SqlText(txtGruppenBemerkung.Text) & "'," & intKey & ",1,1000," & cboGruppeAktuell.SelectedIndex & ",'" & strWatch & "','" & Zusatzfunktionen.MySQLDateTime(Now) & "') "

        'Ausführen
        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            ' Unlike the single-material save, intKey stays on the parent even after a successful
            ' insert.
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
        Else        'Fehlerfrei gespeichert, läuft
            'Alles erfolgreich -> Rückmeldung!
            SpeichernNeuMaterialGruppe = True
        End If

    End Function

#End Region


#End Region


#Region "Löschen"

    ''' <summary>
    ''' Setzt den Text resp. Hinzuweis für die Löschabfrage zusammen.
    ''' </summary>
    ''' <remarks>markiert für einen Tick: durch Uncheck und Check der Löschabfrage ist es möglich zu pürfen, ob der Datensatz gefunden wurde! Andernfalls wird er nicht angezeigt ...</remarks>
    Private Sub AnzeigenLoeschenEinzeln()

        Dim strCheck As String = ""      'Enthält den Namen/Bezeichnung, welcher gelöscht werden wird

        Dim MyDatenTabelle As New DataTable
        Dim strSQL As String

        ' An intKategorie outside 1 to 5 runs no query. The table stays empty and the hint below
        ' is cleared.
        Select Case intKategorie
            Case 1
                strSQL = "Select * From personal Where PersonalID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 2
                strSQL = "Select * From kulturen Where KulturID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 3
                strSQL = "Select * From standorte Where StandortID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 4
                strSQL = "Select * From stdtaetigkeiten Where StdTaetigkeitID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 5
                strSQL = "Select * From material Where MaterialID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
        End Select

        Dim MyRows() As DataRow
        Try
            ' Select() without a filter returns every row; the query already limits the table to
            ' the one key.
            MyRows = MyDatenTabelle.Select()
        Catch ex As Exception
            Exit Sub
        End Try

        Dim intMaxRows As Integer
        ' GetUpperBound(0) is -1 on an empty array, so this is the row count.
        intMaxRows = MyRows.GetUpperBound(0) + 1

        'Check, ob überhaupt Datensatz gefunden, sonst abbrechen ...
        If intMaxRows = 0 Then
            ' An empty hint text marks that no record exists for intKey, so nothing can be
            ' confirmed for deletion.
            lblHinweisLoeschen.Text = ""
            Exit Sub
        End If

        'Nachschauen, ob Datensatz gefunden wurde: nur so kann er angezeigt werden. 
        'Nachricht zusammenstellen, je nach Kategorie des Datensatzes:
        Select Case intKategorie
            Case 1
                ' A single person is shown as first name plus name. The group hint shows only
                ' Name.
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Vorname") & " " & Zusatzfunktionen.AuslesenRows(MyRows, 0, "Name")
            Case 2
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Kulturname")
            Case 3
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Standortname")
            Case 4
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Taetigkeiten")
            Case 5
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "MaterialName")
        End Select


        'Nachricht zusammenstellen: Achtung! Technik Löschbestätigung Achtung! 
        lblHinweisLoeschen.Text = My.Resources.TexteAllgemein.strAchtung & vbCr & My.Resources.TexteAllgemein.strLoeschenDatensatz & vbCr & vbCr & strCheck & vbCr & vbCr & My.Resources.TexteAllgemein.strKonsequenzLoeschenEinzeln
    End Sub

    ''' <summary>
    ''' Setzt den Text resp. Hinzuweis für die Löschabfrage zusammen.
    ''' </summary>
    ''' <remarks>markiert für einen Tick: durch Uncheck und Check der Löschabfrage ist es möglich zu pürfen, ob der Datensatz gefunden wurde! Andernfalls wird er nicht angezeigt ...</remarks>
    Private Sub AnzeigenLoeschenGruppe()

        Dim strCheck As String = ""      'Enthält den Namen/Bezeichnung, welcher gelöscht werden wird

        Dim MyDatenTabelle As New DataTable
        Dim strSQL As String

        ' An intKategorie outside 1 to 5 runs no query. The table stays empty and the hint is
        ' cleared.
        Select Case intKategorie
            Case 1
                strSQL = "Select * From personal Where PersonalID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 2
                strSQL = "Select * From kulturen Where KulturID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 3
                strSQL = "Select * From standorte Where StandortID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 4
                strSQL = "Select * From stdtaetigkeiten Where StdTaetigkeitID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
            Case 5
                strSQL = "Select * From material Where MaterialID = " & intKey
                Call DB_Connection.SQLSelect(strSQL, MyDatenTabelle)
        End Select

        Dim MyRows() As DataRow
        Try
            MyRows = MyDatenTabelle.Select()
        Catch ex As Exception
            Exit Sub
        End Try

        Dim intMaxRows As Integer
        intMaxRows = MyRows.GetUpperBound(0) + 1

        'Check, ob überhaupt Datensatz gefunden, sonst abbrechen ...
        If intMaxRows = 0 Then
            ' An empty hint text marks that no record exists for intKey.
            lblHinweisLoeschen.Text = ""
            Exit Sub
        End If

        'Nachschauen, ob Datensatz gefunden wurde: nur so kann er angezeigt werden. 
        'Nachricht zusammenstellen, je nach Kategorie des Datensatzes:
        Select Case intKategorie
            Case 1
                ' Personnel groups are named by Name alone, without Vorname.
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Name")
            Case 2
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Kulturname")
            Case 3
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Standortname")
            Case 4
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "Taetigkeiten")
            Case 5
                strCheck = Zusatzfunktionen.AuslesenRows(MyRows, 0, "MaterialName")
        End Select


        'Nachricht zusammenstellen: Achtung! Technik Löschbestätigung Achtung! 
        lblHinweisLoeschen.Text = My.Resources.TexteAllgemein.strAchtung & vbCr & My.Resources.TexteAllgemein.strLoeschenGruppe & vbCr & vbCr & strCheck & vbCr & vbCr & My.Resources.TexteAllgemein.strKonsequenzLoeschenGruppe

    End Sub

#Region "Löschen ausführen"

#Region "Löschen einzelner Datensatz"

    ''' <summary>prüft resp. setzt alle Benutzer der Tag-Tags auf 1000, löscht danach den gewüschten Personal-DS</summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>prüft schon vorher, ob DS überhaupt gefunden wird!</remarks>
    Private Function LoeschenPersonalEinzeln() As Boolean

        LoeschenPersonalEinzeln = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        ' Activities that refer to this person are moved to PersonalID 1000 before the person row
        ' is deleted, so no activity keeps the deleted key. blnError stays True only while every
        ' step succeeds. A failed step does not stop the next one.
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        'Taetigkeitentabelle aktualisieren
        strSQL = "Update taetigkeiten Set PersonalID = 1000 Where PersonalID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From personal Where PersonalID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenPersonalEinzeln = True

    End Function

    ''' <summary>prüft resp. setzt alle Benutzer der Tag-Tags auf 1000, löscht danach den gewüschten Kultur-DS. Löscht auch die Verknüpfung zu den hinterlegten Standorten</summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>prüft schon vorher, ob DS überhaupt gefunden wird!</remarks>
    Private Function LoeschenKulturEinzeln() As Boolean

        LoeschenKulturEinzeln = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        ' Activities are moved to KulturID 1000 and the location links in kulturstandorte are
        ' deleted, not reassigned. Only then is the crop row deleted. True means every step
        ' succeeded.
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        'Taetigkeitentabelle aktualisieren
        strSQL = "Update taetigkeiten Set KulturID = 1000 Where KulturID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensätze der Standort-Kulturen-Zuweisungstabelle aktualisieren
        strSQL = "Delete from kulturstandorte Where KulturID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From kulturen Where KulturID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenKulturEinzeln = True

    End Function

    ''' <summary>prüft resp. setzt alle Benutzer der Tag-Tags auf 1000, löscht danach den gewüschten Standort-DS. Löscht auch die Verknüpfungen</summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>prüft schon vorher, ob DS überhaupt gefunden wird!</remarks>
    Private Function LoeschenStandortEinzeln() As Boolean

        LoeschenStandortEinzeln = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        ' Activities are moved to StandortID 1000 and the crop links in kulturstandorte are
        ' deleted. Only then is the location row deleted. True means every step succeeded.
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        'Taetigkeitentabelle aktualisieren
        strSQL = "Update taetigkeiten Set StandortID = 1000 Where StandortID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensätze der Standort-Kulturen-Zuweisungstabelle aktualisieren
        strSQL = "Delete from kulturstandorte Where StandortID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If


        'Datensatz löschen
        strSQL = "Delete From standorte Where StandortID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenStandortEinzeln = True

    End Function

    ''' <summary>prüft resp. setzt alle Benutzer der Tag-Tags auf 1000, löscht danach den gewüschten Tätigkeit-DS.</summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>prüft schon vorher, ob DS überhaupt gefunden wird!</remarks>
    Private Function LoeschenTaetigkeitEinzeln() As Boolean

        LoeschenTaetigkeitEinzeln = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        ' Activities reference this table through the column TaetigkeitID, while stdtaetigkeiten
        ' is keyed by StdTaetigkeitID. Both are matched against the same intKey.
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        'Taetigkeitentabelle aktualisieren
        strSQL = "Update taetigkeiten Set TaetigkeitID = 1000 Where TaetigkeitID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From stdtaetigkeiten Where StdTaetigkeitID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenTaetigkeitEinzeln = True

    End Function

    ''' <summary>prüft resp. setzt alle Benutzer der Tag-Tags auf 1000, löscht danach den gewüschten Material-DS.</summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>prüft schon vorher, ob DS überhaupt gefunden wird!</remarks>
    Private Function LoeschenMaterialEinzeln() As Boolean

        LoeschenMaterialEinzeln = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        ' Activities are moved to MaterialID 1000 before the material row is deleted. True means
        ' both statements succeeded.
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        'Taetigkeitentabelle aktualisieren
        strSQL = "Update taetigkeiten Set MaterialID = 1000 Where MaterialID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From material Where MaterialID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenMaterialEinzeln = True

    End Function


#End Region

#Region "Löschen Gruppe"

    ''' <summary>alle untergeordneten Daten zur gewüschten Personalgruppe auf die Überkategorie übertragen, anschliessend Gruppe löschen </summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    Private Function LoeschenPersonalGruppe() As Boolean

        LoeschenPersonalGruppe = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        ' blnError stays True only while every statement succeeds, so True means success. Every
        ' statement still runs after an earlier failure, and each failure shows its own message.
        ' Group deletion does not touch taetigkeiten; only child rows of the same table are
        ' re-parented.
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        Dim MyDatenTable As New DataTable           'Enthält alle Personal-Tabellen-Daten
        Call DatenSammelnPersonal(MyDatenTable)     'Daten Sammeln oder so ...

        'Alle Untergeordneten auf die Überkategorie übertragen ... UeberID auslesen, akt:StringDS
        Dim strString As String = "PersonalID = " & intKey
        Dim MyRows() As DataRow     'Enthält gleich gefundene Datensätze

        Try
            MyRows = MyDatenTable.Select(strString)
        Catch ex As Exception
            Exit Function
        End Try

        Dim intMaxRows As Integer
        intMaxRows = MyRows.GetUpperBound(0) + 1

        'Check, ob überhaupt Datensatz gefunden, sonst abbrechen ...
        If intMaxRows = 0 Then
            ' If the group row is not found, nothing is changed and the caller gets False without
            ' a message.
            Exit Function
        End If

        Dim intIDueber As Integer

        ' The deleted group's own UeberID must be read before its row is deleted, because the
        ' child rows are re-parented to it. Example: group 1005 sits under 1001, so every row with
        ' UeberID 1005 gets UeberID 1001, moving the children up one level.
        intIDueber = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(MyRows, 0, "UeberID"))

        'Personaltabelle aktualisieren: Untergeordnete auf die Überkategorie setzen
        strSQL = "Update personal Set UeberID = " & intIDueber & " Where UeberID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From personal Where PersonalID = " & intKey

        If blnError AndAlso DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenPersonalGruppe = True

    End Function

    ''' <summary>alle untergeordneten Daten zur gewüschten Kultur-Gruppe auf die Überkategorie übertragen, anschliessend Gruppe löschen </summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>sollte in diesem Falle eigentlich nicht geschehen: sollte der Überbegriff nämlich entfernt werden, so sind keine Standortzuweisungen mehr möglich und somit keine Kulturen vorhanden!</remarks>
    Private Function LoeschenKulturGruppe() As Boolean

        LoeschenKulturGruppe = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        Dim MyDatenTable As New DataTable           'Enthält alle Kultur-Tabellen-Daten
        Call DatenSammelnKulturen(MyDatenTable)     'Daten Sammeln 

        'Alle Untergeordneten auf die Überkategorie übertragen ... UeberID auslesen, akt:StringDS
        Dim strString As String = "KulturID = " & intKey
        Dim MyRows() As DataRow     'Enthält gleich gefundene Datensätze

        Try
            MyRows = MyDatenTable.Select(strString)
        Catch ex As Exception
            Exit Function
        End Try

        Dim intMaxRows As Integer
        intMaxRows = MyRows.GetUpperBound(0) + 1

        'Check, ob überhaupt Datensatz gefunden, sonst abbrechen ...
        If intMaxRows = 0 Then
            ' Nothing is changed if the group row is not found, and False is returned without a
            ' message.
            Exit Function
        End If

        Dim intIDueber As Integer

        ' Same order as for personal: read the parent's UeberID first, then re-parent the
        ' children, then delete. Example: children under 1005 move to 1001 if 1005 sits under
        ' 1001.
        intIDueber = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(MyRows, 0, "UeberID"))

        'Kulturentabelle aktualisieren: Untergeordnete auf die Überkategorie setzen
        strSQL = "Update kulturen Set UeberID = " & intIDueber & " Where UeberID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From kulturen Where KulturID = " & intKey

        If blnError AndAlso DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenKulturGruppe = True

    End Function


    ''' <summary>alle untergeordneten Daten zur gewüschten Standort-Gruppe auf die Überkategorie übertragen, anschliessend Gruppe löschen </summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    ''' <remarks>sollte in diesem Falle eigentlich nicht geschehen: sollte der Überbegriff nämlich entfernt werden, so sind keine Standortzuweisungen mehr möglich bei Kulturen .... und somit kein Standort bekannt</remarks>
    Private Function LoeschenStandortGruppe() As Boolean

        LoeschenStandortGruppe = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        Dim MyDatenTable As New DataTable           'Enthält alle Standort-Tabellen-Daten
        Call DatenSammelnStandorte(MyDatenTable)     'Daten Sammeln oder so ...

        'Alle Untergeordneten auf die Überkategorie übertragen ... UeberID auslesen, akt:StringDS
        Dim strString As String = "StandortID = " & intKey
        Dim MyRows() As DataRow     'Enthält gleich gefundene Datensätze

        Try
            MyRows = MyDatenTable.Select(strString)
        Catch ex As Exception
            Exit Function
        End Try

        Dim intMaxRows As Integer
        intMaxRows = MyRows.GetUpperBound(0) + 1

        'Check, ob überhaupt Datensatz gefunden, sonst abbrechen ...
        If intMaxRows = 0 Then
            ' Nothing is changed if the group row is not found, and False is returned without a
            ' message.
            Exit Function
        End If

        Dim intIDueber As Integer

        ' Read the parent's UeberID before the delete, because the child locations are re-parented
        ' to it.
        intIDueber = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(MyRows, 0, "UeberID"))

        'Standortetabelle aktualisieren: Untergeordnete auf die Überkategorie setzen
        strSQL = "Update standorte Set UeberID = " & intIDueber & " Where UeberID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From standorte Where StandortID = " & intKey

        If blnError AndAlso DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenStandortGruppe = True

    End Function

    ''' <summary>alle untergeordneten Daten zur gewüschten Tätigkeiten-Gruppe auf die Überkategorie übertragen, anschliessend Gruppe löschen </summary>
    ''' <returns>true, wenn gelöscht, ansonsten false</returns>
    Private Function LoeschenTaetigkeitenGruppe() As Boolean

        LoeschenTaetigkeitenGruppe = False     'Rückgabewert initialisieren: False = Fehler!

        Dim strSQL As String
        Dim blnError As Boolean = True      'Enthält Fehlerkorrektur, falls vergessen!

        Dim MyDatenTable As New DataTable           'Enthält alle Taetigkeiten-Tabellen-Daten
        Call DatenSammelnTaetigkeiten(MyDatenTable)     'Daten Sammeln 

        'Alle Untergeordneten auf die Überkategorie übertragen ... UeberID auslesen, akt:StringDS
        Dim strString As String = "StdTaetigkeitID = " & intKey
        Dim MyRows() As DataRow     'Enthält gleich gefundene Datensätze

        Try
            MyRows = MyDatenTable.Select(strString)
        Catch ex As Exception
            Exit Function
        End Try

        Dim intMaxRows As Integer
        intMaxRows = MyRows.GetUpperBound(0) + 1

        'Check, ob überhaupt Datensatz gefunden, sonst abbrechen ...
        If intMaxRows = 0 Then
            ' Nothing is changed if the group row is not found, and False is returned without a
            ' message.
            Exit Function
        End If

        Dim intIDueber As Integer

        ' Read the parent's UeberID before the delete, because the child standard activities are
        ' re-parented to it.
        intIDueber = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(MyRows, 0, "UeberID"))

        'Standardtätigkeitentabelle aktualisieren: Untergeordnete auf die Überkategorie setzen
        strSQL = "Update stdtaetigkeiten Set UeberID = " & intIDueber & " Where UeberID = " & intKey

        If DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'Datensatz löschen
        strSQL = "Delete From stdtaetigkeiten Where StdTaetigkeitID = " & intKey

        If blnError AndAlso DB_Connection.SQLCommand(strSQL) = False Then    'Fehler, da können wir das Programm nicht weiterlaufen lassen ... Abbruch!
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            blnError = False
        End If

        'wenn alles erfolgreich durchgeführt wurde.
        If blnError = True Then LoeschenTaetigkeitenGruppe = True

    End Function

#End Region

#End Region

#End Region

#End Region


End Class
