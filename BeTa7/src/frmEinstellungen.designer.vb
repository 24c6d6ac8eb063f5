Partial Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinstellungen))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.panKontrollfenster = New BrateLor.BorderPanel()
        Me.grbEingabeMaus = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboKontrollFensterAutoZeitMaus = New System.Windows.Forms.ComboBox()
        Me.chkKontrollfensterAutoSpeichernMaus = New System.Windows.Forms.CheckBox()
        Me.chkKontrollfensterZeigenMaus = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.grbEingabeBarcode = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cboKontrollFensterAutoZeitBarcode = New System.Windows.Forms.ComboBox()
        Me.chkKontrollfensterAutoSpeichernBarcode = New System.Windows.Forms.CheckBox()
        Me.chkKontrollfensterZeigenBarcode = New System.Windows.Forms.CheckBox()
        Me.panMySQL = New BrateLor.BorderPanel()
        Me.grbPasswortAendern = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.butDBPasswortAendern = New System.Windows.Forms.Button()
        Me.txtPasswortNeuWdh = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtPasswortNeu = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmdVerbindungstest = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.lblUeberschriftDatenbankanbindung = New System.Windows.Forms.Label()
        Me.txtMySQLServerAdresse = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtMySQLPort = New BrateLor.TextBoxNumerisch()
        Me.txtMySQLPasswort = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtMySQLBenutzernamen = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtMySQLDatenbank = New System.Windows.Forms.TextBox()
        Me.panStammdatenanzeige = New BrateLor.BorderPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.chkToolTipTreeview = New System.Windows.Forms.CheckBox()
        Me.panBeTaBenutzerAls = New BrateLor.BorderPanel()
        Me.lblHinweisMaterial = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblModus3 = New System.Windows.Forms.Label()
        Me.lblModus2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbuModus3 = New System.Windows.Forms.RadioButton()
        Me.rbuModus2 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picTrennerBBA = New System.Windows.Forms.PictureBox()
        Me.rbuModus1 = New System.Windows.Forms.RadioButton()
        Me.panDatenbanksystem = New BrateLor.BorderPanel()
        Me.rbuDBSAccess = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.rbuDBSMySQL = New System.Windows.Forms.RadioButton()
        Me.chkProdis = New System.Windows.Forms.CheckBox()
        Me.panArbeitszeiteingabe = New BrateLor.BorderPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.panBarcodeleser = New BrateLor.BorderPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.panProgrammstart = New BrateLor.BorderPanel()
        Me.grbProgrammStart = New System.Windows.Forms.GroupBox()
        Me.rbuProgrammstartLeer = New System.Windows.Forms.RadioButton()
        Me.rbuProgrammstartMaus = New System.Windows.Forms.RadioButton()
        Me.rbuProgrammstartBarcode = New System.Windows.Forms.RadioButton()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.panSicherungen = New BrateLor.BorderPanel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.panZeitzuschlaege = New BrateLor.BorderPanel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.panUeberstunden = New BrateLor.BorderPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.panRFID = New BrateLor.BorderPanel()
        Me.grbRFID = New System.Windows.Forms.GroupBox()
        Me.butKarteCodieren = New System.Windows.Forms.Button()
        Me.cboRFIDPersonal = New System.Windows.Forms.ComboBox()
        Me.lblKarteCodieren = New System.Windows.Forms.Label()
        Me.lblRFIDEmpfang = New System.Windows.Forms.Label()
        Me.lblRFIDHinweis = New System.Windows.Forms.Label()
        Me.chbRFIDAktiv = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.panDateneingabe = New BrateLor.BorderPanel()
        Me.chkDatumSpeichern = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.panAkustik = New BrateLor.BorderPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.panKategorienNamen = New BrateLor.BorderPanel()
        Me.lblHinweisMaterial2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtKategorie5 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtKategorie4 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtKategorie3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtKategorie2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtKategorie1 = New System.Windows.Forms.TextBox()
        Me.panKategorien = New BrateLor.BorderPanel()
        Me.nalDatenbanksystem = New BrateLor.NaviLabel()
        Me.nalMySQL = New BrateLor.NaviLabel()
        Me.nalZeitzuschlaege = New BrateLor.NaviLabel()
        Me.nalSicherungen = New BrateLor.NaviLabel()
        Me.nalUeberstunden = New BrateLor.NaviLabel()
        Me.nalRFID = New BrateLor.NaviLabel()
        Me.nalDateneingabe = New BrateLor.NaviLabel()
        Me.nalAkustik = New BrateLor.NaviLabel()
        Me.nalKontrollfenster = New BrateLor.NaviLabel()
        Me.nalStammdatenanzeige = New BrateLor.NaviLabel()
        Me.nalKategorien = New BrateLor.NaviLabel()
        Me.nalBeTaBenutzung = New BrateLor.NaviLabel()
        Me.nalProgrammstart = New BrateLor.NaviLabel()
        Me.nalBarcodeleser = New BrateLor.NaviLabel()
        Me.nalArbeitszeiteingabe = New BrateLor.NaviLabel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.rbuModus4 = New System.Windows.Forms.RadioButton()
        Me.panKontrollfenster.SuspendLayout()
        Me.grbEingabeMaus.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbEingabeBarcode.SuspendLayout()
        Me.panMySQL.SuspendLayout()
        Me.grbPasswortAendern.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panStammdatenanzeige.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBeTaBenutzerAls.SuspendLayout()
        CType(Me.picTrennerBBA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDatenbanksystem.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panArbeitszeiteingabe.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBarcodeleser.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panProgrammstart.SuspendLayout()
        Me.grbProgrammStart.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSicherungen.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panZeitzuschlaege.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panUeberstunden.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panRFID.SuspendLayout()
        Me.grbRFID.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDateneingabe.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panAkustik.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKategorienNamen.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKategorien.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'panKontrollfenster
        '
        Me.panKontrollfenster.BackColor = System.Drawing.Color.White
        Me.panKontrollfenster.BorderColor = System.Drawing.Color.LightGray
        Me.panKontrollfenster.BorderSize = 1
        Me.panKontrollfenster.Controls.Add(Me.grbEingabeMaus)
        Me.panKontrollfenster.Controls.Add(Me.Label13)
        Me.panKontrollfenster.Controls.Add(Me.PictureBox3)
        Me.panKontrollfenster.Controls.Add(Me.grbEingabeBarcode)
        resources.ApplyResources(Me.panKontrollfenster, "panKontrollfenster")
        Me.panKontrollfenster.Name = "panKontrollfenster"
        '
        'grbEingabeMaus
        '
        Me.grbEingabeMaus.Controls.Add(Me.Label33)
        Me.grbEingabeMaus.Controls.Add(Me.cboKontrollFensterAutoZeitMaus)
        Me.grbEingabeMaus.Controls.Add(Me.chkKontrollfensterAutoSpeichernMaus)
        Me.grbEingabeMaus.Controls.Add(Me.chkKontrollfensterZeigenMaus)
        resources.ApplyResources(Me.grbEingabeMaus, "grbEingabeMaus")
        Me.grbEingabeMaus.Name = "grbEingabeMaus"
        Me.grbEingabeMaus.TabStop = False
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'cboKontrollFensterAutoZeitMaus
        '
        resources.ApplyResources(Me.cboKontrollFensterAutoZeitMaus, "cboKontrollFensterAutoZeitMaus")
        Me.cboKontrollFensterAutoZeitMaus.FormattingEnabled = True
        Me.cboKontrollFensterAutoZeitMaus.Items.AddRange(New Object() {resources.GetString("cboKontrollFensterAutoZeitMaus.Items"), resources.GetString("cboKontrollFensterAutoZeitMaus.Items1"), resources.GetString("cboKontrollFensterAutoZeitMaus.Items2"), resources.GetString("cboKontrollFensterAutoZeitMaus.Items3"), resources.GetString("cboKontrollFensterAutoZeitMaus.Items4"), resources.GetString("cboKontrollFensterAutoZeitMaus.Items5"), resources.GetString("cboKontrollFensterAutoZeitMaus.Items6")})
        Me.cboKontrollFensterAutoZeitMaus.Name = "cboKontrollFensterAutoZeitMaus"
        '
        'chkKontrollfensterAutoSpeichernMaus
        '
        resources.ApplyResources(Me.chkKontrollfensterAutoSpeichernMaus, "chkKontrollfensterAutoSpeichernMaus")
        Me.chkKontrollfensterAutoSpeichernMaus.Name = "chkKontrollfensterAutoSpeichernMaus"
        Me.chkKontrollfensterAutoSpeichernMaus.UseVisualStyleBackColor = True
        '
        'chkKontrollfensterZeigenMaus
        '
        resources.ApplyResources(Me.chkKontrollfensterZeigenMaus, "chkKontrollfensterZeigenMaus")
        Me.chkKontrollfensterZeigenMaus.Name = "chkKontrollfensterZeigenMaus"
        Me.chkKontrollfensterZeigenMaus.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'grbEingabeBarcode
        '
        Me.grbEingabeBarcode.Controls.Add(Me.Label32)
        Me.grbEingabeBarcode.Controls.Add(Me.cboKontrollFensterAutoZeitBarcode)
        Me.grbEingabeBarcode.Controls.Add(Me.chkKontrollfensterAutoSpeichernBarcode)
        Me.grbEingabeBarcode.Controls.Add(Me.chkKontrollfensterZeigenBarcode)
        resources.ApplyResources(Me.grbEingabeBarcode, "grbEingabeBarcode")
        Me.grbEingabeBarcode.Name = "grbEingabeBarcode"
        Me.grbEingabeBarcode.TabStop = False
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'cboKontrollFensterAutoZeitBarcode
        '
        resources.ApplyResources(Me.cboKontrollFensterAutoZeitBarcode, "cboKontrollFensterAutoZeitBarcode")
        Me.cboKontrollFensterAutoZeitBarcode.FormattingEnabled = True
        Me.cboKontrollFensterAutoZeitBarcode.Items.AddRange(New Object() {resources.GetString("cboKontrollFensterAutoZeitBarcode.Items"), resources.GetString("cboKontrollFensterAutoZeitBarcode.Items1"), resources.GetString("cboKontrollFensterAutoZeitBarcode.Items2"), resources.GetString("cboKontrollFensterAutoZeitBarcode.Items3"), resources.GetString("cboKontrollFensterAutoZeitBarcode.Items4"), resources.GetString("cboKontrollFensterAutoZeitBarcode.Items5"), resources.GetString("cboKontrollFensterAutoZeitBarcode.Items6")})
        Me.cboKontrollFensterAutoZeitBarcode.Name = "cboKontrollFensterAutoZeitBarcode"
        '
        'chkKontrollfensterAutoSpeichernBarcode
        '
        resources.ApplyResources(Me.chkKontrollfensterAutoSpeichernBarcode, "chkKontrollfensterAutoSpeichernBarcode")
        Me.chkKontrollfensterAutoSpeichernBarcode.Name = "chkKontrollfensterAutoSpeichernBarcode"
        Me.chkKontrollfensterAutoSpeichernBarcode.UseVisualStyleBackColor = True
        '
        'chkKontrollfensterZeigenBarcode
        '
        resources.ApplyResources(Me.chkKontrollfensterZeigenBarcode, "chkKontrollfensterZeigenBarcode")
        Me.chkKontrollfensterZeigenBarcode.Name = "chkKontrollfensterZeigenBarcode"
        Me.chkKontrollfensterZeigenBarcode.UseVisualStyleBackColor = True
        '
        'panMySQL
        '
        Me.panMySQL.BackColor = System.Drawing.Color.White
        Me.panMySQL.BorderColor = System.Drawing.Color.LightGray
        Me.panMySQL.BorderSize = 1
        Me.panMySQL.Controls.Add(Me.grbPasswortAendern)
        Me.panMySQL.Controls.Add(Me.Label34)
        Me.panMySQL.Controls.Add(Me.cmdVerbindungstest)
        Me.panMySQL.Controls.Add(Me.Label4)
        Me.panMySQL.Controls.Add(Me.PictureBox13)
        Me.panMySQL.Controls.Add(Me.lblUeberschriftDatenbankanbindung)
        Me.panMySQL.Controls.Add(Me.txtMySQLServerAdresse)
        Me.panMySQL.Controls.Add(Me.Label31)
        Me.panMySQL.Controls.Add(Me.Label26)
        Me.panMySQL.Controls.Add(Me.txtMySQLPort)
        Me.panMySQL.Controls.Add(Me.txtMySQLPasswort)
        Me.panMySQL.Controls.Add(Me.Label30)
        Me.panMySQL.Controls.Add(Me.Label28)
        Me.panMySQL.Controls.Add(Me.Label29)
        Me.panMySQL.Controls.Add(Me.txtMySQLBenutzernamen)
        Me.panMySQL.Controls.Add(Me.Label27)
        Me.panMySQL.Controls.Add(Me.txtMySQLDatenbank)
        resources.ApplyResources(Me.panMySQL, "panMySQL")
        Me.panMySQL.Name = "panMySQL"
        '
        'grbPasswortAendern
        '
        Me.grbPasswortAendern.Controls.Add(Me.Label37)
        Me.grbPasswortAendern.Controls.Add(Me.butDBPasswortAendern)
        Me.grbPasswortAendern.Controls.Add(Me.txtPasswortNeuWdh)
        Me.grbPasswortAendern.Controls.Add(Me.Label36)
        Me.grbPasswortAendern.Controls.Add(Me.txtPasswortNeu)
        Me.grbPasswortAendern.Controls.Add(Me.Label35)
        resources.ApplyResources(Me.grbPasswortAendern, "grbPasswortAendern")
        Me.grbPasswortAendern.Name = "grbPasswortAendern"
        Me.grbPasswortAendern.TabStop = False
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'butDBPasswortAendern
        '
        resources.ApplyResources(Me.butDBPasswortAendern, "butDBPasswortAendern")
        Me.butDBPasswortAendern.Name = "butDBPasswortAendern"
        Me.butDBPasswortAendern.UseVisualStyleBackColor = True
        '
        'txtPasswortNeuWdh
        '
        resources.ApplyResources(Me.txtPasswortNeuWdh, "txtPasswortNeuWdh")
        Me.txtPasswortNeuWdh.Name = "txtPasswortNeuWdh"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txtPasswortNeu
        '
        resources.ApplyResources(Me.txtPasswortNeu, "txtPasswortNeu")
        Me.txtPasswortNeu.Name = "txtPasswortNeu"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'cmdVerbindungstest
        '
        resources.ApplyResources(Me.cmdVerbindungstest, "cmdVerbindungstest")
        Me.cmdVerbindungstest.Name = "cmdVerbindungstest"
        Me.cmdVerbindungstest.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox13, "PictureBox13")
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.TabStop = False
        '
        'lblUeberschriftDatenbankanbindung
        '
        resources.ApplyResources(Me.lblUeberschriftDatenbankanbindung, "lblUeberschriftDatenbankanbindung")
        Me.lblUeberschriftDatenbankanbindung.Name = "lblUeberschriftDatenbankanbindung"
        '
        'txtMySQLServerAdresse
        '
        resources.ApplyResources(Me.txtMySQLServerAdresse, "txtMySQLServerAdresse")
        Me.txtMySQLServerAdresse.Name = "txtMySQLServerAdresse"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'txtMySQLPort
        '
        resources.ApplyResources(Me.txtMySQLPort, "txtMySQLPort")
        Me.txtMySQLPort.Index = 0
        Me.txtMySQLPort.Name = "txtMySQLPort"
        Me.txtMySQLPort.ZusatzInfo = Nothing
        '
        'txtMySQLPasswort
        '
        resources.ApplyResources(Me.txtMySQLPasswort, "txtMySQLPasswort")
        Me.txtMySQLPasswort.Name = "txtMySQLPasswort"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtMySQLBenutzernamen
        '
        resources.ApplyResources(Me.txtMySQLBenutzernamen, "txtMySQLBenutzernamen")
        Me.txtMySQLBenutzernamen.Name = "txtMySQLBenutzernamen"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtMySQLDatenbank
        '
        resources.ApplyResources(Me.txtMySQLDatenbank, "txtMySQLDatenbank")
        Me.txtMySQLDatenbank.Name = "txtMySQLDatenbank"
        '
        'panStammdatenanzeige
        '
        Me.panStammdatenanzeige.BackColor = System.Drawing.Color.White
        Me.panStammdatenanzeige.BorderColor = System.Drawing.Color.LightGray
        Me.panStammdatenanzeige.BorderSize = 1
        Me.panStammdatenanzeige.Controls.Add(Me.Label20)
        Me.panStammdatenanzeige.Controls.Add(Me.PictureBox2)
        Me.panStammdatenanzeige.Controls.Add(Me.chkToolTipTreeview)
        resources.ApplyResources(Me.panStammdatenanzeige, "panStammdatenanzeige")
        Me.panStammdatenanzeige.Name = "panStammdatenanzeige"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'chkToolTipTreeview
        '
        resources.ApplyResources(Me.chkToolTipTreeview, "chkToolTipTreeview")
        Me.chkToolTipTreeview.Name = "chkToolTipTreeview"
        Me.chkToolTipTreeview.UseVisualStyleBackColor = True
        '
        'panBeTaBenutzerAls
        '
        Me.panBeTaBenutzerAls.BackColor = System.Drawing.Color.White
        Me.panBeTaBenutzerAls.BorderColor = System.Drawing.Color.LightGray
        Me.panBeTaBenutzerAls.BorderSize = 1
        Me.panBeTaBenutzerAls.Controls.Add(Me.Label38)
        Me.panBeTaBenutzerAls.Controls.Add(Me.rbuModus4)
        Me.panBeTaBenutzerAls.Controls.Add(Me.lblHinweisMaterial)
        Me.panBeTaBenutzerAls.Controls.Add(Me.Label8)
        Me.panBeTaBenutzerAls.Controls.Add(Me.lblModus3)
        Me.panBeTaBenutzerAls.Controls.Add(Me.lblModus2)
        Me.panBeTaBenutzerAls.Controls.Add(Me.Label5)
        Me.panBeTaBenutzerAls.Controls.Add(Me.rbuModus3)
        Me.panBeTaBenutzerAls.Controls.Add(Me.rbuModus2)
        Me.panBeTaBenutzerAls.Controls.Add(Me.Label2)
        Me.panBeTaBenutzerAls.Controls.Add(Me.picTrennerBBA)
        Me.panBeTaBenutzerAls.Controls.Add(Me.rbuModus1)
        resources.ApplyResources(Me.panBeTaBenutzerAls, "panBeTaBenutzerAls")
        Me.panBeTaBenutzerAls.Name = "panBeTaBenutzerAls"
        '
        'lblHinweisMaterial
        '
        resources.ApplyResources(Me.lblHinweisMaterial, "lblHinweisMaterial")
        Me.lblHinweisMaterial.Name = "lblHinweisMaterial"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'lblModus3
        '
        resources.ApplyResources(Me.lblModus3, "lblModus3")
        Me.lblModus3.Name = "lblModus3"
        '
        'lblModus2
        '
        resources.ApplyResources(Me.lblModus2, "lblModus2")
        Me.lblModus2.Name = "lblModus2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'rbuModus3
        '
        resources.ApplyResources(Me.rbuModus3, "rbuModus3")
        Me.rbuModus3.Name = "rbuModus3"
        Me.rbuModus3.UseVisualStyleBackColor = True
        '
        'rbuModus2
        '
        resources.ApplyResources(Me.rbuModus2, "rbuModus2")
        Me.rbuModus2.Name = "rbuModus2"
        Me.rbuModus2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'picTrennerBBA
        '
        Me.picTrennerBBA.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.picTrennerBBA, "picTrennerBBA")
        Me.picTrennerBBA.Name = "picTrennerBBA"
        Me.picTrennerBBA.TabStop = False
        '
        'rbuModus1
        '
        resources.ApplyResources(Me.rbuModus1, "rbuModus1")
        Me.rbuModus1.Checked = True
        Me.rbuModus1.Name = "rbuModus1"
        Me.rbuModus1.TabStop = True
        Me.rbuModus1.UseVisualStyleBackColor = True
        '
        'panDatenbanksystem
        '
        Me.panDatenbanksystem.BackColor = System.Drawing.Color.White
        Me.panDatenbanksystem.BorderColor = System.Drawing.Color.LightGray
        Me.panDatenbanksystem.BorderSize = 1
        Me.panDatenbanksystem.Controls.Add(Me.rbuDBSAccess)
        Me.panDatenbanksystem.Controls.Add(Me.Label24)
        Me.panDatenbanksystem.Controls.Add(Me.PictureBox15)
        Me.panDatenbanksystem.Controls.Add(Me.Label25)
        Me.panDatenbanksystem.Controls.Add(Me.Label23)
        Me.panDatenbanksystem.Controls.Add(Me.rbuDBSMySQL)
        Me.panDatenbanksystem.Controls.Add(Me.chkProdis)
        resources.ApplyResources(Me.panDatenbanksystem, "panDatenbanksystem")
        Me.panDatenbanksystem.Name = "panDatenbanksystem"
        '
        'rbuDBSAccess
        '
        resources.ApplyResources(Me.rbuDBSAccess, "rbuDBSAccess")
        Me.rbuDBSAccess.Name = "rbuDBSAccess"
        Me.rbuDBSAccess.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox15, "PictureBox15")
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.TabStop = False
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'rbuDBSMySQL
        '
        resources.ApplyResources(Me.rbuDBSMySQL, "rbuDBSMySQL")
        Me.rbuDBSMySQL.Checked = True
        Me.rbuDBSMySQL.Name = "rbuDBSMySQL"
        Me.rbuDBSMySQL.TabStop = True
        Me.rbuDBSMySQL.UseVisualStyleBackColor = True
        '
        'chkProdis
        '
        resources.ApplyResources(Me.chkProdis, "chkProdis")
        Me.chkProdis.Name = "chkProdis"
        Me.chkProdis.UseVisualStyleBackColor = True
        '
        'panArbeitszeiteingabe
        '
        Me.panArbeitszeiteingabe.BackColor = System.Drawing.Color.White
        Me.panArbeitszeiteingabe.BorderColor = System.Drawing.Color.LightGray
        Me.panArbeitszeiteingabe.BorderSize = 1
        Me.panArbeitszeiteingabe.Controls.Add(Me.Label3)
        Me.panArbeitszeiteingabe.Controls.Add(Me.PictureBox12)
        resources.ApplyResources(Me.panArbeitszeiteingabe, "panArbeitszeiteingabe")
        Me.panArbeitszeiteingabe.Name = "panArbeitszeiteingabe"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox12, "PictureBox12")
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.TabStop = False
        '
        'panBarcodeleser
        '
        Me.panBarcodeleser.BackColor = System.Drawing.Color.White
        Me.panBarcodeleser.BorderColor = System.Drawing.Color.LightGray
        Me.panBarcodeleser.BorderSize = 1
        Me.panBarcodeleser.Controls.Add(Me.Label1)
        Me.panBarcodeleser.Controls.Add(Me.PictureBox11)
        resources.ApplyResources(Me.panBarcodeleser, "panBarcodeleser")
        Me.panBarcodeleser.Name = "panBarcodeleser"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox11, "PictureBox11")
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.TabStop = False
        '
        'panProgrammstart
        '
        Me.panProgrammstart.BackColor = System.Drawing.Color.White
        Me.panProgrammstart.BorderColor = System.Drawing.Color.LightGray
        Me.panProgrammstart.BorderSize = 1
        Me.panProgrammstart.Controls.Add(Me.grbProgrammStart)
        Me.panProgrammstart.Controls.Add(Me.Label22)
        Me.panProgrammstart.Controls.Add(Me.PictureBox10)
        resources.ApplyResources(Me.panProgrammstart, "panProgrammstart")
        Me.panProgrammstart.Name = "panProgrammstart"
        '
        'grbProgrammStart
        '
        Me.grbProgrammStart.Controls.Add(Me.rbuProgrammstartLeer)
        Me.grbProgrammStart.Controls.Add(Me.rbuProgrammstartMaus)
        Me.grbProgrammStart.Controls.Add(Me.rbuProgrammstartBarcode)
        resources.ApplyResources(Me.grbProgrammStart, "grbProgrammStart")
        Me.grbProgrammStart.Name = "grbProgrammStart"
        Me.grbProgrammStart.TabStop = False
        '
        'rbuProgrammstartLeer
        '
        resources.ApplyResources(Me.rbuProgrammstartLeer, "rbuProgrammstartLeer")
        Me.rbuProgrammstartLeer.Checked = True
        Me.rbuProgrammstartLeer.Name = "rbuProgrammstartLeer"
        Me.rbuProgrammstartLeer.TabStop = True
        Me.rbuProgrammstartLeer.UseVisualStyleBackColor = True
        '
        'rbuProgrammstartMaus
        '
        resources.ApplyResources(Me.rbuProgrammstartMaus, "rbuProgrammstartMaus")
        Me.rbuProgrammstartMaus.Name = "rbuProgrammstartMaus"
        Me.rbuProgrammstartMaus.UseVisualStyleBackColor = True
        '
        'rbuProgrammstartBarcode
        '
        resources.ApplyResources(Me.rbuProgrammstartBarcode, "rbuProgrammstartBarcode")
        Me.rbuProgrammstartBarcode.Name = "rbuProgrammstartBarcode"
        Me.rbuProgrammstartBarcode.UseVisualStyleBackColor = True
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox10, "PictureBox10")
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.TabStop = False
        '
        'panSicherungen
        '
        Me.panSicherungen.BackColor = System.Drawing.Color.White
        Me.panSicherungen.BorderColor = System.Drawing.Color.LightGray
        Me.panSicherungen.BorderSize = 1
        Me.panSicherungen.Controls.Add(Me.Label19)
        Me.panSicherungen.Controls.Add(Me.PictureBox8)
        resources.ApplyResources(Me.panSicherungen, "panSicherungen")
        Me.panSicherungen.Name = "panSicherungen"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'panZeitzuschlaege
        '
        Me.panZeitzuschlaege.BackColor = System.Drawing.Color.White
        Me.panZeitzuschlaege.BorderColor = System.Drawing.Color.LightGray
        Me.panZeitzuschlaege.BorderSize = 1
        Me.panZeitzuschlaege.Controls.Add(Me.Label21)
        Me.panZeitzuschlaege.Controls.Add(Me.PictureBox9)
        resources.ApplyResources(Me.panZeitzuschlaege, "panZeitzuschlaege")
        Me.panZeitzuschlaege.Name = "panZeitzuschlaege"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'panUeberstunden
        '
        Me.panUeberstunden.BackColor = System.Drawing.Color.White
        Me.panUeberstunden.BorderColor = System.Drawing.Color.LightGray
        Me.panUeberstunden.BorderSize = 1
        Me.panUeberstunden.Controls.Add(Me.Label18)
        Me.panUeberstunden.Controls.Add(Me.PictureBox7)
        resources.ApplyResources(Me.panUeberstunden, "panUeberstunden")
        Me.panUeberstunden.Name = "panUeberstunden"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'panRFID
        '
        Me.panRFID.BackColor = System.Drawing.Color.White
        Me.panRFID.BorderColor = System.Drawing.Color.LightGray
        Me.panRFID.BorderSize = 1
        Me.panRFID.Controls.Add(Me.grbRFID)
        Me.panRFID.Controls.Add(Me.chbRFIDAktiv)
        Me.panRFID.Controls.Add(Me.Label17)
        Me.panRFID.Controls.Add(Me.PictureBox6)
        resources.ApplyResources(Me.panRFID, "panRFID")
        Me.panRFID.Name = "panRFID"
        '
        'grbRFID
        '
        Me.grbRFID.Controls.Add(Me.butKarteCodieren)
        Me.grbRFID.Controls.Add(Me.cboRFIDPersonal)
        Me.grbRFID.Controls.Add(Me.lblKarteCodieren)
        Me.grbRFID.Controls.Add(Me.lblRFIDEmpfang)
        Me.grbRFID.Controls.Add(Me.lblRFIDHinweis)
        resources.ApplyResources(Me.grbRFID, "grbRFID")
        Me.grbRFID.Name = "grbRFID"
        Me.grbRFID.TabStop = False
        '
        'butKarteCodieren
        '
        resources.ApplyResources(Me.butKarteCodieren, "butKarteCodieren")
        Me.butKarteCodieren.Name = "butKarteCodieren"
        Me.butKarteCodieren.UseVisualStyleBackColor = True
        '
        'cboRFIDPersonal
        '
        Me.cboRFIDPersonal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRFIDPersonal.FormattingEnabled = True
        resources.ApplyResources(Me.cboRFIDPersonal, "cboRFIDPersonal")
        Me.cboRFIDPersonal.Name = "cboRFIDPersonal"
        '
        'lblKarteCodieren
        '
        resources.ApplyResources(Me.lblKarteCodieren, "lblKarteCodieren")
        Me.lblKarteCodieren.Name = "lblKarteCodieren"
        '
        'lblRFIDEmpfang
        '
        resources.ApplyResources(Me.lblRFIDEmpfang, "lblRFIDEmpfang")
        Me.lblRFIDEmpfang.Name = "lblRFIDEmpfang"
        '
        'lblRFIDHinweis
        '
        resources.ApplyResources(Me.lblRFIDHinweis, "lblRFIDHinweis")
        Me.lblRFIDHinweis.Name = "lblRFIDHinweis"
        '
        'chbRFIDAktiv
        '
        resources.ApplyResources(Me.chbRFIDAktiv, "chbRFIDAktiv")
        Me.chbRFIDAktiv.Name = "chbRFIDAktiv"
        Me.chbRFIDAktiv.UseVisualStyleBackColor = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'panDateneingabe
        '
        Me.panDateneingabe.BackColor = System.Drawing.Color.White
        Me.panDateneingabe.BorderColor = System.Drawing.Color.LightGray
        Me.panDateneingabe.BorderSize = 1
        Me.panDateneingabe.Controls.Add(Me.chkDatumSpeichern)
        Me.panDateneingabe.Controls.Add(Me.Label16)
        Me.panDateneingabe.Controls.Add(Me.PictureBox5)
        resources.ApplyResources(Me.panDateneingabe, "panDateneingabe")
        Me.panDateneingabe.Name = "panDateneingabe"
        '
        'chkDatumSpeichern
        '
        resources.ApplyResources(Me.chkDatumSpeichern, "chkDatumSpeichern")
        Me.chkDatumSpeichern.Name = "chkDatumSpeichern"
        Me.chkDatumSpeichern.UseVisualStyleBackColor = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'panAkustik
        '
        Me.panAkustik.BackColor = System.Drawing.Color.White
        Me.panAkustik.BorderColor = System.Drawing.Color.LightGray
        Me.panAkustik.BorderSize = 1
        Me.panAkustik.Controls.Add(Me.Label15)
        Me.panAkustik.Controls.Add(Me.PictureBox4)
        resources.ApplyResources(Me.panAkustik, "panAkustik")
        Me.panAkustik.Name = "panAkustik"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'panKategorienNamen
        '
        Me.panKategorienNamen.BackColor = System.Drawing.Color.White
        Me.panKategorienNamen.BorderColor = System.Drawing.Color.LightGray
        Me.panKategorienNamen.BorderSize = 1
        Me.panKategorienNamen.Controls.Add(Me.lblHinweisMaterial2)
        Me.panKategorienNamen.Controls.Add(Me.Label14)
        Me.panKategorienNamen.Controls.Add(Me.Label11)
        Me.panKategorienNamen.Controls.Add(Me.txtKategorie5)
        Me.panKategorienNamen.Controls.Add(Me.Label10)
        Me.panKategorienNamen.Controls.Add(Me.txtKategorie4)
        Me.panKategorienNamen.Controls.Add(Me.Label9)
        Me.panKategorienNamen.Controls.Add(Me.txtKategorie3)
        Me.panKategorienNamen.Controls.Add(Me.Label7)
        Me.panKategorienNamen.Controls.Add(Me.txtKategorie2)
        Me.panKategorienNamen.Controls.Add(Me.Label12)
        Me.panKategorienNamen.Controls.Add(Me.PictureBox1)
        Me.panKategorienNamen.Controls.Add(Me.Label6)
        Me.panKategorienNamen.Controls.Add(Me.txtKategorie1)
        resources.ApplyResources(Me.panKategorienNamen, "panKategorienNamen")
        Me.panKategorienNamen.Name = "panKategorienNamen"
        '
        'lblHinweisMaterial2
        '
        resources.ApplyResources(Me.lblHinweisMaterial2, "lblHinweisMaterial2")
        Me.lblHinweisMaterial2.Name = "lblHinweisMaterial2"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtKategorie5
        '
        resources.ApplyResources(Me.txtKategorie5, "txtKategorie5")
        Me.txtKategorie5.Name = "txtKategorie5"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtKategorie4
        '
        resources.ApplyResources(Me.txtKategorie4, "txtKategorie4")
        Me.txtKategorie4.Name = "txtKategorie4"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtKategorie3
        '
        resources.ApplyResources(Me.txtKategorie3, "txtKategorie3")
        Me.txtKategorie3.Name = "txtKategorie3"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtKategorie2
        '
        resources.ApplyResources(Me.txtKategorie2, "txtKategorie2")
        Me.txtKategorie2.Name = "txtKategorie2"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtKategorie1
        '
        resources.ApplyResources(Me.txtKategorie1, "txtKategorie1")
        Me.txtKategorie1.Name = "txtKategorie1"
        '
        'panKategorien
        '
        Me.panKategorien.BackColor = System.Drawing.Color.White
        Me.panKategorien.BorderColor = System.Drawing.Color.LightGray
        Me.panKategorien.BorderSize = 1
        Me.panKategorien.Controls.Add(Me.nalDatenbanksystem)
        Me.panKategorien.Controls.Add(Me.nalMySQL)
        Me.panKategorien.Controls.Add(Me.nalZeitzuschlaege)
        Me.panKategorien.Controls.Add(Me.nalSicherungen)
        Me.panKategorien.Controls.Add(Me.nalUeberstunden)
        Me.panKategorien.Controls.Add(Me.nalRFID)
        Me.panKategorien.Controls.Add(Me.nalDateneingabe)
        Me.panKategorien.Controls.Add(Me.nalAkustik)
        Me.panKategorien.Controls.Add(Me.nalKontrollfenster)
        Me.panKategorien.Controls.Add(Me.nalStammdatenanzeige)
        Me.panKategorien.Controls.Add(Me.nalKategorien)
        Me.panKategorien.Controls.Add(Me.nalBeTaBenutzung)
        Me.panKategorien.Controls.Add(Me.nalProgrammstart)
        Me.panKategorien.Controls.Add(Me.nalBarcodeleser)
        Me.panKategorien.Controls.Add(Me.nalArbeitszeiteingabe)
        resources.ApplyResources(Me.panKategorien, "panKategorien")
        Me.panKategorien.Name = "panKategorien"
        '
        'nalDatenbanksystem
        '
        Me.nalDatenbanksystem.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalDatenbanksystem.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalDatenbanksystem.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalDatenbanksystem, "nalDatenbanksystem")
        Me.nalDatenbanksystem.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalDatenbanksystem.IsActive = False
        Me.nalDatenbanksystem.Name = "nalDatenbanksystem"
        Me.nalDatenbanksystem.NormalColor = System.Drawing.Color.White
        '
        'nalMySQL
        '
        Me.nalMySQL.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalMySQL.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalMySQL.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalMySQL, "nalMySQL")
        Me.nalMySQL.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalMySQL.IsActive = False
        Me.nalMySQL.Name = "nalMySQL"
        Me.nalMySQL.NormalColor = System.Drawing.Color.White
        '
        'nalZeitzuschlaege
        '
        Me.nalZeitzuschlaege.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalZeitzuschlaege.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalZeitzuschlaege.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalZeitzuschlaege, "nalZeitzuschlaege")
        Me.nalZeitzuschlaege.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalZeitzuschlaege.IsActive = False
        Me.nalZeitzuschlaege.Name = "nalZeitzuschlaege"
        Me.nalZeitzuschlaege.NormalColor = System.Drawing.Color.White
        '
        'nalSicherungen
        '
        Me.nalSicherungen.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalSicherungen.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalSicherungen.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalSicherungen, "nalSicherungen")
        Me.nalSicherungen.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalSicherungen.IsActive = False
        Me.nalSicherungen.Name = "nalSicherungen"
        Me.nalSicherungen.NormalColor = System.Drawing.Color.White
        '
        'nalUeberstunden
        '
        Me.nalUeberstunden.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalUeberstunden.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalUeberstunden.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalUeberstunden, "nalUeberstunden")
        Me.nalUeberstunden.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalUeberstunden.IsActive = False
        Me.nalUeberstunden.Name = "nalUeberstunden"
        Me.nalUeberstunden.NormalColor = System.Drawing.Color.White
        '
        'nalRFID
        '
        Me.nalRFID.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalRFID.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalRFID.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalRFID, "nalRFID")
        Me.nalRFID.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalRFID.IsActive = False
        Me.nalRFID.Name = "nalRFID"
        Me.nalRFID.NormalColor = System.Drawing.Color.White
        '
        'nalDateneingabe
        '
        Me.nalDateneingabe.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalDateneingabe.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalDateneingabe.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalDateneingabe, "nalDateneingabe")
        Me.nalDateneingabe.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalDateneingabe.IsActive = False
        Me.nalDateneingabe.Name = "nalDateneingabe"
        Me.nalDateneingabe.NormalColor = System.Drawing.Color.White
        '
        'nalAkustik
        '
        Me.nalAkustik.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalAkustik.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalAkustik.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalAkustik, "nalAkustik")
        Me.nalAkustik.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalAkustik.IsActive = False
        Me.nalAkustik.Name = "nalAkustik"
        Me.nalAkustik.NormalColor = System.Drawing.Color.White
        '
        'nalKontrollfenster
        '
        Me.nalKontrollfenster.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalKontrollfenster.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalKontrollfenster.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalKontrollfenster, "nalKontrollfenster")
        Me.nalKontrollfenster.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalKontrollfenster.IsActive = False
        Me.nalKontrollfenster.Name = "nalKontrollfenster"
        Me.nalKontrollfenster.NormalColor = System.Drawing.Color.White
        '
        'nalStammdatenanzeige
        '
        Me.nalStammdatenanzeige.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalStammdatenanzeige.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalStammdatenanzeige.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalStammdatenanzeige, "nalStammdatenanzeige")
        Me.nalStammdatenanzeige.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalStammdatenanzeige.IsActive = False
        Me.nalStammdatenanzeige.Name = "nalStammdatenanzeige"
        Me.nalStammdatenanzeige.NormalColor = System.Drawing.Color.White
        '
        'nalKategorien
        '
        Me.nalKategorien.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalKategorien.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalKategorien.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalKategorien, "nalKategorien")
        Me.nalKategorien.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalKategorien.IsActive = False
        Me.nalKategorien.Name = "nalKategorien"
        Me.nalKategorien.NormalColor = System.Drawing.Color.White
        '
        'nalBeTaBenutzung
        '
        Me.nalBeTaBenutzung.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalBeTaBenutzung.ActiveTextColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.nalBeTaBenutzung, "nalBeTaBenutzung")
        Me.nalBeTaBenutzung.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalBeTaBenutzung.IsActive = False
        Me.nalBeTaBenutzung.Name = "nalBeTaBenutzung"
        Me.nalBeTaBenutzung.NormalColor = System.Drawing.Color.Empty
        '
        'nalProgrammstart
        '
        Me.nalProgrammstart.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalProgrammstart.ActiveTextColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.nalProgrammstart, "nalProgrammstart")
        Me.nalProgrammstart.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalProgrammstart.IsActive = False
        Me.nalProgrammstart.Name = "nalProgrammstart"
        Me.nalProgrammstart.NormalColor = System.Drawing.Color.Empty
        '
        'nalBarcodeleser
        '
        Me.nalBarcodeleser.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalBarcodeleser.ActiveTextColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.nalBarcodeleser, "nalBarcodeleser")
        Me.nalBarcodeleser.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalBarcodeleser.IsActive = False
        Me.nalBarcodeleser.Name = "nalBarcodeleser"
        Me.nalBarcodeleser.NormalColor = System.Drawing.Color.Empty
        '
        'nalArbeitszeiteingabe
        '
        Me.nalArbeitszeiteingabe.ActiveColor = System.Drawing.Color.LightGreen
        Me.nalArbeitszeiteingabe.ActiveTextColor = System.Drawing.SystemColors.ControlText
        Me.nalArbeitszeiteingabe.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.nalArbeitszeiteingabe, "nalArbeitszeiteingabe")
        Me.nalArbeitszeiteingabe.HoverColor = System.Drawing.Color.Gainsboro
        Me.nalArbeitszeiteingabe.IsActive = False
        Me.nalArbeitszeiteingabe.Name = "nalArbeitszeiteingabe"
        Me.nalArbeitszeiteingabe.NormalColor = System.Drawing.Color.White
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'rbuModus4
        '
        resources.ApplyResources(Me.rbuModus4, "rbuModus4")
        Me.rbuModus4.Name = "rbuModus4"
        Me.rbuModus4.UseVisualStyleBackColor = True
        '
        'frmEinstellungen
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.panBeTaBenutzerAls)
        Me.Controls.Add(Me.panRFID)
        Me.Controls.Add(Me.panKontrollfenster)
        Me.Controls.Add(Me.panMySQL)
        Me.Controls.Add(Me.panDatenbanksystem)
        Me.Controls.Add(Me.panStammdatenanzeige)
        Me.Controls.Add(Me.panProgrammstart)
        Me.Controls.Add(Me.panDateneingabe)
        Me.Controls.Add(Me.panArbeitszeiteingabe)
        Me.Controls.Add(Me.panBarcodeleser)
        Me.Controls.Add(Me.panSicherungen)
        Me.Controls.Add(Me.panZeitzuschlaege)
        Me.Controls.Add(Me.panUeberstunden)
        Me.Controls.Add(Me.panAkustik)
        Me.Controls.Add(Me.panKategorienNamen)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.panKategorien)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEinstellungen"
        Me.panKontrollfenster.ResumeLayout(False)
        Me.panKontrollfenster.PerformLayout()
        Me.grbEingabeMaus.ResumeLayout(False)
        Me.grbEingabeMaus.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbEingabeBarcode.ResumeLayout(False)
        Me.grbEingabeBarcode.PerformLayout()
        Me.panMySQL.ResumeLayout(False)
        Me.panMySQL.PerformLayout()
        Me.grbPasswortAendern.ResumeLayout(False)
        Me.grbPasswortAendern.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panStammdatenanzeige.ResumeLayout(False)
        Me.panStammdatenanzeige.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBeTaBenutzerAls.ResumeLayout(False)
        Me.panBeTaBenutzerAls.PerformLayout()
        CType(Me.picTrennerBBA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDatenbanksystem.ResumeLayout(False)
        Me.panDatenbanksystem.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panArbeitszeiteingabe.ResumeLayout(False)
        Me.panArbeitszeiteingabe.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBarcodeleser.ResumeLayout(False)
        Me.panBarcodeleser.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panProgrammstart.ResumeLayout(False)
        Me.panProgrammstart.PerformLayout()
        Me.grbProgrammStart.ResumeLayout(False)
        Me.grbProgrammStart.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSicherungen.ResumeLayout(False)
        Me.panSicherungen.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panZeitzuschlaege.ResumeLayout(False)
        Me.panZeitzuschlaege.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panUeberstunden.ResumeLayout(False)
        Me.panUeberstunden.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panRFID.ResumeLayout(False)
        Me.panRFID.PerformLayout()
        Me.grbRFID.ResumeLayout(False)
        Me.grbRFID.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDateneingabe.ResumeLayout(False)
        Me.panDateneingabe.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panAkustik.ResumeLayout(False)
        Me.panAkustik.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKategorienNamen.ResumeLayout(False)
        Me.panKategorienNamen.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKategorien.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
'Ende Namespace BeTa7
