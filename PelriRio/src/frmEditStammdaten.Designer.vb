Partial Class frmEditStammdaten
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Erforderliche Methode für die Designerunterstützung.
    '''Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditStammdaten))
        Me.panFuss = New System.Windows.Forms.Panel()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.panAbdeckung = New System.Windows.Forms.Panel()
        Me.panKulturenEinzeln = New BrateLor.BorderPanel()
        Me.cmdStandortverteilung = New System.Windows.Forms.Button()
        Me.dtpKulturende = New System.Windows.Forms.DateTimePicker()
        Me.cboKulturenAktuell = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtKulturenBemerkung = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpKulturbeginn = New System.Windows.Forms.DateTimePicker()
        Me.txtKulturenBarcode = New BrateLor.TextBoxNumerisch()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtKulturenKuerzel = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblTitelKulturen = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtKulturenName = New System.Windows.Forms.TextBox()
        Me.panLoeschen = New BrateLor.BorderPanel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.lblHinweisLoeschen = New System.Windows.Forms.Label()
        Me.panGruppe = New BrateLor.BorderPanel()
        Me.lblTitelGruppendaten = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtGruppenBarcode = New BrateLor.TextBoxNumerisch()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboGruppeAktuell = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtGruppenBemerkung = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtGruppenName = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtGruppenKuerzel = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.panMaterialEinzeln = New BrateLor.BorderPanel()
        Me.lblTitelMaterial = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtMaterialName = New System.Windows.Forms.TextBox()
        Me.cboMaterialAktuell = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtMaterialBemerkung = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.cmdMaterialVEVerwalten = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cboMaterialVE = New System.Windows.Forms.ComboBox()
        Me.txtMaterialBarcode = New BrateLor.TextBoxNumerisch()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtMaterialKuerzel = New System.Windows.Forms.TextBox()
        Me.panStandorteEinzeln = New BrateLor.BorderPanel()
        Me.lblTitelStandorte = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtStandorteName = New System.Windows.Forms.TextBox()
        Me.cboStandorteAktuell = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtStandorteBemerkung = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtStandorteBarcode = New BrateLor.TextBoxNumerisch()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtStandorteKuerzel = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.panPersonalEinzeln = New BrateLor.BorderPanel()
        Me.cboPersonalAktuell = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtPersonalBemerkung = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPersonalBeTaPasswort = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboPersonalStatus = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdAnzeigenAendern = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPersonalBarcode = New BrateLor.TextBoxNumerisch()
        Me.txtPersonalPersonalnummer = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPersonalKuerzel = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPersonalVorname = New System.Windows.Forms.TextBox()
        Me.lblTitelPersonal = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPersonalName = New System.Windows.Forms.TextBox()
        Me.panTaetigkeitenEinzeln = New BrateLor.BorderPanel()
        Me.lblTitelTaetigkeiten = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtTaetigkeitenName = New System.Windows.Forms.TextBox()
        Me.cboTaetigkeitenAktuell = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtTaetigkeitenBemerkung = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtTaetigkeitenBarcode = New BrateLor.TextBoxNumerisch()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtTaetigkeitenKuerzel = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.panFuss.SuspendLayout()
        Me.panKulturenEinzeln.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLoeschen.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGruppe.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMaterialEinzeln.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panStandorteEinzeln.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPersonalEinzeln.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTaetigkeitenEinzeln.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panFuss
        '
        resources.ApplyResources(Me.panFuss, "panFuss")
        Me.panFuss.Controls.Add(Me.cmdHilfe)
        Me.panFuss.Controls.Add(Me.cmdAbbrechen)
        Me.panFuss.Controls.Add(Me.cmdOK)
        Me.panFuss.Name = "panFuss"
        '
        'cmdHilfe
        '
        resources.ApplyResources(Me.cmdHilfe, "cmdHilfe")
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'panAbdeckung
        '
        resources.ApplyResources(Me.panAbdeckung, "panAbdeckung")
        Me.panAbdeckung.Name = "panAbdeckung"
        '
        'panKulturenEinzeln
        '
        resources.ApplyResources(Me.panKulturenEinzeln, "panKulturenEinzeln")
        Me.panKulturenEinzeln.BackColor = System.Drawing.Color.White
        Me.panKulturenEinzeln.BorderColor = System.Drawing.Color.LightGray
        Me.panKulturenEinzeln.BorderSize = 1
        Me.panKulturenEinzeln.Controls.Add(Me.cmdStandortverteilung)
        Me.panKulturenEinzeln.Controls.Add(Me.dtpKulturende)
        Me.panKulturenEinzeln.Controls.Add(Me.cboKulturenAktuell)
        Me.panKulturenEinzeln.Controls.Add(Me.Label14)
        Me.panKulturenEinzeln.Controls.Add(Me.txtKulturenBemerkung)
        Me.panKulturenEinzeln.Controls.Add(Me.Label15)
        Me.panKulturenEinzeln.Controls.Add(Me.dtpKulturbeginn)
        Me.panKulturenEinzeln.Controls.Add(Me.txtKulturenBarcode)
        Me.panKulturenEinzeln.Controls.Add(Me.Label23)
        Me.panKulturenEinzeln.Controls.Add(Me.Label24)
        Me.panKulturenEinzeln.Controls.Add(Me.Label17)
        Me.panKulturenEinzeln.Controls.Add(Me.txtKulturenKuerzel)
        Me.panKulturenEinzeln.Controls.Add(Me.Label25)
        Me.panKulturenEinzeln.Controls.Add(Me.lblTitelKulturen)
        Me.panKulturenEinzeln.Controls.Add(Me.PictureBox2)
        Me.panKulturenEinzeln.Controls.Add(Me.Label27)
        Me.panKulturenEinzeln.Controls.Add(Me.txtKulturenName)
        Me.panKulturenEinzeln.Name = "panKulturenEinzeln"
        '
        'cmdStandortverteilung
        '
        resources.ApplyResources(Me.cmdStandortverteilung, "cmdStandortverteilung")
        Me.cmdStandortverteilung.Name = "cmdStandortverteilung"
        Me.cmdStandortverteilung.UseVisualStyleBackColor = True
        '
        'dtpKulturende
        '
        resources.ApplyResources(Me.dtpKulturende, "dtpKulturende")
        Me.dtpKulturende.Name = "dtpKulturende"
        '
        'cboKulturenAktuell
        '
        resources.ApplyResources(Me.cboKulturenAktuell, "cboKulturenAktuell")
        Me.cboKulturenAktuell.FormattingEnabled = True
        Me.cboKulturenAktuell.Items.AddRange(New Object() {resources.GetString("cboKulturenAktuell.Items"), resources.GetString("cboKulturenAktuell.Items1")})
        Me.cboKulturenAktuell.Name = "cboKulturenAktuell"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtKulturenBemerkung
        '
        resources.ApplyResources(Me.txtKulturenBemerkung, "txtKulturenBemerkung")
        Me.txtKulturenBemerkung.Name = "txtKulturenBemerkung"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'dtpKulturbeginn
        '
        resources.ApplyResources(Me.dtpKulturbeginn, "dtpKulturbeginn")
        Me.dtpKulturbeginn.Name = "dtpKulturbeginn"
        '
        'txtKulturenBarcode
        '
        resources.ApplyResources(Me.txtKulturenBarcode, "txtKulturenBarcode")
        Me.txtKulturenBarcode.Index = 0
        Me.txtKulturenBarcode.Name = "txtKulturenBarcode"
        Me.txtKulturenBarcode.ZusatzInfo = Nothing
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'txtKulturenKuerzel
        '
        resources.ApplyResources(Me.txtKulturenKuerzel, "txtKulturenKuerzel")
        Me.txtKulturenKuerzel.Name = "txtKulturenKuerzel"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'lblTitelKulturen
        '
        resources.ApplyResources(Me.lblTitelKulturen, "lblTitelKulturen")
        Me.lblTitelKulturen.Name = "lblTitelKulturen"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'txtKulturenName
        '
        resources.ApplyResources(Me.txtKulturenName, "txtKulturenName")
        Me.txtKulturenName.Name = "txtKulturenName"
        '
        'panLoeschen
        '
        resources.ApplyResources(Me.panLoeschen, "panLoeschen")
        Me.panLoeschen.BackColor = System.Drawing.Color.White
        Me.panLoeschen.BorderColor = System.Drawing.Color.LightGray
        Me.panLoeschen.BorderSize = 1
        Me.panLoeschen.Controls.Add(Me.PictureBox7)
        Me.panLoeschen.Controls.Add(Me.Label3)
        Me.panLoeschen.Controls.Add(Me.PictureBox6)
        Me.panLoeschen.Controls.Add(Me.lblHinweisLoeschen)
        Me.panLoeschen.Name = "panLoeschen"
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Image = My.Resources.Resources.Hinweis_Exclamation
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'lblHinweisLoeschen
        '
        resources.ApplyResources(Me.lblHinweisLoeschen, "lblHinweisLoeschen")
        Me.lblHinweisLoeschen.Name = "lblHinweisLoeschen"
        '
        'panGruppe
        '
        resources.ApplyResources(Me.panGruppe, "panGruppe")
        Me.panGruppe.BackColor = System.Drawing.Color.White
        Me.panGruppe.BorderColor = System.Drawing.Color.LightGray
        Me.panGruppe.BorderSize = 1
        Me.panGruppe.Controls.Add(Me.lblTitelGruppendaten)
        Me.panGruppe.Controls.Add(Me.PictureBox1)
        Me.panGruppe.Controls.Add(Me.txtGruppenBarcode)
        Me.panGruppe.Controls.Add(Me.Label21)
        Me.panGruppe.Controls.Add(Me.cboGruppeAktuell)
        Me.panGruppe.Controls.Add(Me.Label12)
        Me.panGruppe.Controls.Add(Me.txtGruppenBemerkung)
        Me.panGruppe.Controls.Add(Me.Label13)
        Me.panGruppe.Controls.Add(Me.txtGruppenName)
        Me.panGruppe.Controls.Add(Me.Label18)
        Me.panGruppe.Controls.Add(Me.txtGruppenKuerzel)
        Me.panGruppe.Controls.Add(Me.Label19)
        Me.panGruppe.Name = "panGruppe"
        '
        'lblTitelGruppendaten
        '
        resources.ApplyResources(Me.lblTitelGruppendaten, "lblTitelGruppendaten")
        Me.lblTitelGruppendaten.Name = "lblTitelGruppendaten"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'txtGruppenBarcode
        '
        resources.ApplyResources(Me.txtGruppenBarcode, "txtGruppenBarcode")
        Me.txtGruppenBarcode.Index = 0
        Me.txtGruppenBarcode.Name = "txtGruppenBarcode"
        Me.txtGruppenBarcode.ZusatzInfo = Nothing
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'cboGruppeAktuell
        '
        resources.ApplyResources(Me.cboGruppeAktuell, "cboGruppeAktuell")
        Me.cboGruppeAktuell.FormattingEnabled = True
        Me.cboGruppeAktuell.Items.AddRange(New Object() {resources.GetString("cboGruppeAktuell.Items"), resources.GetString("cboGruppeAktuell.Items1")})
        Me.cboGruppeAktuell.Name = "cboGruppeAktuell"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtGruppenBemerkung
        '
        resources.ApplyResources(Me.txtGruppenBemerkung, "txtGruppenBemerkung")
        Me.txtGruppenBemerkung.Name = "txtGruppenBemerkung"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtGruppenName
        '
        resources.ApplyResources(Me.txtGruppenName, "txtGruppenName")
        Me.txtGruppenName.Name = "txtGruppenName"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'txtGruppenKuerzel
        '
        resources.ApplyResources(Me.txtGruppenKuerzel, "txtGruppenKuerzel")
        Me.txtGruppenKuerzel.Name = "txtGruppenKuerzel"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'panMaterialEinzeln
        '
        resources.ApplyResources(Me.panMaterialEinzeln, "panMaterialEinzeln")
        Me.panMaterialEinzeln.BackColor = System.Drawing.Color.White
        Me.panMaterialEinzeln.BorderColor = System.Drawing.Color.LightGray
        Me.panMaterialEinzeln.BorderSize = 1
        Me.panMaterialEinzeln.Controls.Add(Me.lblTitelMaterial)
        Me.panMaterialEinzeln.Controls.Add(Me.PictureBox5)
        Me.panMaterialEinzeln.Controls.Add(Me.Label60)
        Me.panMaterialEinzeln.Controls.Add(Me.txtMaterialName)
        Me.panMaterialEinzeln.Controls.Add(Me.cboMaterialAktuell)
        Me.panMaterialEinzeln.Controls.Add(Me.Label51)
        Me.panMaterialEinzeln.Controls.Add(Me.txtMaterialBemerkung)
        Me.panMaterialEinzeln.Controls.Add(Me.Label52)
        Me.panMaterialEinzeln.Controls.Add(Me.cmdMaterialVEVerwalten)
        Me.panMaterialEinzeln.Controls.Add(Me.Label58)
        Me.panMaterialEinzeln.Controls.Add(Me.Label57)
        Me.panMaterialEinzeln.Controls.Add(Me.cboMaterialVE)
        Me.panMaterialEinzeln.Controls.Add(Me.txtMaterialBarcode)
        Me.panMaterialEinzeln.Controls.Add(Me.Label54)
        Me.panMaterialEinzeln.Controls.Add(Me.txtMaterialKuerzel)
        Me.panMaterialEinzeln.Name = "panMaterialEinzeln"
        '
        'lblTitelMaterial
        '
        resources.ApplyResources(Me.lblTitelMaterial, "lblTitelMaterial")
        Me.lblTitelMaterial.Name = "lblTitelMaterial"
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'txtMaterialName
        '
        resources.ApplyResources(Me.txtMaterialName, "txtMaterialName")
        Me.txtMaterialName.Name = "txtMaterialName"
        '
        'cboMaterialAktuell
        '
        resources.ApplyResources(Me.cboMaterialAktuell, "cboMaterialAktuell")
        Me.cboMaterialAktuell.FormattingEnabled = True
        Me.cboMaterialAktuell.Items.AddRange(New Object() {resources.GetString("cboMaterialAktuell.Items"), resources.GetString("cboMaterialAktuell.Items1")})
        Me.cboMaterialAktuell.Name = "cboMaterialAktuell"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'txtMaterialBemerkung
        '
        resources.ApplyResources(Me.txtMaterialBemerkung, "txtMaterialBemerkung")
        Me.txtMaterialBemerkung.Name = "txtMaterialBemerkung"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'cmdMaterialVEVerwalten
        '
        resources.ApplyResources(Me.cmdMaterialVEVerwalten, "cmdMaterialVEVerwalten")
        Me.cmdMaterialVEVerwalten.Name = "cmdMaterialVEVerwalten"
        Me.cmdMaterialVEVerwalten.UseVisualStyleBackColor = True
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        '
        'cboMaterialVE
        '
        resources.ApplyResources(Me.cboMaterialVE, "cboMaterialVE")
        Me.cboMaterialVE.FormattingEnabled = True
        Me.cboMaterialVE.Items.AddRange(New Object() {resources.GetString("cboMaterialVE.Items"), resources.GetString("cboMaterialVE.Items1")})
        Me.cboMaterialVE.Name = "cboMaterialVE"
        '
        'txtMaterialBarcode
        '
        resources.ApplyResources(Me.txtMaterialBarcode, "txtMaterialBarcode")
        Me.txtMaterialBarcode.Index = 0
        Me.txtMaterialBarcode.Name = "txtMaterialBarcode"
        Me.txtMaterialBarcode.ZusatzInfo = Nothing
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'txtMaterialKuerzel
        '
        resources.ApplyResources(Me.txtMaterialKuerzel, "txtMaterialKuerzel")
        Me.txtMaterialKuerzel.Name = "txtMaterialKuerzel"
        '
        'panStandorteEinzeln
        '
        resources.ApplyResources(Me.panStandorteEinzeln, "panStandorteEinzeln")
        Me.panStandorteEinzeln.BackColor = System.Drawing.Color.White
        Me.panStandorteEinzeln.BorderColor = System.Drawing.Color.LightGray
        Me.panStandorteEinzeln.BorderSize = 1
        Me.panStandorteEinzeln.Controls.Add(Me.lblTitelStandorte)
        Me.panStandorteEinzeln.Controls.Add(Me.PictureBox3)
        Me.panStandorteEinzeln.Controls.Add(Me.Label38)
        Me.panStandorteEinzeln.Controls.Add(Me.txtStandorteName)
        Me.panStandorteEinzeln.Controls.Add(Me.cboStandorteAktuell)
        Me.panStandorteEinzeln.Controls.Add(Me.Label29)
        Me.panStandorteEinzeln.Controls.Add(Me.txtStandorteBemerkung)
        Me.panStandorteEinzeln.Controls.Add(Me.Label30)
        Me.panStandorteEinzeln.Controls.Add(Me.txtStandorteBarcode)
        Me.panStandorteEinzeln.Controls.Add(Me.Label35)
        Me.panStandorteEinzeln.Controls.Add(Me.txtStandorteKuerzel)
        Me.panStandorteEinzeln.Controls.Add(Me.Label36)
        Me.panStandorteEinzeln.Name = "panStandorteEinzeln"
        '
        'lblTitelStandorte
        '
        resources.ApplyResources(Me.lblTitelStandorte, "lblTitelStandorte")
        Me.lblTitelStandorte.Name = "lblTitelStandorte"
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'txtStandorteName
        '
        resources.ApplyResources(Me.txtStandorteName, "txtStandorteName")
        Me.txtStandorteName.Name = "txtStandorteName"
        '
        'cboStandorteAktuell
        '
        resources.ApplyResources(Me.cboStandorteAktuell, "cboStandorteAktuell")
        Me.cboStandorteAktuell.FormattingEnabled = True
        Me.cboStandorteAktuell.Items.AddRange(New Object() {resources.GetString("cboStandorteAktuell.Items"), resources.GetString("cboStandorteAktuell.Items1")})
        Me.cboStandorteAktuell.Name = "cboStandorteAktuell"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtStandorteBemerkung
        '
        resources.ApplyResources(Me.txtStandorteBemerkung, "txtStandorteBemerkung")
        Me.txtStandorteBemerkung.Name = "txtStandorteBemerkung"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'txtStandorteBarcode
        '
        resources.ApplyResources(Me.txtStandorteBarcode, "txtStandorteBarcode")
        Me.txtStandorteBarcode.Index = 0
        Me.txtStandorteBarcode.Name = "txtStandorteBarcode"
        Me.txtStandorteBarcode.ZusatzInfo = Nothing
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'txtStandorteKuerzel
        '
        resources.ApplyResources(Me.txtStandorteKuerzel, "txtStandorteKuerzel")
        Me.txtStandorteKuerzel.Name = "txtStandorteKuerzel"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'panPersonalEinzeln
        '
        resources.ApplyResources(Me.panPersonalEinzeln, "panPersonalEinzeln")
        Me.panPersonalEinzeln.BackColor = System.Drawing.Color.White
        Me.panPersonalEinzeln.BorderColor = System.Drawing.Color.LightGray
        Me.panPersonalEinzeln.BorderSize = 1
        Me.panPersonalEinzeln.Controls.Add(Me.cboPersonalAktuell)
        Me.panPersonalEinzeln.Controls.Add(Me.Label11)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalBemerkung)
        Me.panPersonalEinzeln.Controls.Add(Me.Label10)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalBeTaPasswort)
        Me.panPersonalEinzeln.Controls.Add(Me.Label9)
        Me.panPersonalEinzeln.Controls.Add(Me.cboPersonalStatus)
        Me.panPersonalEinzeln.Controls.Add(Me.Label8)
        Me.panPersonalEinzeln.Controls.Add(Me.cmdAnzeigenAendern)
        Me.panPersonalEinzeln.Controls.Add(Me.Label7)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalBarcode)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalPersonalnummer)
        Me.panPersonalEinzeln.Controls.Add(Me.Label6)
        Me.panPersonalEinzeln.Controls.Add(Me.Label5)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalKuerzel)
        Me.panPersonalEinzeln.Controls.Add(Me.Label4)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalVorname)
        Me.panPersonalEinzeln.Controls.Add(Me.lblTitelPersonal)
        Me.panPersonalEinzeln.Controls.Add(Me.PictureBox12)
        Me.panPersonalEinzeln.Controls.Add(Me.Label1)
        Me.panPersonalEinzeln.Controls.Add(Me.Label2)
        Me.panPersonalEinzeln.Controls.Add(Me.txtPersonalName)
        Me.panPersonalEinzeln.Name = "panPersonalEinzeln"
        '
        'cboPersonalAktuell
        '
        resources.ApplyResources(Me.cboPersonalAktuell, "cboPersonalAktuell")
        Me.cboPersonalAktuell.FormattingEnabled = True
        Me.cboPersonalAktuell.Items.AddRange(New Object() {resources.GetString("cboPersonalAktuell.Items"), resources.GetString("cboPersonalAktuell.Items1")})
        Me.cboPersonalAktuell.Name = "cboPersonalAktuell"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtPersonalBemerkung
        '
        resources.ApplyResources(Me.txtPersonalBemerkung, "txtPersonalBemerkung")
        Me.txtPersonalBemerkung.Name = "txtPersonalBemerkung"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtPersonalBeTaPasswort
        '
        resources.ApplyResources(Me.txtPersonalBeTaPasswort, "txtPersonalBeTaPasswort")
        Me.txtPersonalBeTaPasswort.Name = "txtPersonalBeTaPasswort"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cboPersonalStatus
        '
        resources.ApplyResources(Me.cboPersonalStatus, "cboPersonalStatus")
        Me.cboPersonalStatus.FormattingEnabled = True
        Me.cboPersonalStatus.Items.AddRange(New Object() {resources.GetString("cboPersonalStatus.Items"), resources.GetString("cboPersonalStatus.Items1")})
        Me.cboPersonalStatus.Name = "cboPersonalStatus"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmdAnzeigenAendern
        '
        resources.ApplyResources(Me.cmdAnzeigenAendern, "cmdAnzeigenAendern")
        Me.cmdAnzeigenAendern.Name = "cmdAnzeigenAendern"
        Me.cmdAnzeigenAendern.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtPersonalBarcode
        '
        resources.ApplyResources(Me.txtPersonalBarcode, "txtPersonalBarcode")
        Me.txtPersonalBarcode.Index = 0
        Me.txtPersonalBarcode.Name = "txtPersonalBarcode"
        Me.txtPersonalBarcode.ZusatzInfo = Nothing
        '
        'txtPersonalPersonalnummer
        '
        resources.ApplyResources(Me.txtPersonalPersonalnummer, "txtPersonalPersonalnummer")
        Me.txtPersonalPersonalnummer.Name = "txtPersonalPersonalnummer"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtPersonalKuerzel
        '
        resources.ApplyResources(Me.txtPersonalKuerzel, "txtPersonalKuerzel")
        Me.txtPersonalKuerzel.Name = "txtPersonalKuerzel"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtPersonalVorname
        '
        resources.ApplyResources(Me.txtPersonalVorname, "txtPersonalVorname")
        Me.txtPersonalVorname.Name = "txtPersonalVorname"
        '
        'lblTitelPersonal
        '
        resources.ApplyResources(Me.lblTitelPersonal, "lblTitelPersonal")
        Me.lblTitelPersonal.Name = "lblTitelPersonal"
        '
        'PictureBox12
        '
        resources.ApplyResources(Me.PictureBox12, "PictureBox12")
        Me.PictureBox12.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtPersonalName
        '
        resources.ApplyResources(Me.txtPersonalName, "txtPersonalName")
        Me.txtPersonalName.Name = "txtPersonalName"
        '
        'panTaetigkeitenEinzeln
        '
        resources.ApplyResources(Me.panTaetigkeitenEinzeln, "panTaetigkeitenEinzeln")
        Me.panTaetigkeitenEinzeln.BackColor = System.Drawing.Color.White
        Me.panTaetigkeitenEinzeln.BorderColor = System.Drawing.Color.LightGray
        Me.panTaetigkeitenEinzeln.BorderSize = 1
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.lblTitelTaetigkeiten)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.PictureBox4)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.Label49)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.txtTaetigkeitenName)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.cboTaetigkeitenAktuell)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.Label40)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.txtTaetigkeitenBemerkung)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.Label41)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.txtTaetigkeitenBarcode)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.Label46)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.txtTaetigkeitenKuerzel)
        Me.panTaetigkeitenEinzeln.Controls.Add(Me.Label47)
        Me.panTaetigkeitenEinzeln.Name = "panTaetigkeitenEinzeln"
        '
        'lblTitelTaetigkeiten
        '
        resources.ApplyResources(Me.lblTitelTaetigkeiten, "lblTitelTaetigkeiten")
        Me.lblTitelTaetigkeiten.Name = "lblTitelTaetigkeiten"
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        '
        'txtTaetigkeitenName
        '
        resources.ApplyResources(Me.txtTaetigkeitenName, "txtTaetigkeitenName")
        Me.txtTaetigkeitenName.Name = "txtTaetigkeitenName"
        '
        'cboTaetigkeitenAktuell
        '
        resources.ApplyResources(Me.cboTaetigkeitenAktuell, "cboTaetigkeitenAktuell")
        Me.cboTaetigkeitenAktuell.FormattingEnabled = True
        Me.cboTaetigkeitenAktuell.Items.AddRange(New Object() {resources.GetString("cboTaetigkeitenAktuell.Items"), resources.GetString("cboTaetigkeitenAktuell.Items1")})
        Me.cboTaetigkeitenAktuell.Name = "cboTaetigkeitenAktuell"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'txtTaetigkeitenBemerkung
        '
        resources.ApplyResources(Me.txtTaetigkeitenBemerkung, "txtTaetigkeitenBemerkung")
        Me.txtTaetigkeitenBemerkung.Name = "txtTaetigkeitenBemerkung"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'txtTaetigkeitenBarcode
        '
        resources.ApplyResources(Me.txtTaetigkeitenBarcode, "txtTaetigkeitenBarcode")
        Me.txtTaetigkeitenBarcode.Index = 0
        Me.txtTaetigkeitenBarcode.Name = "txtTaetigkeitenBarcode"
        Me.txtTaetigkeitenBarcode.ZusatzInfo = Nothing
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'txtTaetigkeitenKuerzel
        '
        resources.ApplyResources(Me.txtTaetigkeitenKuerzel, "txtTaetigkeitenKuerzel")
        Me.txtTaetigkeitenKuerzel.Name = "txtTaetigkeitenKuerzel"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'frmEditStammdaten
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAbbrechen
        Me.Controls.Add(Me.panMaterialEinzeln)
        Me.Controls.Add(Me.panKulturenEinzeln)
        Me.Controls.Add(Me.panLoeschen)
        Me.Controls.Add(Me.panGruppe)
        Me.Controls.Add(Me.panTaetigkeitenEinzeln)
        Me.Controls.Add(Me.panStandorteEinzeln)
        Me.Controls.Add(Me.panPersonalEinzeln)
        Me.Controls.Add(Me.panFuss)
        Me.Controls.Add(Me.panAbdeckung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditStammdaten"
        Me.panFuss.ResumeLayout(False)
        Me.panKulturenEinzeln.ResumeLayout(False)
        Me.panKulturenEinzeln.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLoeschen.ResumeLayout(False)
        Me.panLoeschen.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGruppe.ResumeLayout(False)
        Me.panGruppe.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMaterialEinzeln.ResumeLayout(False)
        Me.panMaterialEinzeln.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panStandorteEinzeln.ResumeLayout(False)
        Me.panStandorteEinzeln.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPersonalEinzeln.ResumeLayout(False)
        Me.panPersonalEinzeln.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTaetigkeitenEinzeln.ResumeLayout(False)
        Me.panTaetigkeitenEinzeln.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
