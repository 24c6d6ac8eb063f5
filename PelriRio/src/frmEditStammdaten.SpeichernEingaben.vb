Imports BrateLor
Imports BrateLor.Zusatzfunktionen
Imports BeTa7.BeTa

Partial Public Class frmEditStammdaten

    ''' <summary>
    ''' Speichern aller geänderten Daten Standorte
    ''' </summary>
    Private Function SpeichernStandortEinzeln() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer

        ' The return value starts as False, but every path below leaves through an explicit
        ' Return, so the result is always set by one of those.
        SpeichernStandortEinzeln = False

        ' BarcodeTest with category 3 keeps the barcode inside 300000 to 399999. An empty or
        ' non-numeric entry reaches it as 0 through CInt2 and then either keeps the record's
        ' previous barcode or gets a free one from that range.
        intBarcode = BarcodeTest(CInt2(txtStandorteBarcode.Text), 3)
        ' Text fields go through SQLMaskieren before they are placed in quotes. Aktuell is written
        ' as the combo's SelectedIndex, and LetzteAenderung is stamped with the current time. The
        ' Where clause uses intKey, so intKey must already hold the StandortID of the record
        ' shown.
        strSQL = "Update standorte Set " & _
                "Standortname = '" & SQLMaskieren(txtStandorteName.Text) & "', " & _
                "Kuerzel = '" & SQLMaskieren(txtStandorteKuerzel.Text) & "', " & _
                "Barcode =  " & intBarcode & ", " & _
                "Bemerkungen = '" & SQLMaskieren(txtStandorteBemerkung.Text) & "', " & _
                "Aktuell =  '" & cboStandorteAktuell.SelectedIndex & "', " & _
                "LetzteAenderung =  '" & MySQLDateTime(Now) & "' " & _
                "Where StandortID = " & intKey
        ' SQLCommand reports failure as False. The user then sees the transfer error message and
        ' the caller gets False, while a success returns True.
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Speichern alle geänderter Daten Gruppen
    ''' </summary>
    Private Function SpeichernStandortGruppe() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer

        SpeichernStandortGruppe = False

        ' Groups are stored in the same standorte table as single locations, so the barcode is
        ' checked against category 3 as well. Only the value typed into the shared group barcode
        ' box is used.
        intBarcode = BarcodeTest(CInt2(txtGruppenBarcode.Text), 3)
        ' The same update as for a single location, but it reads the shared txtGruppen controls
        ' and cboGruppeAktuell, which are also used for activity and material groups.
        strSQL = "Update standorte Set " & _
                "Standortname = '" & SQLMaskieren(txtGruppenName.Text) & "', " & _
                "Kuerzel = '" & SQLMaskieren(txtGruppenKuerzel.Text) & "', " & _
                "Barcode =  " & intBarcode & ", " & _
                "Bemerkungen = '" & SQLMaskieren(txtGruppenBemerkung.Text) & "', " & _
                "Aktuell =  '" & cboGruppeAktuell.SelectedIndex & "', " & _
                "LetzteAenderung =  '" & MySQLDateTime(Now) & "' " & _
                "Where StandortID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Speichern aller geänderten Daten Tätigkeiten
    ''' </summary>
    Private Function SpeichernTaetigkeitEinzeln() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer

        SpeichernTaetigkeitEinzeln = False

        ' Category 4 keeps activity barcodes inside 400000 to 499999 and checks for duplicates
        ' against stdtaetigkeiten.
        intBarcode = BarcodeTest(CInt2(txtTaetigkeitenBarcode.Text), 4)
        ' The name goes into the column Taetigkeiten. The row is found by StdTaetigkeitID =
        ' intKey.
        strSQL = "Update stdtaetigkeiten Set " & _
                "Taetigkeiten = '" & SQLMaskieren(txtTaetigkeitenName.Text) & "', " & _
                "Kuerzel = '" & SQLMaskieren(txtTaetigkeitenKuerzel.Text) & "', " & _
                "Barcode =  " & intBarcode & ", " & _
                "Bemerkungen = '" & SQLMaskieren(txtTaetigkeitenBemerkung.Text) & "', " & _
                "Aktuell =  '" & cboTaetigkeitenAktuell.SelectedIndex & "', " & _
                "LetzteAenderung =  '" & MySQLDateTime(Now) & "' " & _
                "Where StdTaetigkeitID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Speichern alle geänderter Daten Gruppen
    ''' </summary>
    Private Function SpeichernTaetigkeitenGruppe() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer

        SpeichernTaetigkeitenGruppe = False

        ' Activity groups share the stdtaetigkeiten table and the category 4 barcode range with
        ' single activities.
        intBarcode = BarcodeTest(CInt2(txtGruppenBarcode.Text), 4)
        strSQL = "Update stdtaetigkeiten Set " & _
                "Taetigkeiten = '" & SQLMaskieren(txtGruppenName.Text) & "', " & _
                "Kuerzel = '" & SQLMaskieren(txtGruppenKuerzel.Text) & "', " & _
                "Barcode =  " & intBarcode & ", " & _
                "Bemerkungen = '" & SQLMaskieren(txtGruppenBemerkung.Text) & "', " & _
                "Aktuell =  '" & cboGruppeAktuell.SelectedIndex & "', " & _
                "LetzteAenderung =  '" & MySQLDateTime(Now) & "' " & _
                "Where StdTaetigkeitID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Speichern aller geänderten Daten Material
    ''' </summary>
    Private Function SpeichernMaterialEinzeln() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer
        ' The unit is taken from ItemIntData of the selected entry of cboMaterialVE. An entry must
        ' therefore be selected before saving, because the value is read without a check.
        Dim obI As MyCboItem = cboMaterialVE.SelectedItem

        SpeichernMaterialEinzeln = False

        ' Category 5 keeps material barcodes inside 500000 to 599999 and checks for duplicates
        ' against the material table.
        intBarcode = BarcodeTest(CInt2(txtMaterialBarcode.Text), 5)
        ' Unlike the group version, this update also writes UnitID from the selected unit entry.
        strSQL = "Update material Set " & _
                "Materialname = '" & SQLMaskieren(txtMaterialName.Text) & "', " & _
                "Kuerzel = '" & SQLMaskieren(txtMaterialKuerzel.Text) & "', " & _
                "Barcode =  " & intBarcode & ", " & _
                "Bemerkungen = '" & SQLMaskieren(txtMaterialBemerkung.Text) & "', " & _
                "UnitID =  " & obI.ItemIntData & ", " & _
                "Aktuell =  '" & cboMaterialAktuell.SelectedIndex & "', " & _
                "LetzteAenderung =  '" & MySQLDateTime(Now) & "' " & _
                "Where MaterialID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Speichern alle geänderter Daten Gruppen
    ''' </summary>
    Private Function SpeichernMaterialGruppe() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer

        SpeichernMaterialGruppe = False

        ' Material groups share the material table and the category 5 range, but no UnitID is
        ' written for them.
        intBarcode = BarcodeTest(CInt2(txtGruppenBarcode.Text), 5)
        strSQL = "Update material Set " & _
                "MaterialName = '" & SQLMaskieren(txtGruppenName.Text) & "', " & _
                "Kuerzel = '" & SQLMaskieren(txtGruppenKuerzel.Text) & "', " & _
                "Barcode =  " & intBarcode & ", " & _
                "Bemerkungen = '" & SQLMaskieren(txtGruppenBemerkung.Text) & "', " & _
                "Aktuell =  '" & cboGruppeAktuell.SelectedIndex & "', " & _
                "LetzteAenderung =  '" & MySQLDateTime(Now) & "' " & _
                "Where MaterialID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Testen des Barcodes und gfs. Ausgabe eines neuen Wertes
    ''' Barcode = 0  =  Liefert den nächst höheren Wert bei der jew. Kategorie zurück
    ''' </summary>
    Private Function BarcodeTest(ByVal intBarcode As Integer, ByVal intKategorie As Integer) As Integer
        Dim dtDaten As New DataTable
        Dim strAuswahl As String
        Dim strSort As String
        Dim dwR() As DataRow
        Dim intAnzRows As Integer

        ' The first shortcut is for input 0 while the record already owns a six-digit barcode: the
        ' old barcode is returned instead of drawing a new one. The second shortcut keeps a
        ' barcode equal to the record's own previous one, so a record is never reported as a
        ' duplicate of itself. VB's And evaluates both sides here.
        If intBarcode = 0 And intAlterBarcode > 99999 Then
            Return intAlterBarcode
        ElseIf intAlterBarcode = intBarcode And intAlterBarcode > 99999 Then
            Return intBarcode
        End If

        ' Each category loads every barcode of its table and forces the candidate into its own
        ' range, replacing anything outside it by the lowest value. Example: category 3 with input
        ' 12 becomes 300000, while input 300045 stays as it is. Any other category loads nothing
        ' and keeps the input.
        Select Case intKategorie
            Case 1          ' Personal
                DB_Connection.SQLSelect("Select Barcode From personal", dtDaten)

                If intBarcode < 200000 Or intBarcode > 299999 Then
                    intBarcode = 200000
                End If
            Case 2          ' Kulturen
                DB_Connection.SQLSelect("Select Barcode From kulturen", dtDaten)

                If intBarcode < 100000 Or intBarcode > 199999 Then
                    intBarcode = 100000
                End If
            Case 3          ' Standorte
                DB_Connection.SQLSelect("Select Barcode From standorte", dtDaten)

                If intBarcode < 300000 Or intBarcode > 399999 Then
                    intBarcode = 300000
                End If
            Case 4          ' Tätigkeiten
                DB_Connection.SQLSelect("Select Barcode From stdtaetigkeiten", dtDaten)

                If intBarcode < 400000 Or intBarcode > 499999 Then
                    intBarcode = 400000
                End If
            Case 5          ' Material
                DB_Connection.SQLSelect("Select Barcode From material", dtDaten)

                If intBarcode < 500000 Or intBarcode > 599999 Then
                    intBarcode = 500000
                End If
        End Select

        ' The first search checks whether the candidate is already used. If DataTable.Select
        ' throws, Exit Function leaves the integer result at its default of 0.
        strAuswahl = "Barcode = " & intBarcode
        strSort = ""
        Try
            dwR = dtDaten.Select(strAuswahl, strSort)
        Catch ex As Exception
            Exit Function
        End Try
        ' DataTable.Select returns an empty array when nothing matches, so GetUpperBound gives -1
        ' and the count becomes 0. In that case the candidate is free and is returned unchanged.
        intAnzRows = dwR.GetUpperBound(0) + 1
        If intAnzRows = 0 Then
            Return intBarcode
        End If

        ' The candidate is taken, so all rows are sorted by descending barcode to find the highest
        ' one.
        strAuswahl = ""
        strSort = "Barcode DESC"
        Try
            dwR = dtDaten.Select(strAuswahl, strSort)
        Catch ex As Exception
            Exit Function
        End Try
        ' Reaching this point with no rows ends the function with the default result 0.
        intAnzRows = dwR.GetUpperBound(0) + 1
        If intAnzRows = 0 Then
            Exit Function
        End If

        ' The highest barcode of the whole table plus one is returned, not only the highest within
        ' the category range. Example: candidate 300000 is taken and the largest stored value is
        ' 300017, so the result is 300018.
        Return CInt2(AuslesenRows(dwR, 0, "Barcode")) + 1

    End Function

    ''' <summary>
    ''' Maskieren eines Textes für SQL-Anweisungen
    ''' </summary>
    Private Function SQLMaskieren(ByVal strText As String) As String
        ' Nothing becomes an empty string, so the concatenated SQL still gets a pair of empty
        ' quotes.
        If strText Is Nothing Then
            Return ""
        End If
        ' Backslashes are doubled first and single quotes afterwards. Doing it in the other order
        ' would not change the result for quotes, but every backslash must be doubled before the
        ' text sits inside a quoted SQL literal.
        Return strText.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub txtPersonalName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPersonalName.TextChanged
        ' The refresh flag is set only while the box has focus. Text that code writes into the box
        ' while another control has focus does not count as a user change.
        If txtPersonalName.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub txtPersonalVorname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPersonalVorname.TextChanged
        If txtPersonalVorname.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' When the short name is still empty on entering the box, it is built from up to six
    ''' characters of the surname and up to two of the first name, all in lower case. Example:
    ''' surname Abcdefgh and first name Xyz give abcdefxy, while a surname of Ab with no first name
    ''' gives ab.
    ''' </summary>
    Private Sub txtPersonalKuerzel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonalKuerzel.GotFocus
        Dim strKuerzel As String = ""

        If txtPersonalKuerzel.Text = "" Then

            If txtPersonalName.Text.Length > 6 Then
                strKuerzel = txtPersonalName.Text.Substring(0, 6)
            Else
                strKuerzel = txtPersonalName.Text
            End If

            If txtPersonalVorname.Text.Length > 2 Then
                strKuerzel = strKuerzel & txtPersonalVorname.Text.Substring(0, 2)
            Else
                strKuerzel = strKuerzel & txtPersonalVorname.Text
            End If

            strKuerzel = strKuerzel.ToLower
            txtPersonalKuerzel.Text = strKuerzel

        End If
    End Sub

    ''' <summary>
    ''' Like the other change handlers, this one marks the display for refreshing only for changes
    ''' made while the control has focus.
    ''' </summary>
    Private Sub txtPersonalKuerzel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPersonalKuerzel.TextChanged
        If txtPersonalKuerzel.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub txtPersonalBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPersonalBarcode.TextChanged
        ' Keeps the leading digit 2 of the personnel range. A shorter entry gets a 2 put in front
        ' and the caret placed after the second character. An entry of six or more characters has
        ' its first character replaced and is cut to six, so 9123456 becomes 212345.
        If txtPersonalBarcode.Text.Length > 0 Then
            If txtPersonalBarcode.Text.Substring(0, 1) <> "2" Then
                If txtPersonalBarcode.Text.Length < 6 Then
                    ' Assigning Text raises TextChanged again. The new first character is 2, so
                    ' the second pass changes nothing and the handler does not loop.
                    txtPersonalBarcode.Text = "2" & txtPersonalBarcode.Text
                    txtPersonalBarcode.Focus()
                    txtPersonalBarcode.SelectionStart = 2
                    txtPersonalBarcode.SelectionLength = 0
                    txtPersonalBarcode.Select()
                Else
                    txtPersonalBarcode.Text = "2" & txtPersonalBarcode.Text.Substring(1, 5)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change of the Aktuell selection marks the display for refreshing only when the user made
    ''' it.
    ''' </summary>
    Private Sub cboPersonalAktuell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPersonalAktuell.SelectedIndexChanged
        If cboPersonalAktuell.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub txtKulturenName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKulturenName.TextChanged
        If txtKulturenName.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' An empty short name for a crop is built from up to six characters of its name in lower case.
    ''' Unlike the personnel rule, no second field is added.
    ''' </summary>
    Private Sub txtKulturenKuerzel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKulturenKuerzel.GotFocus
        Dim strKuerzel As String = ""

        If txtKulturenKuerzel.Text = "" Then

            If txtKulturenName.Text.Length > 6 Then
                strKuerzel = txtKulturenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtKulturenName.Text
            End If

            strKuerzel = strKuerzel.ToLower

            txtKulturenKuerzel.Text = strKuerzel

        End If
    End Sub

    Private Sub txtKulturenKuerzel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKulturenKuerzel.TextChanged
        If txtKulturenKuerzel.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub cboKulturenAktuell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKulturenAktuell.SelectedIndexChanged
        If cboKulturenAktuell.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' The same prefix rule as for personnel, but with the leading digit 1, which matches the
    ''' category 2 range 100000 to 199999 in BarcodeTest.
    ''' </summary>
    Private Sub txtKulturenBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKulturenBarcode.TextChanged
        If txtKulturenBarcode.Text.Length > 0 Then
            If txtKulturenBarcode.Text.Substring(0, 1) <> "1" Then
                If txtKulturenBarcode.Text.Length < 6 Then
                    txtKulturenBarcode.Text = "1" & txtKulturenBarcode.Text
                    txtKulturenBarcode.Focus()
                    txtKulturenBarcode.SelectionStart = 2
                    txtKulturenBarcode.SelectionLength = 0
                    txtKulturenBarcode.Select()
                Else
                    txtKulturenBarcode.Text = "1" & txtKulturenBarcode.Text.Substring(1, 5)
                End If
            End If
        End If
    End Sub

    Private Sub txtStandorteName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStandorteName.TextChanged
        If txtStandorteName.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' An empty location short name is filled on focus with the lower-cased first six characters of
    ''' the name, or the whole name if it is shorter.
    ''' </summary>
    Private Sub txtStandorteKuerzel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStandorteKuerzel.GotFocus
        Dim strKuerzel As String

        If txtStandorteKuerzel.Text = "" Then

            If txtStandorteName.Text.Length > 6 Then
                strKuerzel = txtStandorteName.Text.Substring(0, 6)
            Else
                strKuerzel = txtStandorteName.Text
            End If

            txtStandorteKuerzel.Text = strKuerzel.ToLower

        End If
    End Sub

    Private Sub txtStandorteKuerzel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStandorteKuerzel.TextChanged
        If txtStandorteKuerzel.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub cboStandorteAktuell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStandorteAktuell.SelectedIndexChanged
        If cboStandorteAktuell.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Forces the leading digit 3 that BarcodeTest expects for locations. Entries of six or more
    ''' characters are cut to six with the first character replaced.
    ''' </summary>
    Private Sub txtStandorteBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStandorteBarcode.TextChanged
        If txtStandorteBarcode.Text.Length > 0 Then
            If txtStandorteBarcode.Text.Substring(0, 1) <> "3" Then
                If txtStandorteBarcode.Text.Length < 6 Then
                    txtStandorteBarcode.Text = "3" & txtStandorteBarcode.Text
                    txtStandorteBarcode.Focus()
                    txtStandorteBarcode.SelectionStart = 2
                    txtStandorteBarcode.SelectionLength = 0
                    txtStandorteBarcode.Select()
                Else
                    txtStandorteBarcode.Text = "3" & txtStandorteBarcode.Text.Substring(1, 5)
                End If
            End If
        End If
    End Sub

    Private Sub txtTaetigkeitenName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaetigkeitenName.TextChanged
        If txtTaetigkeitenName.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Activities get the same six-character, lower-case short name rule as locations.
    ''' </summary>
    Private Sub txtTaetigkeitenKuerzel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaetigkeitenKuerzel.GotFocus
        Dim strKuerzel As String

        If txtTaetigkeitenKuerzel.Text = "" Then

            If txtTaetigkeitenName.Text.Length > 6 Then
                strKuerzel = txtTaetigkeitenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtTaetigkeitenName.Text
            End If

            txtTaetigkeitenKuerzel.Text = strKuerzel.ToLower

        End If
    End Sub

    Private Sub txtTaetigkeitenKuerzel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaetigkeitenKuerzel.TextChanged
        If txtTaetigkeitenKuerzel.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub cboTaetigkeitenAktuell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaetigkeitenAktuell.SelectedIndexChanged
        If cboTaetigkeitenAktuell.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Forces the leading digit 4 of the activity range 400000 to 499999.
    ''' </summary>
    Private Sub txtTaetigkeitenBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaetigkeitenBarcode.TextChanged
        If txtTaetigkeitenBarcode.Text.Length > 0 Then
            If txtTaetigkeitenBarcode.Text.Substring(0, 1) <> "4" Then
                If txtTaetigkeitenBarcode.Text.Length < 6 Then
                    txtTaetigkeitenBarcode.Text = "4" & txtTaetigkeitenBarcode.Text
                    txtTaetigkeitenBarcode.Focus()
                    txtTaetigkeitenBarcode.SelectionStart = 2
                    txtTaetigkeitenBarcode.SelectionLength = 0
                    txtTaetigkeitenBarcode.Select()
                Else
                    txtTaetigkeitenBarcode.Text = "4" & txtTaetigkeitenBarcode.Text.Substring(1, 5)
                End If
            End If
        End If
    End Sub

    Private Sub txtMaterialName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaterialName.TextChanged
        If txtMaterialName.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Material uses the same automatic short name rule.
    ''' </summary>
    Private Sub txtMaterialKuerzel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialKuerzel.GotFocus
        Dim strKuerzel As String

        If txtMaterialKuerzel.Text = "" Then

            If txtMaterialName.Text.Length > 6 Then
                strKuerzel = txtMaterialName.Text.Substring(0, 6)
            Else
                strKuerzel = txtMaterialName.Text
            End If

            txtMaterialKuerzel.Text = strKuerzel.ToLower

        End If
    End Sub

    Private Sub txtMaterialKuerzel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaterialKuerzel.TextChanged
        If txtMaterialKuerzel.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub cboMaterialAktuell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMaterialAktuell.SelectedIndexChanged
        If cboMaterialAktuell.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Forces the leading digit 5 of the material range 500000 to 599999.
    ''' </summary>
    Private Sub txtMaterialBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaterialBarcode.TextChanged
        If txtMaterialBarcode.Text.Length > 0 Then
            If txtMaterialBarcode.Text.Substring(0, 1) <> "5" Then
                If txtMaterialBarcode.Text.Length < 6 Then
                    txtMaterialBarcode.Text = "5" & txtMaterialBarcode.Text
                    txtMaterialBarcode.Focus()
                    txtMaterialBarcode.SelectionStart = 2
                    txtMaterialBarcode.SelectionLength = 0
                    txtMaterialBarcode.Select()
                Else
                    txtMaterialBarcode.Text = "5" & txtMaterialBarcode.Text.Substring(1, 5)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the unit counts as a user edit only while the unit combo has focus.
    ''' </summary>
    Private Sub cboMaterialVE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMaterialVE.SelectedIndexChanged
        If cboMaterialVE.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub txtGruppenName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGruppenName.TextChanged
        If txtGruppenName.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Group short names follow the six-character, lower-case rule, whatever category the group
    ''' belongs to.
    ''' </summary>
    Private Sub txtGruppenKuerzel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGruppenKuerzel.GotFocus
        Dim strKuerzel As String

        If txtGruppenKuerzel.Text = "" Then

            If txtGruppenName.Text.Length > 6 Then
                strKuerzel = txtGruppenName.Text.Substring(0, 6)
            Else
                strKuerzel = txtGruppenName.Text
            End If

            txtGruppenKuerzel.Text = strKuerzel.ToLower
        End If
    End Sub

    Private Sub txtGruppenKuerzel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGruppenKuerzel.TextChanged
        If txtGruppenKuerzel.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    Private Sub cboGruppeAktuell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGruppeAktuell.SelectedIndexChanged
        If cboGruppeAktuell.Focused Then
            blnAnzeigeAktualisieren = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the single-record barcode handlers, this one reacts only while the box has focus.
    ''' </summary>
    Private Sub txtGruppenBarcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGruppenBarcode.TextChanged
        Dim strBezug As String = ""

        If txtGruppenBarcode.Focused Then
            ' The leading digit follows the current category: 1 (personnel) maps to 2 and 2
            ' (crops) maps to 1, which matches the ranges in BarcodeTest. Categories 3 to 5 keep
            ' their own digit, and any other value leaves the prefix empty.
            Select Case intKategorie
                Case 1
                    strBezug = "2"
                Case 2
                    strBezug = "1"
                Case 3
                    strBezug = "3"
                Case 4
                    strBezug = "4"
                Case 5
                    strBezug = "5"
            End Select

            ' Once the prefix is known, the same prepend-or-replace rule as in the single-record
            ' handlers applies. The assignment raises the event again, but the new first character
            ' matches, so it stops.
            If txtGruppenBarcode.Text.Length > 0 Then
                If txtGruppenBarcode.Text.Substring(0, 1) <> strBezug Then
                    If txtGruppenBarcode.Text.Length < 6 Then
                        txtGruppenBarcode.Text = strBezug & txtGruppenBarcode.Text
                        txtGruppenBarcode.Focus()
                        txtGruppenBarcode.SelectionStart = 2
                        txtGruppenBarcode.SelectionLength = 0
                        txtGruppenBarcode.Select()
                    Else
                        txtGruppenBarcode.Text = strBezug & txtGruppenBarcode.Text.Substring(1, 5)
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Anzeigen BeTa-Kopfdaten für neueintrag
    ''' </summary>
    Private Sub AnzeigenNeuPersonalDaten()
        Dim intNewBarcode As Integer

        ' intAlterBarcode is reset before calling BarcodeTest. Otherwise the shortcut at its start
        ' could hand back the barcode of the record shown before.
        intAlterBarcode = 0

        ' Starting from 200000 yields that value if it is free, or else the highest personnel
        ' barcode plus one.
        intNewBarcode = BarcodeTest(200000, 1)

        ' Storing the proposed barcode as the old one lets BarcodeTest accept it unchanged when
        ' the new record is saved.
        intAlterBarcode = intNewBarcode

        txtPersonalName.Text = ""
        txtPersonalVorname.Text = ""
        txtPersonalKuerzel.Text = ""
        ' The integer is turned into text on assignment. Its first digit is already 2, so the
        ' barcode change handler leaves it alone.
        txtPersonalBarcode.Text = intNewBarcode
        txtPersonalPersonalnummer.Text = ""
        cboPersonalStatus.SelectedIndex = 0
        txtPersonalBeTaPasswort.Text = ""
        txtPersonalBemerkung.Text = ""
        ' New entries preselect index 1 in the Aktuell combo, and that index is what gets stored.
        cboPersonalAktuell.SelectedIndex = 1

        ' Focus and an empty selection at position 0 put the user straight into the surname field.
        txtPersonalName.Focus()
        txtPersonalName.SelectionStart = 0
        txtPersonalName.SelectionLength = 0
        txtPersonalName.Select()
    End Sub

    ''' <summary>
    ''' Anzeigen Daten für neue Personalgruppe
    ''' </summary>
    Private Sub AnzeigenNeuPersonalGruppeDaten()
        Dim intNewBarcode As Integer

        ' The same reset, proposal and store sequence as for a single person, but the values go
        ' into the shared group controls.
        intAlterBarcode = 0

        intNewBarcode = BarcodeTest(200000, 1)

        intAlterBarcode = intNewBarcode

        ' The group panel title is built from two resource texts so it shows that a personnel
        ' group is being edited.
        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.PersonalName

        txtGruppenName.Text = ""
        txtGruppenKuerzel.Text = ""
        txtGruppenBarcode.Text = intNewBarcode
        txtGruppenBemerkung.Text = ""
        cboGruppeAktuell.SelectedIndex = 1

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()
    End Sub

    ''' <summary>
    ''' Speichern  aller Kopf- und Detaildaten  (Speichert aber nur in der Datenbank und nicht im Array)
    ''' </summary>
    Private Function SpeichernNeuPersonalEinzeln() As Boolean
        Dim strSQL As String
        Dim intBarcode As Integer
        Dim dtDaten As New DataTable

        ' All early exits below leave this default False.
        SpeichernNeuPersonalEinzeln = False

        ' A surname is required. Without one, a notice is shown and nothing is written.
        If txtPersonalName.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strFehlendeEingaben, MsgBoxStyle.Information, Me.Text)
            Exit Function
        End If

        ' An empty short name is filled by the same rule as the focus handler, so a record saved
        ' without visiting that box still gets one.
        If txtPersonalKuerzel.Text = "" Then

            Dim strKuerzel As String

            If txtPersonalName.Text.Length > 6 Then
                strKuerzel = txtPersonalName.Text.Substring(0, 6)
            Else
                strKuerzel = txtPersonalName.Text
            End If

            If txtPersonalVorname.Text.Length > 2 Then
                strKuerzel = strKuerzel & txtPersonalVorname.Text.Substring(0, 2)
            Else
                strKuerzel = strKuerzel & txtPersonalVorname.Text
            End If

            txtPersonalKuerzel.Text = strKuerzel.ToLower
        End If

        Dim strPersonalID As Integer
        ' The table filled here is only used to find the highest existing PersonalID.
        DatenSammelnPersonal(dtDaten)

        Dim strAuswahl As String
        Dim strSort As String
        Dim dwR() As DataRow
        Dim intAnzRows As Integer

        ' Sorting descending puts the largest PersonalID in row 0. A Select that throws ends the
        ' function with False.
        strAuswahl = ""
        strSort = "PersonalID DESC "
        Try
            dwR = dtDaten.Select(strAuswahl, strSort)
        Catch ex As Exception
            Exit Function
        End Try
        intAnzRows = dwR.GetUpperBound(0) + 1
        ' An empty table starts numbering at 1001. Otherwise the next ID is the maximum plus one,
        ' for example 1042 becomes 1043.
        If intAnzRows = 0 Then
            strPersonalID = 1001
        Else
            strPersonalID = CInt2(AuslesenRows(dwR, 0, "PersonalID")) + 1
        End If

        ' Besides the numeric PersonalID, each row gets a generated string stored in column ID.
        Dim strNewID As String = ErstelleID()

        ' The barcode typed in, or the one proposed when the form was opened, is checked again
        ' against the personnel range and existing values just before the insert.
        intBarcode = BarcodeTest(CInt2(txtPersonalBarcode.Text), 1)
        ' UeberID takes the current intKey and Gliederungspunkt is always 0. BeTaStatus and
        ' Aktuell are written as combo indices, and text values are escaped by SQLMaskieren.
        strSQL = "Insert Into personal (PersonalID," & _
                                        "Name," & _
                                        "Vorname," & _
                                        "Kuerzel," & _
                                        "Barcode," & _
                                        "Personalnummer," & _
                                        "Passwort," & _
                                        "Bemerkungen," & _
                                        "BeTaStatus," & _
                                        "UeberID," & _
                                        "Gliederungspunkt," & _
                                        "Aktuell," & _
                                        "ID," & _
                                        "LetzteAenderung" & _
                                        ") " & _
                        "Values (" & _
                        "" & strPersonalID & "," & _
                        "'" & SQLMaskieren(txtPersonalName.Text) & "'," & _
                        "'" & SQLMaskieren(txtPersonalVorname.Text) & "'," & _
                        "'" & SQLMaskieren(txtPersonalKuerzel.Text) & "'," & _
                        "" & intBarcode & "," & _
                        "'" & SQLMaskieren(txtPersonalPersonalnummer.Text) & "'," & _
                        "'" & SQLMaskieren(txtPersonalBeTaPasswort.Text) & "'," & _
                        "'" & SQLMaskieren(txtPersonalBemerkung.Text) & "'," & _
                        "" & cboPersonalStatus.SelectedIndex & "," & _
                        "" & intKey & "," & _
                        "0," & _
                        "" & cboPersonalAktuell.SelectedIndex & "," & _
                        "'" & strNewID & "'," & _
                        "'" & MySQLDateTime(Now()) & "') "
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Exit Function
        End If

        ' After a successful insert, intKey points to the new PersonalID, so later code works on
        ' the record just created. It is not updated if the insert fails.
        intKey = strPersonalID

        Return True
    End Function

End Class
