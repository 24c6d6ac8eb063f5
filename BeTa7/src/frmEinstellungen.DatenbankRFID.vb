Imports BrateLor
Imports BeTa7_DB_Connector

Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

#Region "Variablen und Konstanten"

#End Region

#Region "Ereignisprozeduren"

    Private Sub nalRFID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalRFID.Click
        panRFID.BringToFront()
        AllesDeaktivieren()
        nalRFID.IsActive = True
    End Sub

    Private Sub nalUeberstunden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalUeberstunden.Click
        panUeberstunden.BringToFront()
        AllesDeaktivieren()
        nalUeberstunden.IsActive = True
    End Sub

    Private Sub nalSicherungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalSicherungen.Click
        panSicherungen.BringToFront()
        AllesDeaktivieren()
        nalSicherungen.IsActive = True
    End Sub

    Private Sub nalZeitzuschlaege_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalZeitzuschlaege.Click
        panZeitzuschlaege.BringToFront()
        AllesDeaktivieren()
        nalZeitzuschlaege.IsActive = True
    End Sub

    Private Sub nalMySQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalMySQL.Click
        panMySQL.BringToFront()
        AllesDeaktivieren()
        nalMySQL.IsActive = True
    End Sub

    Private Sub nalDatenbanksystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nalDatenbanksystem.Click
        panDatenbanksystem.BringToFront()
        AllesDeaktivieren()
        nalDatenbanksystem.IsActive = True
    End Sub

    Private Sub chkProdis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProdis.CheckedChanged
        If chkProdis.Checked = True Then
            lblUeberschriftDatenbankanbindung.Text = Zusatzfunktionen.Ersetze(lblUeberschriftDatenbankanbindung.Text, "BeTa7", "ProdIS-Plant")
            rbuDBSMySQL.Checked = True
            rbuDBSMySQL.Enabled = False
            If chkProdis.Focused Then blnHinweisDBNeuLaden = True
            txtMySQLServerAdresse.Text = "203.0.113.215"
            txtMySQLPort.Text = ""
            txtMySQLDatenbank.Text = "prodis_0_0057"
            txtMySQLBenutzernamen.Text = "root"
            txtMySQLPasswort.Text = "<PRODIS_DB_PASSWORD>"
        Else
            lblUeberschriftDatenbankanbindung.Text = Zusatzfunktionen.Ersetze(lblUeberschriftDatenbankanbindung.Text, "ProdIS-Plant", "BeTa7")
            rbuDBSMySQL.Enabled = True
            rbuDBSMySQL.Checked = True
            If chkProdis.Focused Then blnHinweisDBNeuLaden = True
            txtMySQLServerAdresse.Text = "203.0.113.100"
            txtMySQLPort.Text = ""
            txtMySQLDatenbank.Text = "beta7"
            txtMySQLBenutzernamen.Text = "betauser"
            txtMySQLPasswort.Text = "<DB_PASSWORD>"
        End If
    End Sub

    Private Sub txtMySQLServerAdresse_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMySQLServerAdresse.TextChanged
        If txtMySQLServerAdresse.Focused = True Then
            blnHinweisDBNeuLaden = True
        End If
    End Sub

    Private Sub txtMySQLPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMySQLPort.TextChanged
        If txtMySQLPort.Focused = True Then
            blnHinweisDBNeuLaden = True
        End If
    End Sub

    Private Sub txtMySQLDatenbank_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMySQLDatenbank.TextChanged
        If txtMySQLDatenbank.Focused = True Then
            blnHinweisDBNeuLaden = True
        End If
    End Sub

    Private Sub txtMySQLBenutzernamen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMySQLBenutzernamen.TextChanged
        If txtMySQLBenutzernamen.Focused = True Then
            blnHinweisDBNeuLaden = True
        End If
    End Sub

    Private Sub txtMySQLPasswort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMySQLPasswort.TextChanged
        If txtMySQLPasswort.Focused = True Then
            blnHinweisDBNeuLaden = True
        End If
    End Sub

    Private Sub rbuModus1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbuModus1.CheckedChanged
        If rbuModus1.Focused = True Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub rbuModus2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbuModus2.CheckedChanged
        If rbuModus2.Focused = True Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub rbuModus3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbuModus3.CheckedChanged
        If rbuModus3.Focused = True Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub rbuModus4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbuModus4.CheckedChanged
        If rbuModus4.Focused = True Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub chkToolTipTreeview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolTipTreeview.CheckedChanged
        If chkToolTipTreeview.Focused = True Then
            blnHinweisFensterNeuLaden = True
        End If
    End Sub

    Private Sub cmdVerbindungstest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerbindungstest.Click
        Cursor = Cursors.WaitCursor
        If DB_VerbindungsAufbau() = True Then
            MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungOK, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Text)
        Else
            MsgBox(My.Resources.TexteAllgemein.strKonvBeTa7VerbindungFehler, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Text)

        End If
        Cursor = Cursors.Default
    End Sub

    Private Function DB_VerbindungsAufbau() As Boolean
        Dim zwDBVerbindung As New clsDB_Connector
        DB_VerbindungsAufbau = False
        zwDBVerbindung.DBArt = intDBArt

        Select Case intDBArt
            Case 1 ' MySQL
                zwDBVerbindung.Server = txtMySQLServerAdresse.Text
                zwDBVerbindung.Port = txtMySQLPort.Text
                zwDBVerbindung.User = txtMySQLBenutzernamen.Text
                zwDBVerbindung.Passwort = txtMySQLPasswort.Text
                zwDBVerbindung.Datenbank = ""

                If zwDBVerbindung.DBLaden(False) = True Then
                    DB_VerbindungsAufbau = True
                    zwDBVerbindung.DBSchliessen()
                End If
            Case 2
            Case 3
        End Select
    End Function

    Private Function DB_PasswortAendern() As Boolean
        Dim zwDBVerbindung As New clsDB_Connector
        DB_PasswortAendern = False
        zwDBVerbindung.DBArt = intDBArt

        Select Case intDBArt
            Case 1 ' MySQL
                zwDBVerbindung.Server = txtMySQLServerAdresse.Text
                zwDBVerbindung.Port = txtMySQLPort.Text
                zwDBVerbindung.User = txtMySQLBenutzernamen.Text
                zwDBVerbindung.Passwort = txtMySQLPasswort.Text
                zwDBVerbindung.Datenbank = ""

                If zwDBVerbindung.DBLaden(False) = True Then
                    Dim strPasswortSQL As String = txtPasswortNeu.Text.Replace("\", "\\").Replace("'", "''")
                    DB_PasswortAendern = zwDBVerbindung.SQLCommand("SET PASSWORD = PASSWORD('" & strPasswortSQL & "')")
                    If DB_PasswortAendern = True Then txtMySQLPasswort.Text = txtPasswortNeu.Text
                    zwDBVerbindung.DBSchliessen()
                End If
            Case 2
            Case 3
        End Select
    End Function

#Region "RFID"

    Private Sub chbRFIDAktiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbRFIDAktiv.CheckedChanged
        If chbRFIDAktiv.Focused = True Then
            If chbRFIDAktiv.Checked = True Then
                If MsgBox(My.Resources.TexteAllgemein.strRFIDWarnung, MsgBoxStyle.YesNo, "RFID-Modus") = vbYes Then
                    RFIDPersonalSammeln()
                    grbRFID.Visible = True
                    RFID_GIS.Auto_Lesen_Starten(False)
                Else
                    chbRFIDAktiv.Checked = False
                    RFID_GIS.Auto_Lesen_Stoppen()
                End If
            Else
                RFID_GIS.Auto_Lesen_Stoppen()
                grbRFID.Visible = False
            End If
        End If
    End Sub

    Private Sub RFID_GIS_Abbruch() Handles RFID_GIS.Abbruch
        grbRFID.Enabled = False
        If blnRFIDAnfang = True Then
            AdminAbfrage()
            blnRFIDAnfang = False
        End If
    End Sub

    Private Sub RFID_GIS_received(ByVal e As BrateLor.clsRecieveEventArgs) Handles RFID_GIS.received
        Dim zwStr As String = e.ReceivedText.Trim
        Dim strEtikett As String = ""
        If blnRFIDAnfang = True Then
            strEtikett = UserAusRFID(zwStr, AktuellerRFIDUser)
            If strEtikett = "" Then
                lblRFIDEmpfang.Text = AktuellerRFIDUser.Name
            Else
                lblRFIDEmpfang.Text = strEtikett
            End If
            If AktuellerRFIDUser.IsAdmin = True Then
                panAbdeckung.Visible = False
            Else
                AdminAbfrage()
            End If
            blnRFIDAnfang = False
        Else
            If blnAdminAbfrageModus = True Then
                strEtikett = UserAusRFID(zwStr, AktuellerRFIDUser)
                If strEtikett = "" Then
                    lblRFIDEmpfang.Text = AktuellerRFIDUser.Name
                Else
                    lblRFIDEmpfang.Text = strEtikett
                End If
                If AktuellerRFIDUser.IsAdmin = True Then
                    panAbdeckung.Visible = False
                    blnAdminAbfrageModus = False
                End If
            Else
                lblRFIDEmpfang.Text = PersonalNameAusRFID(zwStr)
            End If
        End If
        grbRFID.Enabled = True
        butKarteCodieren.Enabled = True
        RFID_GIS.Auto_Lesen_Starten(False)
    End Sub

    Private Sub AdminAbfrage()
        Static fntArialFett12 As New Font("Arial", 12, FontStyle.Bold)
        Static fntArialFett9 As New Font("Arial", 9, FontStyle.Bold)
        Dim intTop As Integer = 40
        panAbdeckung.Controls.Add(lblHinweisUeberschrift)
        panAbdeckung.Controls.Add(lblHinweis)
        panAbdeckung.Controls.Add(lblAdmins)
        panAbdeckung.Controls.Add(cboAdmins)
        panAbdeckung.Controls.Add(lblAdminPasswort)
        panAbdeckung.Controls.Add(txtAdminPasswort)
        panAbdeckung.Controls.Add(butAdminLogIn)

        lblHinweisUeberschrift.Top = 10
        lblHinweisUeberschrift.Left = 10
        lblHinweisUeberschrift.Width = panAbdeckung.Width - 2 * lblHinweis.Left
        lblHinweisUeberschrift.Height = 30
        lblHinweisUeberschrift.Text = My.Resources.TexteAllgemein.strAdminAbfrageUeberschrift
        lblHinweisUeberschrift.Font = fntArialFett12
        lblHinweisUeberschrift.TextAlign = ContentAlignment.TopCenter
        lblHinweisUeberschrift.Visible = True

        lblHinweis.Top = intTop + 10
        lblHinweis.Left = 10
        lblHinweis.Width = panAbdeckung.Width - 2 * lblHinweis.Left
        lblHinweis.Height = 65
        lblHinweis.Text = My.Resources.TexteAllgemein.strAdminAbfrage
        lblHinweis.Visible = True

        lblAdmins.Top = intTop + 90
        lblAdmins.Left = 10
        lblAdmins.Width = 130
        lblAdmins.Height = 25
        lblAdmins.Text = My.Resources.TexteAllgemein.lblAdmins
        lblAdmins.Font = fntArialFett9
        lblAdmins.Visible = True

        cboAdmins.DropDownStyle = ComboBoxStyle.DropDownList
        cboAdmins.Top = intTop + 90
        cboAdmins.Left = 150
        cboAdmins.Width = 400
        cboAdmins.Visible = True
        cboAdmins.TabIndex = 0

        lblAdminPasswort.Top = intTop + 122
        lblAdminPasswort.Left = 10
        lblAdminPasswort.Width = 130
        lblAdminPasswort.Height = 25
        lblAdminPasswort.Text = My.Resources.TexteAllgemein.lblAdminPasswort
        lblAdminPasswort.Font = fntArialFett9
        lblAdminPasswort.Visible = True

        txtAdminPasswort.Top = intTop + 119
        txtAdminPasswort.Left = 150
        txtAdminPasswort.Width = 400
        txtAdminPasswort.UseSystemPasswordChar = True
        txtAdminPasswort.Visible = True
        txtAdminPasswort.TabIndex = 1

        butAdminLogIn.Name = "butAdminLogIn"
        butAdminLogIn.Top = intTop + 155
        butAdminLogIn.Text = My.Resources.TexteAllgemein.butAdminLogIn
        butAdminLogIn.Left = 150
        butAdminLogIn.Width = 150
        butAdminLogIn.Height = 26
        butAdminLogIn.FlatStyle = FlatStyle.Standard
        butAdminLogIn.BackgroundImage = Nothing
        butAdminLogIn.Image = Nothing
        butAdminLogIn.BackColor = System.Drawing.Color.Transparent
        butAdminLogIn.Visible = True
        butAdminLogIn.TabIndex = 2

        Me.AcceptButton = butAdminLogIn
        AdminsSammeln()
        blnAdminAbfrageModus = True
    End Sub

    Private Sub cboRFIDPersonal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRFIDPersonal.SelectedIndexChanged
        Dim PersonalItem As MyCboItem = CType(cboRFIDPersonal.SelectedItem, BrateLor.MyCboItem)
        strTempRFID = PersonalItem.ItemStrData.Substring(0, 16)
    End Sub

    Private Sub butKarteCodieren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butKarteCodieren.Click
        butKarteCodieren.Enabled = False
        Cursor = Cursors.WaitCursor
        If RFID_GIS.RFID_Schreiben(strTempRFID) = True Then
        Else
            MsgBox("Fehler!")
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub cboAdmins_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAdmins.SelectedIndexChanged
        Dim AdminItem As MyCboItem = CType(cboAdmins.SelectedItem, BrateLor.MyCboItem)
        strAdminPasswort = AdminItem.ItemStrData
    End Sub

    Private Sub butAdminLogIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAdminLogIn.Click
        If cboAdmins.SelectedIndex > 0 AndAlso strAdminPasswort = txtAdminPasswort.Text Then
            panAbdeckung.Visible = False
            Me.AcceptButton = Nothing
        Else
            Me.Close()
        End If
    End Sub

#End Region

#Region "Datenbankwechsel"

    Private Sub butDBPasswortAendern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDBPasswortAendern.Click
        If txtPasswortNeu.Text <> txtPasswortNeuWdh.Text Then
            MsgBox(My.Resources.TexteAllgemein.strDBPasswortAendernUngleich, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        If txtPasswortNeu.Text = "" Then
            MsgBox(My.Resources.TexteAllgemein.strDBPasswortAendernLeer, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        If DB_PasswortAendern() = True Then
            MsgBox(My.Resources.TexteAllgemein.strDBPasswortAendernOK, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Text)
        Else
            MsgBox(My.Resources.TexteAllgemein.strDBPasswortAendernFehler, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Text)
        End If
        Cursor = Cursors.Default
    End Sub

#End Region

#End Region

End Class
