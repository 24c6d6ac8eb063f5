<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaDatenAuswertung01a
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaDatenAuswertung01a))
        Dim ExcelZusatzInfos1 As Tabelle.ExcelZusatzInfos = New Tabelle.ExcelZusatzInfos()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.cmdExcel = New System.Windows.Forms.Button()
        Me.cmdNeueAuswahl = New System.Windows.Forms.Button()
        Me.panAnzeigeDaten = New System.Windows.Forms.Panel()
        Me.btbAnzeige = New Tabelle.Tabelle()
        Me.panAnzeigeAuswahl = New System.Windows.Forms.Panel()
        Me.panMaterial = New System.Windows.Forms.Panel()
        Me.picMaterialRunter = New System.Windows.Forms.PictureBox()
        Me.picMaterialRauf = New System.Windows.Forms.PictureBox()
        Me.lstMaterial = New System.Windows.Forms.ListBox()
        Me.lblTitelMaterial = New System.Windows.Forms.Label()
        Me.panTaetigkeiten = New System.Windows.Forms.Panel()
        Me.picTaetigkeitenRunter = New System.Windows.Forms.PictureBox()
        Me.picTaetigkeitenRauf = New System.Windows.Forms.PictureBox()
        Me.lstTaetigkeiten = New System.Windows.Forms.ListBox()
        Me.lblTitelTaetigkeiten = New System.Windows.Forms.Label()
        Me.panStandorte = New System.Windows.Forms.Panel()
        Me.picStandorteRunter = New System.Windows.Forms.PictureBox()
        Me.picStandorteRauf = New System.Windows.Forms.PictureBox()
        Me.lstStandorte = New System.Windows.Forms.ListBox()
        Me.lblTitelStandorte = New System.Windows.Forms.Label()
        Me.panKulturen = New System.Windows.Forms.Panel()
        Me.lblTitelKulturen = New System.Windows.Forms.Label()
        Me.picKulturenRunter = New System.Windows.Forms.PictureBox()
        Me.picKulturenRauf = New System.Windows.Forms.PictureBox()
        Me.lstKulturen = New System.Windows.Forms.ListBox()
        Me.panPersonal = New System.Windows.Forms.Panel()
        Me.picPersonalRunter = New System.Windows.Forms.PictureBox()
        Me.picPersonalRauf = New System.Windows.Forms.PictureBox()
        Me.lstPersonal = New System.Windows.Forms.ListBox()
        Me.lblTitelPersonal = New System.Windows.Forms.Label()
        Me.panDatum = New System.Windows.Forms.Panel()
        Me.picDatumRunter = New System.Windows.Forms.PictureBox()
        Me.picDatumRauf = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDatumEnde = New System.Windows.Forms.Label()
        Me.lblDatumAnfang = New System.Windows.Forms.Label()
        Me.lblZeitraum = New System.Windows.Forms.Label()
        Me.cmdAktualisieren = New System.Windows.Forms.Button()
        Me.panButtons = New System.Windows.Forms.Panel()
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panMitte = New System.Windows.Forms.Panel()
        Me.panAnzeigeDaten.SuspendLayout()
        CType(Me.btbAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panAnzeigeAuswahl.SuspendLayout()
        Me.panMaterial.SuspendLayout()
        CType(Me.picMaterialRunter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMaterialRauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTaetigkeiten.SuspendLayout()
        CType(Me.picTaetigkeitenRunter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTaetigkeitenRauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panStandorte.SuspendLayout()
        CType(Me.picStandorteRunter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStandorteRauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKulturen.SuspendLayout()
        CType(Me.picKulturenRunter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKulturenRauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPersonal.SuspendLayout()
        CType(Me.picPersonalRunter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPersonalRauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDatum.SuspendLayout()
        CType(Me.picDatumRunter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDatumRauf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panButtons.SuspendLayout()
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panMitte.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.cmdSchliessen, "cmdSchliessen")
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        Me.cmdExcel.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdExcel.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdExcel, "cmdExcel")
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdNeueAuswahl
        '
        Me.cmdNeueAuswahl.BackColor = System.Drawing.Color.Coral
        resources.ApplyResources(Me.cmdNeueAuswahl, "cmdNeueAuswahl")
        Me.cmdNeueAuswahl.Name = "cmdNeueAuswahl"
        Me.cmdNeueAuswahl.UseVisualStyleBackColor = False
        '
        'panAnzeigeDaten
        '
        Me.panAnzeigeDaten.Controls.Add(Me.btbAnzeige)
        resources.ApplyResources(Me.panAnzeigeDaten, "panAnzeigeDaten")
        Me.panAnzeigeDaten.Name = "panAnzeigeDaten"
        '
        'btbAnzeige
        '
        Me.btbAnzeige.AllowUserToAddRows = False
        Me.btbAnzeige.AllowUserToDeleteRows = False
        Me.btbAnzeige.AllowUserToResizeColumns = False
        Me.btbAnzeige.AllowUserToResizeRows = False
        Me.btbAnzeige.AnzahlMarkierterZeilen = 0
        Me.btbAnzeige.AnzahlSpalten = 0
        Me.btbAnzeige.AnzahlZeilen = 0
        Me.btbAnzeige.AnzeigenZeilenUeberschrift = False
        Me.btbAnzeige.BackgroundColor = System.Drawing.SystemColors.Control
        Me.btbAnzeige.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.btbAnzeige.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.btbAnzeige.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.btbAnzeige.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.btbAnzeige.FesteSpaltenBreite = 150
        Me.btbAnzeige.KontextMenuesAn = False
        Me.btbAnzeige.KorrekturModus = False
        resources.ApplyResources(Me.btbAnzeige, "btbAnzeige")
        Me.btbAnzeige.ModusFesteSpaltenBreite = False
        Me.btbAnzeige.Name = "btbAnzeige"
        Me.btbAnzeige.ReadOnly = True
        Me.btbAnzeige.RowHeadersVisible = False
        Me.btbAnzeige.Schriftart_Ueberschrift = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btbAnzeige.Schriftart_ZeilenUeberschrift = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btbAnzeige.Schriftart_Zellen = New System.Drawing.Font("Arial", 9.0!)
        Me.btbAnzeige.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.btbAnzeige.ZeilenUeberschriftBreite = 150
        ExcelZusatzInfos1.AnzahlZusatzInfos = 0
        Me.btbAnzeige.Zusatzinfos = ExcelZusatzInfos1
        '
        'panAnzeigeAuswahl
        '
        Me.panAnzeigeAuswahl.BackColor = System.Drawing.SystemColors.Control
        Me.panAnzeigeAuswahl.Controls.Add(Me.panMaterial)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panTaetigkeiten)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panStandorte)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panKulturen)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panPersonal)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panDatum)
        resources.ApplyResources(Me.panAnzeigeAuswahl, "panAnzeigeAuswahl")
        Me.panAnzeigeAuswahl.Name = "panAnzeigeAuswahl"
        '
        'panMaterial
        '
        Me.panMaterial.Controls.Add(Me.picMaterialRunter)
        Me.panMaterial.Controls.Add(Me.picMaterialRauf)
        Me.panMaterial.Controls.Add(Me.lstMaterial)
        Me.panMaterial.Controls.Add(Me.lblTitelMaterial)
        resources.ApplyResources(Me.panMaterial, "panMaterial")
        Me.panMaterial.Name = "panMaterial"
        '
        'picMaterialRunter
        '
        Me.picMaterialRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMaterialRunter.Image = My.Resources.Resources.unten_2
        resources.ApplyResources(Me.picMaterialRunter, "picMaterialRunter")
        Me.picMaterialRunter.Name = "picMaterialRunter"
        Me.picMaterialRunter.TabStop = False
        '
        'picMaterialRauf
        '
        Me.picMaterialRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMaterialRauf.Image = My.Resources.Resources.oben_2
        resources.ApplyResources(Me.picMaterialRauf, "picMaterialRauf")
        Me.picMaterialRauf.Name = "picMaterialRauf"
        Me.picMaterialRauf.TabStop = False
        '
        'lstMaterial
        '
        Me.lstMaterial.FormattingEnabled = True
        resources.ApplyResources(Me.lstMaterial, "lstMaterial")
        Me.lstMaterial.Items.AddRange(New Object() {resources.GetString("lstMaterial.Items"), resources.GetString("lstMaterial.Items1")})
        Me.lstMaterial.Name = "lstMaterial"
        Me.lstMaterial.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'lblTitelMaterial
        '
        resources.ApplyResources(Me.lblTitelMaterial, "lblTitelMaterial")
        Me.lblTitelMaterial.Name = "lblTitelMaterial"
        '
        'panTaetigkeiten
        '
        Me.panTaetigkeiten.Controls.Add(Me.picTaetigkeitenRunter)
        Me.panTaetigkeiten.Controls.Add(Me.picTaetigkeitenRauf)
        Me.panTaetigkeiten.Controls.Add(Me.lstTaetigkeiten)
        Me.panTaetigkeiten.Controls.Add(Me.lblTitelTaetigkeiten)
        resources.ApplyResources(Me.panTaetigkeiten, "panTaetigkeiten")
        Me.panTaetigkeiten.Name = "panTaetigkeiten"
        '
        'picTaetigkeitenRunter
        '
        Me.picTaetigkeitenRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTaetigkeitenRunter.Image = My.Resources.Resources.unten_2
        resources.ApplyResources(Me.picTaetigkeitenRunter, "picTaetigkeitenRunter")
        Me.picTaetigkeitenRunter.Name = "picTaetigkeitenRunter"
        Me.picTaetigkeitenRunter.TabStop = False
        '
        'picTaetigkeitenRauf
        '
        Me.picTaetigkeitenRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTaetigkeitenRauf.Image = My.Resources.Resources.oben_2
        resources.ApplyResources(Me.picTaetigkeitenRauf, "picTaetigkeitenRauf")
        Me.picTaetigkeitenRauf.Name = "picTaetigkeitenRauf"
        Me.picTaetigkeitenRauf.TabStop = False
        '
        'lstTaetigkeiten
        '
        Me.lstTaetigkeiten.FormattingEnabled = True
        resources.ApplyResources(Me.lstTaetigkeiten, "lstTaetigkeiten")
        Me.lstTaetigkeiten.Items.AddRange(New Object() {resources.GetString("lstTaetigkeiten.Items"), resources.GetString("lstTaetigkeiten.Items1")})
        Me.lstTaetigkeiten.Name = "lstTaetigkeiten"
        Me.lstTaetigkeiten.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'lblTitelTaetigkeiten
        '
        resources.ApplyResources(Me.lblTitelTaetigkeiten, "lblTitelTaetigkeiten")
        Me.lblTitelTaetigkeiten.Name = "lblTitelTaetigkeiten"
        '
        'panStandorte
        '
        Me.panStandorte.Controls.Add(Me.picStandorteRunter)
        Me.panStandorte.Controls.Add(Me.picStandorteRauf)
        Me.panStandorte.Controls.Add(Me.lstStandorte)
        Me.panStandorte.Controls.Add(Me.lblTitelStandorte)
        resources.ApplyResources(Me.panStandorte, "panStandorte")
        Me.panStandorte.Name = "panStandorte"
        '
        'picStandorteRunter
        '
        Me.picStandorteRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStandorteRunter.Image = My.Resources.Resources.unten_2
        resources.ApplyResources(Me.picStandorteRunter, "picStandorteRunter")
        Me.picStandorteRunter.Name = "picStandorteRunter"
        Me.picStandorteRunter.TabStop = False
        '
        'picStandorteRauf
        '
        Me.picStandorteRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStandorteRauf.Image = My.Resources.Resources.oben_2
        resources.ApplyResources(Me.picStandorteRauf, "picStandorteRauf")
        Me.picStandorteRauf.Name = "picStandorteRauf"
        Me.picStandorteRauf.TabStop = False
        '
        'lstStandorte
        '
        Me.lstStandorte.FormattingEnabled = True
        resources.ApplyResources(Me.lstStandorte, "lstStandorte")
        Me.lstStandorte.Items.AddRange(New Object() {resources.GetString("lstStandorte.Items"), resources.GetString("lstStandorte.Items1")})
        Me.lstStandorte.Name = "lstStandorte"
        Me.lstStandorte.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'lblTitelStandorte
        '
        resources.ApplyResources(Me.lblTitelStandorte, "lblTitelStandorte")
        Me.lblTitelStandorte.Name = "lblTitelStandorte"
        '
        'panKulturen
        '
        Me.panKulturen.Controls.Add(Me.lblTitelKulturen)
        Me.panKulturen.Controls.Add(Me.picKulturenRunter)
        Me.panKulturen.Controls.Add(Me.picKulturenRauf)
        Me.panKulturen.Controls.Add(Me.lstKulturen)
        resources.ApplyResources(Me.panKulturen, "panKulturen")
        Me.panKulturen.Name = "panKulturen"
        '
        'lblTitelKulturen
        '
        resources.ApplyResources(Me.lblTitelKulturen, "lblTitelKulturen")
        Me.lblTitelKulturen.Name = "lblTitelKulturen"
        '
        'picKulturenRunter
        '
        Me.picKulturenRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKulturenRunter.Image = My.Resources.Resources.unten_2
        resources.ApplyResources(Me.picKulturenRunter, "picKulturenRunter")
        Me.picKulturenRunter.Name = "picKulturenRunter"
        Me.picKulturenRunter.TabStop = False
        '
        'picKulturenRauf
        '
        Me.picKulturenRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKulturenRauf.Image = My.Resources.Resources.oben_2
        resources.ApplyResources(Me.picKulturenRauf, "picKulturenRauf")
        Me.picKulturenRauf.Name = "picKulturenRauf"
        Me.picKulturenRauf.TabStop = False
        '
        'lstKulturen
        '
        Me.lstKulturen.FormattingEnabled = True
        resources.ApplyResources(Me.lstKulturen, "lstKulturen")
        Me.lstKulturen.Items.AddRange(New Object() {resources.GetString("lstKulturen.Items"), resources.GetString("lstKulturen.Items1")})
        Me.lstKulturen.Name = "lstKulturen"
        Me.lstKulturen.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'panPersonal
        '
        Me.panPersonal.Controls.Add(Me.picPersonalRunter)
        Me.panPersonal.Controls.Add(Me.picPersonalRauf)
        Me.panPersonal.Controls.Add(Me.lstPersonal)
        Me.panPersonal.Controls.Add(Me.lblTitelPersonal)
        resources.ApplyResources(Me.panPersonal, "panPersonal")
        Me.panPersonal.Name = "panPersonal"
        '
        'picPersonalRunter
        '
        Me.picPersonalRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPersonalRunter.Image = My.Resources.Resources.unten_2
        resources.ApplyResources(Me.picPersonalRunter, "picPersonalRunter")
        Me.picPersonalRunter.Name = "picPersonalRunter"
        Me.picPersonalRunter.TabStop = False
        '
        'picPersonalRauf
        '
        Me.picPersonalRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPersonalRauf.Image = My.Resources.Resources.oben_2
        resources.ApplyResources(Me.picPersonalRauf, "picPersonalRauf")
        Me.picPersonalRauf.Name = "picPersonalRauf"
        Me.picPersonalRauf.TabStop = False
        '
        'lstPersonal
        '
        Me.lstPersonal.FormattingEnabled = True
        resources.ApplyResources(Me.lstPersonal, "lstPersonal")
        Me.lstPersonal.Items.AddRange(New Object() {resources.GetString("lstPersonal.Items"), resources.GetString("lstPersonal.Items1")})
        Me.lstPersonal.Name = "lstPersonal"
        Me.lstPersonal.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'lblTitelPersonal
        '
        resources.ApplyResources(Me.lblTitelPersonal, "lblTitelPersonal")
        Me.lblTitelPersonal.Name = "lblTitelPersonal"
        '
        'panDatum
        '
        Me.panDatum.Controls.Add(Me.picDatumRunter)
        Me.panDatum.Controls.Add(Me.picDatumRauf)
        Me.panDatum.Controls.Add(Me.Label9)
        Me.panDatum.Controls.Add(Me.lblDatumEnde)
        Me.panDatum.Controls.Add(Me.lblDatumAnfang)
        Me.panDatum.Controls.Add(Me.lblZeitraum)
        resources.ApplyResources(Me.panDatum, "panDatum")
        Me.panDatum.Name = "panDatum"
        '
        'picDatumRunter
        '
        Me.picDatumRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDatumRunter.Image = My.Resources.Resources.unten_2
        resources.ApplyResources(Me.picDatumRunter, "picDatumRunter")
        Me.picDatumRunter.Name = "picDatumRunter"
        Me.picDatumRunter.TabStop = False
        '
        'picDatumRauf
        '
        Me.picDatumRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDatumRauf.Image = My.Resources.Resources.oben_2
        resources.ApplyResources(Me.picDatumRauf, "picDatumRauf")
        Me.picDatumRauf.Name = "picDatumRauf"
        Me.picDatumRauf.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'lblDatumEnde
        '
        resources.ApplyResources(Me.lblDatumEnde, "lblDatumEnde")
        Me.lblDatumEnde.BackColor = System.Drawing.Color.White
        Me.lblDatumEnde.Name = "lblDatumEnde"
        '
        'lblDatumAnfang
        '
        resources.ApplyResources(Me.lblDatumAnfang, "lblDatumAnfang")
        Me.lblDatumAnfang.BackColor = System.Drawing.Color.White
        Me.lblDatumAnfang.Name = "lblDatumAnfang"
        '
        'lblZeitraum
        '
        resources.ApplyResources(Me.lblZeitraum, "lblZeitraum")
        Me.lblZeitraum.Name = "lblZeitraum"
        '
        'cmdAktualisieren
        '
        resources.ApplyResources(Me.cmdAktualisieren, "cmdAktualisieren")
        Me.cmdAktualisieren.Name = "cmdAktualisieren"
        Me.cmdAktualisieren.UseVisualStyleBackColor = True
        '
        'panButtons
        '
        Me.panButtons.Controls.Add(Me.cmdSchliessen)
        Me.panButtons.Controls.Add(Me.cmdExcel)
        Me.panButtons.Controls.Add(Me.cmdNeueAuswahl)
        Me.panButtons.Controls.Add(Me.cmdAktualisieren)
        resources.ApplyResources(Me.panButtons, "panButtons")
        Me.panButtons.Name = "panButtons"
        '
        'panKopf
        '
        Me.panKopf.BackColor = System.Drawing.SystemColors.Control
        Me.panKopf.Controls.Add(Me.panDBInfo)
        Me.panKopf.Controls.Add(Me.lblUeberschrift)
        resources.ApplyResources(Me.panKopf, "panKopf")
        Me.panKopf.Name = "panKopf"
        '
        'panDBInfo
        '
        Me.panDBInfo.BackColor = System.Drawing.Color.Red
        Me.panDBInfo.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.panDBInfo, "panDBInfo")
        Me.panDBInfo.Name = "panDBInfo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblUeberschrift
        '
        resources.ApplyResources(Me.lblUeberschrift, "lblUeberschrift")
        Me.lblUeberschrift.Name = "lblUeberschrift"
        '
        'panMitte
        '
        Me.panMitte.Controls.Add(Me.panAnzeigeAuswahl)
        Me.panMitte.Controls.Add(Me.panButtons)
        resources.ApplyResources(Me.panMitte, "panMitte")
        Me.panMitte.Name = "panMitte"
        '
        'BeTaDatenAuswertung01a
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panMitte)
        Me.Controls.Add(Me.panAnzeigeDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaDatenAuswertung01a"
        Me.panAnzeigeDaten.ResumeLayout(False)
        CType(Me.btbAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panAnzeigeAuswahl.ResumeLayout(False)
        Me.panMaterial.ResumeLayout(False)
        Me.panMaterial.PerformLayout()
        CType(Me.picMaterialRunter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMaterialRauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTaetigkeiten.ResumeLayout(False)
        Me.panTaetigkeiten.PerformLayout()
        CType(Me.picTaetigkeitenRunter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTaetigkeitenRauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panStandorte.ResumeLayout(False)
        Me.panStandorte.PerformLayout()
        CType(Me.picStandorteRunter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStandorteRauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKulturen.ResumeLayout(False)
        CType(Me.picKulturenRunter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKulturenRauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPersonal.ResumeLayout(False)
        Me.panPersonal.PerformLayout()
        CType(Me.picPersonalRunter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPersonalRauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDatum.ResumeLayout(False)
        Me.panDatum.PerformLayout()
        CType(Me.picDatumRunter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDatumRauf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panButtons.ResumeLayout(False)
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panDBInfo.PerformLayout()
        Me.panMitte.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents cmdExcel As System.Windows.Forms.Button
    Friend WithEvents cmdNeueAuswahl As System.Windows.Forms.Button
    Friend WithEvents panAnzeigeDaten As System.Windows.Forms.Panel
    Friend WithEvents panAnzeigeAuswahl As System.Windows.Forms.Panel
    Friend WithEvents cmdAktualisieren As System.Windows.Forms.Button
    Friend WithEvents panButtons As System.Windows.Forms.Panel
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panMitte As System.Windows.Forms.Panel
    Friend WithEvents panPersonal As System.Windows.Forms.Panel
    Friend WithEvents panDatum As System.Windows.Forms.Panel
    Friend WithEvents lstPersonal As System.Windows.Forms.ListBox
    Friend WithEvents lblTitelPersonal As System.Windows.Forms.Label
    Friend WithEvents picPersonalRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picPersonalRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lblZeitraum As System.Windows.Forms.Label
    Friend WithEvents panTaetigkeiten As System.Windows.Forms.Panel
    Friend WithEvents picTaetigkeitenRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picTaetigkeitenRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstTaetigkeiten As System.Windows.Forms.ListBox
    Friend WithEvents lblTitelTaetigkeiten As System.Windows.Forms.Label
    Friend WithEvents panStandorte As System.Windows.Forms.Panel
    Friend WithEvents picStandorteRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picStandorteRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstStandorte As System.Windows.Forms.ListBox
    Friend WithEvents lblTitelStandorte As System.Windows.Forms.Label
    Friend WithEvents panKulturen As System.Windows.Forms.Panel
    Friend WithEvents picKulturenRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picKulturenRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstKulturen As System.Windows.Forms.ListBox
    Friend WithEvents lblTitelKulturen As System.Windows.Forms.Label
    Friend WithEvents panMaterial As System.Windows.Forms.Panel
    Friend WithEvents picMaterialRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picMaterialRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstMaterial As System.Windows.Forms.ListBox
    Friend WithEvents lblTitelMaterial As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDatumEnde As System.Windows.Forms.Label
    Friend WithEvents lblDatumAnfang As System.Windows.Forms.Label
    Friend WithEvents picDatumRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picDatumRauf As System.Windows.Forms.PictureBox
    Friend WithEvents btbAnzeige As Tabelle.Tabelle
End Class
