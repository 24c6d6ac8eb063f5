<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BetaDatenKorrektur01a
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BetaDatenKorrektur01a))
        Dim ExcelZusatzInfos1 As Global.Tabelle.ExcelZusatzInfos = New Global.Tabelle.ExcelZusatzInfos()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.cmdExcel = New System.Windows.Forms.Button()
        Me.cmdNeueAuswahl = New System.Windows.Forms.Button()
        Me.panAnzeigeDaten = New System.Windows.Forms.Panel()
        Me.btbAnzeige = New Tabelle.Tabelle()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.panAnzeigeAuswahl = New System.Windows.Forms.Panel()
        Me.panMaterial = New System.Windows.Forms.Panel()
        Me.picMaterialRunter = New System.Windows.Forms.PictureBox()
        Me.picMaterialRauf = New System.Windows.Forms.PictureBox()
        Me.lstMaterial = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panTaetigkeiten = New System.Windows.Forms.Panel()
        Me.picTaetigkeitenRunter = New System.Windows.Forms.PictureBox()
        Me.picTaetigkeitenRauf = New System.Windows.Forms.PictureBox()
        Me.lstTaetigkeiten = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panStandorte = New System.Windows.Forms.Panel()
        Me.picStandorteRunter = New System.Windows.Forms.PictureBox()
        Me.picStandorteRauf = New System.Windows.Forms.PictureBox()
        Me.lstStandorte = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panKulturen = New System.Windows.Forms.Panel()
        Me.picKulturenRunter = New System.Windows.Forms.PictureBox()
        Me.picKulturenRauf = New System.Windows.Forms.PictureBox()
        Me.lstKulturen = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panPersonal = New System.Windows.Forms.Panel()
        Me.picPersonalRunter = New System.Windows.Forms.PictureBox()
        Me.picPersonalRauf = New System.Windows.Forms.PictureBox()
        Me.lstPersonal = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panDatum = New System.Windows.Forms.Panel()
        Me.picDatumRunter = New System.Windows.Forms.PictureBox()
        Me.picDatumRauf = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDatumEnde = New System.Windows.Forms.Label()
        Me.lblDatumAnfang = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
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
        resources.ApplyResources(Me.cmdSchliessen, "cmdSchliessen")
        Me.cmdSchliessen.BackColor = System.Drawing.Color.Red
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        resources.ApplyResources(Me.cmdExcel, "cmdExcel")
        Me.cmdExcel.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdExcel.ForeColor = System.Drawing.Color.White
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'cmdNeueAuswahl
        '
        resources.ApplyResources(Me.cmdNeueAuswahl, "cmdNeueAuswahl")
        Me.cmdNeueAuswahl.BackColor = System.Drawing.Color.Coral
        Me.cmdNeueAuswahl.Name = "cmdNeueAuswahl"
        Me.cmdNeueAuswahl.UseVisualStyleBackColor = False
        '
        'panAnzeigeDaten
        '
        resources.ApplyResources(Me.panAnzeigeDaten, "panAnzeigeDaten")
        Me.panAnzeigeDaten.Controls.Add(Me.btbAnzeige)
        Me.panAnzeigeDaten.Controls.Add(Me.lblHinweis)
        Me.panAnzeigeDaten.Controls.Add(Me.cmdLoeschen)
        Me.panAnzeigeDaten.Name = "panAnzeigeDaten"
        '
        'btbAnzeige
        '
        resources.ApplyResources(Me.btbAnzeige, "btbAnzeige")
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
        'lblHinweis
        '
        resources.ApplyResources(Me.lblHinweis, "lblHinweis")
        Me.lblHinweis.Name = "lblHinweis"
        '
        'cmdLoeschen
        '
        resources.ApplyResources(Me.cmdLoeschen, "cmdLoeschen")
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = True
        '
        'panAnzeigeAuswahl
        '
        resources.ApplyResources(Me.panAnzeigeAuswahl, "panAnzeigeAuswahl")
        Me.panAnzeigeAuswahl.BackColor = System.Drawing.SystemColors.Control
        Me.panAnzeigeAuswahl.Controls.Add(Me.panMaterial)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panTaetigkeiten)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panStandorte)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panKulturen)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panPersonal)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panDatum)
        Me.panAnzeigeAuswahl.Name = "panAnzeigeAuswahl"
        '
        'panMaterial
        '
        resources.ApplyResources(Me.panMaterial, "panMaterial")
        Me.panMaterial.Controls.Add(Me.picMaterialRunter)
        Me.panMaterial.Controls.Add(Me.picMaterialRauf)
        Me.panMaterial.Controls.Add(Me.lstMaterial)
        Me.panMaterial.Controls.Add(Me.Label7)
        Me.panMaterial.Name = "panMaterial"
        '
        'picMaterialRunter
        '
        resources.ApplyResources(Me.picMaterialRunter, "picMaterialRunter")
        Me.picMaterialRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMaterialRunter.Image = My.Resources.Resources.unten_2
        Me.picMaterialRunter.Name = "picMaterialRunter"
        Me.picMaterialRunter.TabStop = False
        '
        'picMaterialRauf
        '
        resources.ApplyResources(Me.picMaterialRauf, "picMaterialRauf")
        Me.picMaterialRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMaterialRauf.Image = My.Resources.Resources.oben_2
        Me.picMaterialRauf.Name = "picMaterialRauf"
        Me.picMaterialRauf.TabStop = False
        '
        'lstMaterial
        '
        resources.ApplyResources(Me.lstMaterial, "lstMaterial")
        Me.lstMaterial.FormattingEnabled = True
        Me.lstMaterial.Items.AddRange(New Object() {resources.GetString("lstMaterial.Items"), resources.GetString("lstMaterial.Items1")})
        Me.lstMaterial.Name = "lstMaterial"
        Me.lstMaterial.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'panTaetigkeiten
        '
        resources.ApplyResources(Me.panTaetigkeiten, "panTaetigkeiten")
        Me.panTaetigkeiten.Controls.Add(Me.picTaetigkeitenRunter)
        Me.panTaetigkeiten.Controls.Add(Me.picTaetigkeitenRauf)
        Me.panTaetigkeiten.Controls.Add(Me.lstTaetigkeiten)
        Me.panTaetigkeiten.Controls.Add(Me.Label6)
        Me.panTaetigkeiten.Name = "panTaetigkeiten"
        '
        'picTaetigkeitenRunter
        '
        resources.ApplyResources(Me.picTaetigkeitenRunter, "picTaetigkeitenRunter")
        Me.picTaetigkeitenRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTaetigkeitenRunter.Image = My.Resources.Resources.unten_2
        Me.picTaetigkeitenRunter.Name = "picTaetigkeitenRunter"
        Me.picTaetigkeitenRunter.TabStop = False
        '
        'picTaetigkeitenRauf
        '
        resources.ApplyResources(Me.picTaetigkeitenRauf, "picTaetigkeitenRauf")
        Me.picTaetigkeitenRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTaetigkeitenRauf.Image = My.Resources.Resources.oben_2
        Me.picTaetigkeitenRauf.Name = "picTaetigkeitenRauf"
        Me.picTaetigkeitenRauf.TabStop = False
        '
        'lstTaetigkeiten
        '
        resources.ApplyResources(Me.lstTaetigkeiten, "lstTaetigkeiten")
        Me.lstTaetigkeiten.FormattingEnabled = True
        Me.lstTaetigkeiten.Items.AddRange(New Object() {resources.GetString("lstTaetigkeiten.Items"), resources.GetString("lstTaetigkeiten.Items1")})
        Me.lstTaetigkeiten.Name = "lstTaetigkeiten"
        Me.lstTaetigkeiten.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'panStandorte
        '
        resources.ApplyResources(Me.panStandorte, "panStandorte")
        Me.panStandorte.Controls.Add(Me.picStandorteRunter)
        Me.panStandorte.Controls.Add(Me.picStandorteRauf)
        Me.panStandorte.Controls.Add(Me.lstStandorte)
        Me.panStandorte.Controls.Add(Me.Label4)
        Me.panStandorte.Name = "panStandorte"
        '
        'picStandorteRunter
        '
        resources.ApplyResources(Me.picStandorteRunter, "picStandorteRunter")
        Me.picStandorteRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStandorteRunter.Image = My.Resources.Resources.unten_2
        Me.picStandorteRunter.Name = "picStandorteRunter"
        Me.picStandorteRunter.TabStop = False
        '
        'picStandorteRauf
        '
        resources.ApplyResources(Me.picStandorteRauf, "picStandorteRauf")
        Me.picStandorteRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStandorteRauf.Image = My.Resources.Resources.oben_2
        Me.picStandorteRauf.Name = "picStandorteRauf"
        Me.picStandorteRauf.TabStop = False
        '
        'lstStandorte
        '
        resources.ApplyResources(Me.lstStandorte, "lstStandorte")
        Me.lstStandorte.FormattingEnabled = True
        Me.lstStandorte.Items.AddRange(New Object() {resources.GetString("lstStandorte.Items"), resources.GetString("lstStandorte.Items1")})
        Me.lstStandorte.Name = "lstStandorte"
        Me.lstStandorte.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'panKulturen
        '
        resources.ApplyResources(Me.panKulturen, "panKulturen")
        Me.panKulturen.Controls.Add(Me.picKulturenRunter)
        Me.panKulturen.Controls.Add(Me.picKulturenRauf)
        Me.panKulturen.Controls.Add(Me.lstKulturen)
        Me.panKulturen.Controls.Add(Me.Label3)
        Me.panKulturen.Name = "panKulturen"
        '
        'picKulturenRunter
        '
        resources.ApplyResources(Me.picKulturenRunter, "picKulturenRunter")
        Me.picKulturenRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKulturenRunter.Image = My.Resources.Resources.unten_2
        Me.picKulturenRunter.Name = "picKulturenRunter"
        Me.picKulturenRunter.TabStop = False
        '
        'picKulturenRauf
        '
        resources.ApplyResources(Me.picKulturenRauf, "picKulturenRauf")
        Me.picKulturenRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKulturenRauf.Image = My.Resources.Resources.oben_2
        Me.picKulturenRauf.Name = "picKulturenRauf"
        Me.picKulturenRauf.TabStop = False
        '
        'lstKulturen
        '
        resources.ApplyResources(Me.lstKulturen, "lstKulturen")
        Me.lstKulturen.FormattingEnabled = True
        Me.lstKulturen.Items.AddRange(New Object() {resources.GetString("lstKulturen.Items"), resources.GetString("lstKulturen.Items1")})
        Me.lstKulturen.Name = "lstKulturen"
        Me.lstKulturen.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'panPersonal
        '
        resources.ApplyResources(Me.panPersonal, "panPersonal")
        Me.panPersonal.Controls.Add(Me.picPersonalRunter)
        Me.panPersonal.Controls.Add(Me.picPersonalRauf)
        Me.panPersonal.Controls.Add(Me.lstPersonal)
        Me.panPersonal.Controls.Add(Me.Label1)
        Me.panPersonal.Name = "panPersonal"
        '
        'picPersonalRunter
        '
        resources.ApplyResources(Me.picPersonalRunter, "picPersonalRunter")
        Me.picPersonalRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPersonalRunter.Image = My.Resources.Resources.unten_2
        Me.picPersonalRunter.Name = "picPersonalRunter"
        Me.picPersonalRunter.TabStop = False
        '
        'picPersonalRauf
        '
        resources.ApplyResources(Me.picPersonalRauf, "picPersonalRauf")
        Me.picPersonalRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPersonalRauf.Image = My.Resources.Resources.oben_2
        Me.picPersonalRauf.Name = "picPersonalRauf"
        Me.picPersonalRauf.TabStop = False
        '
        'lstPersonal
        '
        resources.ApplyResources(Me.lstPersonal, "lstPersonal")
        Me.lstPersonal.FormattingEnabled = True
        Me.lstPersonal.Items.AddRange(New Object() {resources.GetString("lstPersonal.Items"), resources.GetString("lstPersonal.Items1")})
        Me.lstPersonal.Name = "lstPersonal"
        Me.lstPersonal.SelectionMode = System.Windows.Forms.SelectionMode.None
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'panDatum
        '
        resources.ApplyResources(Me.panDatum, "panDatum")
        Me.panDatum.Controls.Add(Me.picDatumRunter)
        Me.panDatum.Controls.Add(Me.picDatumRauf)
        Me.panDatum.Controls.Add(Me.Label9)
        Me.panDatum.Controls.Add(Me.lblDatumEnde)
        Me.panDatum.Controls.Add(Me.lblDatumAnfang)
        Me.panDatum.Controls.Add(Me.Label2)
        Me.panDatum.Name = "panDatum"
        '
        'picDatumRunter
        '
        resources.ApplyResources(Me.picDatumRunter, "picDatumRunter")
        Me.picDatumRunter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDatumRunter.Image = My.Resources.Resources.unten_2
        Me.picDatumRunter.Name = "picDatumRunter"
        Me.picDatumRunter.TabStop = False
        '
        'picDatumRauf
        '
        resources.ApplyResources(Me.picDatumRauf, "picDatumRauf")
        Me.picDatumRauf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDatumRauf.Image = My.Resources.Resources.oben_2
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmdAktualisieren
        '
        resources.ApplyResources(Me.cmdAktualisieren, "cmdAktualisieren")
        Me.cmdAktualisieren.Name = "cmdAktualisieren"
        Me.cmdAktualisieren.UseVisualStyleBackColor = True
        '
        'panButtons
        '
        resources.ApplyResources(Me.panButtons, "panButtons")
        Me.panButtons.Controls.Add(Me.cmdSchliessen)
        Me.panButtons.Controls.Add(Me.cmdExcel)
        Me.panButtons.Controls.Add(Me.cmdNeueAuswahl)
        Me.panButtons.Controls.Add(Me.cmdAktualisieren)
        Me.panButtons.Name = "panButtons"
        '
        'panKopf
        '
        resources.ApplyResources(Me.panKopf, "panKopf")
        Me.panKopf.BackColor = System.Drawing.SystemColors.Control
        Me.panKopf.Controls.Add(Me.panDBInfo)
        Me.panKopf.Controls.Add(Me.lblUeberschrift)
        Me.panKopf.Name = "panKopf"
        '
        'panDBInfo
        '
        resources.ApplyResources(Me.panDBInfo, "panDBInfo")
        Me.panDBInfo.BackColor = System.Drawing.Color.Red
        Me.panDBInfo.Controls.Add(Me.Label5)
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
        resources.ApplyResources(Me.panMitte, "panMitte")
        Me.panMitte.Controls.Add(Me.panAnzeigeAuswahl)
        Me.panMitte.Controls.Add(Me.panButtons)
        Me.panMitte.Name = "panMitte"
        '
        'BetaDatenKorrektur01a
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panMitte)
        Me.Controls.Add(Me.panAnzeigeDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BetaDatenKorrektur01a"
        Me.panAnzeigeDaten.ResumeLayout(False)
        Me.panAnzeigeDaten.PerformLayout()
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
        Me.panKulturen.PerformLayout()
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picPersonalRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picPersonalRauf As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panTaetigkeiten As System.Windows.Forms.Panel
    Friend WithEvents picTaetigkeitenRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picTaetigkeitenRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstTaetigkeiten As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents panStandorte As System.Windows.Forms.Panel
    Friend WithEvents picStandorteRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picStandorteRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstStandorte As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents panKulturen As System.Windows.Forms.Panel
    Friend WithEvents picKulturenRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picKulturenRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstKulturen As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panMaterial As System.Windows.Forms.Panel
    Friend WithEvents picMaterialRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picMaterialRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lstMaterial As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDatumEnde As System.Windows.Forms.Label
    Friend WithEvents lblDatumAnfang As System.Windows.Forms.Label
    Friend WithEvents picDatumRunter As System.Windows.Forms.PictureBox
    Friend WithEvents picDatumRauf As System.Windows.Forms.PictureBox
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents btbAnzeige As Tabelle.Tabelle
End Class
