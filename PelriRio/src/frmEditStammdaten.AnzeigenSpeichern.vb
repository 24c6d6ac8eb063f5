Imports BrateLor

Partial Public Class frmEditStammdaten
    Inherits System.Windows.Forms.Form

    Private Sub AnzeigenPersonalDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        DatenSammelnPersonal(tblTest)
        strFilter = "PersonalID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Namen, Vornamen, Kürzel, Barcode, Personalnummer, Passwort und Status anzeigen
        txtPersonalName.Text = AuslesenRows(temp, 0, "Name")
        txtPersonalVorname.Text = AuslesenRows(temp, 0, "Vorname")
        txtPersonalKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtPersonalBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtPersonalPersonalnummer.Text = AuslesenRows(temp, 0, "Personalnummer")
        cboPersonalStatus.SelectedIndex = CInt2(AuslesenRows(temp, 0, "BeTaStatus"))
        txtPersonalBeTaPasswort.Text = AuslesenRows(temp, 0, "Passwort")
        txtPersonalBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboPersonalAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtPersonalName.Focus()
        txtPersonalName.SelectionStart = 0
        txtPersonalName.SelectionLength = 0
        txtPersonalName.Select()
    End Sub

    Private Sub AnzeigenPersonalGruppeDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.PersonalName
        DatenSammelnPersonal(tblTest)
        strFilter = "PersonalID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Namen, Kürzel und Barcode anzeigen
        txtGruppenName.Text = AuslesenRows(temp, 0, "Name")
        txtGruppenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtGruppenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtGruppenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboGruppeAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()
    End Sub


    Private Sub AnzeigenKulturenDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        DatenSammelnKulturen(tblTest)
        strFilter = "KulturID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Kulturenname, Kürzel, Barcode, Kulturbeginn, Kulturende anzeigen
        txtKulturenName.Text = AuslesenRows(temp, 0, "Kulturname")
        txtKulturenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtKulturenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        dtpKulturbeginn.Value = CDate2(AuslesenRows(temp, 0, "Kulturbeginn"))
        dtpKulturende.Value = CDate2(AuslesenRows(temp, 0, "Kulturende"))
        txtKulturenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboKulturenAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtKulturenName.Focus()
        txtKulturenName.SelectionStart = 0
        txtKulturenName.SelectionLength = 0
        txtKulturenName.Select()
    End Sub
    Private Sub AnzeigenKulturenGruppeDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.KulturenName
        DatenSammelnKulturen(tblTest)
        strFilter = "KulturID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Kulturenname, Kürzel und Barcode anzeigen
        txtGruppenName.Text = AuslesenRows(temp, 0, "Kulturname")
        txtGruppenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtGruppenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtGruppenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboGruppeAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()
    End Sub

    Private Sub AnzeigenStandorteDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        DatenSammelnStandorte(tblTest)
        strFilter = "StandortID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' StandorteName, Kürzel, Barcode anzeigen
        txtStandorteName.Text = AuslesenRows(temp, 0, "Standortname")
        txtStandorteKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtStandorteBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtStandorteBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboStandorteAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtStandorteName.Focus()
        txtStandorteName.SelectionStart = 0
        txtStandorteName.SelectionLength = 0
        txtStandorteName.Select()
    End Sub
    Private Sub AnzeigenStandorteGruppeDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.StandorteName
        DatenSammelnStandorte(tblTest)
        strFilter = "StandortID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' StandorteName, Kürzel und Barcode anzeigen
        txtGruppenName.Text = AuslesenRows(temp, 0, "Standortname")
        txtGruppenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtGruppenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtGruppenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboGruppeAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()
    End Sub
    Private Sub AnzeigenTaetigkeitenDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String = ""
        Dim temp() As DataRow
        Dim intZeile As Integer

        ' Tätigkeitendaten laden
        DatenSammelnTaetigkeiten(tblTest)

        strFilter = "StdTaetigkeitID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' TätigkeitenName, Kürzel, Barcode anzeigen
        txtTaetigkeitenName.Text = AuslesenRows(temp, 0, "Taetigkeiten")
        txtTaetigkeitenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtTaetigkeitenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtTaetigkeitenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboTaetigkeitenAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtTaetigkeitenName.Focus()
        txtTaetigkeitenName.SelectionStart = 0
        txtTaetigkeitenName.SelectionLength = 0
        txtTaetigkeitenName.Select()
    End Sub
    Private Sub AnzeigenTaetigkeitenGruppeDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.TaetigkeitenName
        DatenSammelnTaetigkeiten(tblTest)
        strFilter = "StdTaetigkeitID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Namen, Kürzel und Barcode anzeigen
        txtGruppenName.Text = AuslesenRows(temp, 0, "Taetigkeiten")
        txtGruppenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtGruppenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtGruppenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboGruppeAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()
    End Sub

    Public Sub AnzeigenMaterialDaten()
        Dim tblTest As New DataTable
        Dim tblVe As New DataTable
        Dim strFilter As String = ""
        Dim temp() As DataRow
        Dim intZeile As Integer
        Dim strVE As String
        Dim strVE2 As String
        Dim intVEid As Integer
        Dim intVESelect As Integer = 0 'fangen wir mit dem obersten Wert an

        ' Materialdaten in tblTest laden
        DatenSammelnMaterial(tblTest)


        ' Material-Daten nach der ID filtern
        strFilter = "MaterialID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Materialname, Kürzel, Barcode anzeigen
        txtMaterialName.Text = AuslesenRows(temp, 0, "MaterialName")
        txtMaterialKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtMaterialBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtMaterialBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboMaterialAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))
        strVE = AuslesenRows(temp, 0, "UnitName")

        cboMaterialVE.Items.Clear()
        'VE-Daten abrufen
        DatenSammelnVerpackungseinheiten(tblVe)
        'Daten aus DataTable lesen
        Try
            temp = tblVe.Select()
        Catch ex As Exception
            Exit Sub
        End Try

        intZeile = temp.GetUpperBound(0) + 1
        If intZeile > 0 Then
            'Durchgehen aller VE-Daten, die vom DB zurück kommen
            For intR As Integer = 1 To intZeile
                strVE2 = AuslesenRows(temp, intR - 1, "UnitName")
                intVEid = CInt2(AuslesenRows(temp, intR - 1, "UnitID"))
                cboMaterialVE.Items.Add(New MyCboItem(strVE2, intVEid, ""))
                'Prüfung, ob strVE mit ID anhand der Anhand der VE-Bezeichnung übereinstimmt
                If strVE2 = strVE Then intVESelect = intR - 1
            Next intR

            'jetzt von 0 bis intR werden die VE's durchgegangen, damit intR+1 die bestehende ID
            cboMaterialVE.SelectedIndex = intVESelect
        End If


        txtMaterialName.Focus()
        txtMaterialName.SelectionStart = 0
        txtMaterialName.SelectionLength = 0
        txtMaterialName.Select()
    End Sub
    Private Sub AnzeigenMaterialGruppeDaten()
        Dim tblTest As New DataTable
        Dim strFilter As String
        Dim temp() As DataRow
        Dim intZeile As Integer

        lblTitelGruppendaten.Text = My.Resources.TexteAllgemein.strGruppendaten & " - " & My.Resources.TexteAllgemein.MaterialName
        DatenSammelnMaterial(tblTest)
        strFilter = "MaterialID = " & intKey
        Try
            temp = tblTest.Select(strFilter)
        Catch ex As Exception
            Exit Sub
        End Try
        intZeile = temp.GetUpperBound(0) + 1
        If intZeile <> 1 Then Exit Sub

        ' Materialname, Kürzel, Barcode anzeigen
        txtGruppenName.Text = AuslesenRows(temp, 0, "MaterialName")
        txtGruppenKuerzel.Text = AuslesenRows(temp, 0, "Kuerzel")
        txtGruppenBarcode.Text = AuslesenRows(temp, 0, "Barcode")
        intAlterBarcode = CInt2(AuslesenRows(temp, 0, "Barcode"))
        txtGruppenBemerkung.Text = AuslesenRows(temp, 0, "Bemerkungen")
        cboGruppeAktuell.SelectedIndex = CInt2(AuslesenRows(temp, 0, "Aktuell"))

        txtGruppenName.Focus()
        txtGruppenName.SelectionStart = 0
        txtGruppenName.SelectionLength = 0
        txtGruppenName.Select()
    End Sub

    Private Sub AbdeckungSchliessen()
        panAbdeckung.Height = panFuss.Top
        panAbdeckung.BringToFront()
    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click

        ' Nur beim Bearbeiten einer Kultur ist intKey eine KulturID, deren Standortverteilungen angepasst werden
        If intKategorie = 2 And intAenderungsArt = 2 And Not blnGruppe Then AbgleichKulturbeginnKulturendeStandortverteilungen()

        If SpeichernVerteiler() Then
            If blnAnzeigeAktualisieren Then RaiseEvent AnzeigeAktualisieren(intKategorie)

            Me.Close()
        End If
    End Sub
    Private Function SpeichernVerteiler() As Boolean
        Dim result As Boolean
        Dim bool As Boolean = False

        result = False
        Select Case intAenderungsArt
            Case 11
                Select Case intKategorie
                    Case 1
                        ' einzeln
                        bool = SpeichernNeuPersonalEinzeln()
                    Case 2
                        ' einzeln
                        bool = SpeichernNeuKulturenEinzeln()
                    Case 3
                        ' einzeln
                        bool = SpeichernNeuStandortEinzeln()
                    Case 4
                        ' einzeln
                        bool = SpeichernNeuTaetigkeitenEinzeln()
                    Case 5
                        bool = SpeichernNeuMaterialEinzeln()
                End Select
            Case 12
                Select Case intKategorie
                    Case 1
                        ' Gruppe
                        bool = SpeichernNeuPersonalGruppe()
                    Case 2
                        bool = SpeichernNeuKulturenGruppe()
                    Case 3
                        bool = SpeichernNeuStandorteGruppe()
                    Case 4
                        bool = SpeichernNeuTaetigkeitenGruppe()
                    Case 5
                        bool = SpeichernNeuMaterialGruppe()
                End Select
            Case 2
                If blnGruppe = False Then
                    Select Case intKategorie
                        Case 1
                            ' einzeln
                            bool = SpeichernPersonalEinzeln()
                        Case 2
                            ' einzeln
                            bool = SpeichernKulturEinzeln()
                        Case 3
                            ' einzeln
                            bool = SpeichernStandortEinzeln()
                        Case 4
                            ' einzeln
                            bool = SpeichernTaetigkeitEinzeln()
                        Case 5
                            bool = SpeichernMaterialEinzeln()
                    End Select
                Else
                    Select Case intKategorie
                        Case 1
                            ' Gruppe
                            bool = SpeichernPersonalGruppe()
                        Case 2
                            bool = SpeichernKulturGruppe()
                        Case 3
                            bool = SpeichernStandortGruppe()
                        Case 4
                            bool = SpeichernTaetigkeitenGruppe()
                        Case 5
                            bool = SpeichernMaterialGruppe()
                    End Select
                End If
            Case 3
                If blnGruppe = False Then
                    Select Case intKategorie
                        Case 1
                            bool = LoeschenPersonalEinzeln()
                            blnAnzeigeAktualisieren = True
                        Case 2
                            bool = LoeschenKulturEinzeln()
                            blnAnzeigeAktualisieren = True
                        Case 3
                            bool = LoeschenStandortEinzeln()
                            blnAnzeigeAktualisieren = True
                        Case 4
                            bool = LoeschenTaetigkeitEinzeln()
                            blnAnzeigeAktualisieren = True
                        Case 5
                            bool = LoeschenMaterialEinzeln()
                            blnAnzeigeAktualisieren = True
                    End Select
                Else
                    Select Case intKategorie
                        Case 1
                            bool = LoeschenPersonalGruppe()
                            blnAnzeigeAktualisieren = True
                        Case 2
                            bool = LoeschenKulturGruppe()
                            blnAnzeigeAktualisieren = True
                        Case 3
                            bool = LoeschenStandortGruppe()
                            blnAnzeigeAktualisieren = True
                        Case 4
                            bool = LoeschenTaetigkeitenGruppe()
                            blnAnzeigeAktualisieren = True
                        Case 5
                            bool = LoeschenMaterialGruppe()
                            blnAnzeigeAktualisieren = True
                    End Select
                End If
        End Select
        result = bool

        Return result
    End Function
    Private Function SpeichernPersonalEinzeln() As Boolean
        Dim result As Boolean = False
        Dim strSQL As String
        Dim intBarcode As Integer
        Dim strName As String

        'Wenn Kürzel leer, Kürzel wird aus den ersten 6 Zeichen des Namens gebildet.
        If txtPersonalKuerzel.Text = "" Then
            'Kürzel auto-ausfüllen
            If txtPersonalName.Text.Length > 6 Then
                strName = txtPersonalName.Text.Substring(0, 6)
            Else
                strName = txtPersonalName.Text
            End If

            If txtPersonalVorname.Text.Length > 2 Then
                strName &= txtPersonalVorname.Text.Substring(0, 2)
            Else
                strName &= txtPersonalVorname.Text
            End If

            txtPersonalKuerzel.Text = strName.ToLower
        End If
        'Barcodecheck um doppeln zu verhindern
        intBarcode = BarcodeTest(CInt2(txtPersonalBarcode.Text), 1)
        strSQL = "Update personal Set Name = '" & SqlTextMaskieren(txtPersonalName.Text) & "', Vorname =  '" & SqlTextMaskieren(txtPersonalVorname.Text) & "', Kuerzel = '" & SqlTextMaskieren(txtPersonalKuerzel.Text) & "', Barcode =  " & intBarcode & ", Personalnummer = '" & SqlTextMaskieren(txtPersonalPersonalnummer.Text) & "', Passwort = '" & SqlTextMaskieren(txtPersonalBeTaPasswort.Text) & "', Bemerkungen = '" & SqlTextMaskieren(txtPersonalBemerkung.Text) & "', BeTaStatus =  " & cboPersonalStatus.SelectedIndex & ", Aktuell =  '" & cboPersonalAktuell.SelectedIndex & "', LetzteAenderung =  '" & MySQLDateTime(Now) & "' Where PersonalID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Exit Function
        End If

        result = True
        Return result
    End Function
    Private Function SpeichernPersonalGruppe() As Boolean
        Dim result As Boolean = False
        Dim strSQL As String
        Dim intBarcode As Integer

        ' Personalgruppe schreiben - Barcode checken
        intBarcode = BarcodeTest(CInt2(txtGruppenBarcode.Text), 1)

        strSQL = "Update personal Set Name = '" & SqlTextMaskieren(txtGruppenName.Text) & "', Kuerzel = '" & SqlTextMaskieren(txtGruppenKuerzel.Text) & "', Barcode =  " & intBarcode & ", Bemerkungen = '" & SqlTextMaskieren(txtGruppenBemerkung.Text) & "', Aktuell =  '" & cboGruppeAktuell.SelectedIndex & "', LetzteAenderung =  '" & MySQLDateTime(Now) & "' Where PersonalID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Exit Function
        End If

        result = True
        Return result
    End Function
    Private Function SpeichernKulturEinzeln() As Boolean
        Dim result As Boolean = False
        Dim strSQL As String
        Dim intBarcode As Integer
        Dim strName As String

        'Wenn Kürzel leer, Kürzel wird aus den ersten 6 Zeichen des Namens gebildet.
        If txtKulturenKuerzel.Text = "" Then
            'Kürzel auto-ausfüllen
            If txtKulturenName.Text.Length > 6 Then
                strName = txtKulturenName.Text.Substring(0, 6)
            Else
                strName = txtKulturenName.Text
            End If

            txtKulturenKuerzel.Text = strName.ToLower
        End If
        'Barcode auf Gültigkeit testen
        intBarcode = BarcodeTest(CInt2(txtKulturenBarcode.Text), 2)
        strSQL = "Update kulturen Set Kulturname = '" & SqlTextMaskieren(txtKulturenName.Text) & "', Kuerzel = '" & SqlTextMaskieren(txtKulturenKuerzel.Text) & "', Barcode =  " & intBarcode & ", Kulturbeginn = '" & MySQLDate(dtpKulturbeginn.Value) & "', Kulturende = '" & MySQLDate(dtpKulturende.Value) & "', Bemerkungen = '" & SqlTextMaskieren(txtKulturenBemerkung.Text) & "', Aktuell =  '" & cboKulturenAktuell.SelectedIndex & "', LetzteAenderung =  '" & MySQLDateTime(Now) & "' Where KulturID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Exit Function
        End If

        result = True
        Return result
    End Function
    Private Function SpeichernKulturGruppe() As Boolean
        Dim result As Boolean = False
        Dim strSQL As String
        Dim intBarcode As Integer

        ' Kulturengruppe schreiben - Barcode checken
        intBarcode = BarcodeTest(CInt2(txtGruppenBarcode.Text), 2)
        strSQL = "Update kulturen Set Kulturname = '" & SqlTextMaskieren(txtGruppenName.Text) & "', Kuerzel = '" & SqlTextMaskieren(txtGruppenKuerzel.Text) & "', Barcode =  " & intBarcode & ", Bemerkungen = '" & SqlTextMaskieren(txtGruppenBemerkung.Text) & "', Aktuell =  '" & cboGruppeAktuell.SelectedIndex & "', LetzteAenderung =  '" & MySQLDateTime(Now) & "' Where KulturID = " & intKey
        If DB_Connection.SQLCommand(strSQL) = False Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Exit Function
        End If

        result = True
        Return result
    End Function

    ' Text für ein SQL-Zeichenkettenliteral maskieren
    Private Function SqlTextMaskieren(ByVal strWert As String) As String
        If strWert Is Nothing Then Return ""
        Return strWert.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
