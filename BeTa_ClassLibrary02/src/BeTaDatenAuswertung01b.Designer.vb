<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaDatenAuswertung01b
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaDatenAuswertung01b))
        Dim ExcelZusatzInfos1 As Tabelle.ExcelZusatzInfos = New Tabelle.ExcelZusatzInfos()
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panAnzeigeDaten = New System.Windows.Forms.Panel()
        Me.btbAnzeige = New Tabelle.Tabelle()
        Me.panFortschritt = New System.Windows.Forms.Panel()
        Me.cmdBerechnungAbbrechen = New System.Windows.Forms.Button()
        Me.lblFortschritt = New System.Windows.Forms.Label()
        Me.prbFortschritt = New System.Windows.Forms.ProgressBar()
        Me.panMitte = New System.Windows.Forms.Panel()
        Me.panAnzeigeAuswahl = New System.Windows.Forms.Panel()
        Me.panButtons = New System.Windows.Forms.Panel()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.cmdExcel = New System.Windows.Forms.Button()
        Me.cmdNeueAuswahl = New System.Windows.Forms.Button()
        Me.cmdAktualisieren = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboAnzeigeSpalten = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboAnzeigeZeilen = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panMaterial = New System.Windows.Forms.Panel()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.lblTitelMaterial = New System.Windows.Forms.Label()
        Me.panTaetigkeiten = New System.Windows.Forms.Panel()
        Me.lblTaetigkeiten = New System.Windows.Forms.Label()
        Me.lblTitelTaetigkeiten = New System.Windows.Forms.Label()
        Me.panStandorte = New System.Windows.Forms.Panel()
        Me.lblStandorte = New System.Windows.Forms.Label()
        Me.lblTitelStandorte = New System.Windows.Forms.Label()
        Me.panKulturen = New System.Windows.Forms.Panel()
        Me.lblKulturen = New System.Windows.Forms.Label()
        Me.lblTitelKulturen = New System.Windows.Forms.Label()
        Me.panPersonal = New System.Windows.Forms.Panel()
        Me.lblPersonal = New System.Windows.Forms.Label()
        Me.lblTitelPersonal = New System.Windows.Forms.Label()
        Me.panDatum = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDatumEnde = New System.Windows.Forms.Label()
        Me.lblDatumAnfang = New System.Windows.Forms.Label()
        Me.lblZeitraum = New System.Windows.Forms.Label()
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panAnzeigeDaten.SuspendLayout()
        CType(Me.btbAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panFortschritt.SuspendLayout()
        Me.panMitte.SuspendLayout()
        Me.panAnzeigeAuswahl.SuspendLayout()
        Me.panButtons.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panMaterial.SuspendLayout()
        Me.panTaetigkeiten.SuspendLayout()
        Me.panStandorte.SuspendLayout()
        Me.panKulturen.SuspendLayout()
        Me.panPersonal.SuspendLayout()
        Me.panDatum.SuspendLayout()
        Me.SuspendLayout()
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
        'panAnzeigeDaten
        '
        resources.ApplyResources(Me.panAnzeigeDaten, "panAnzeigeDaten")
        Me.panAnzeigeDaten.Controls.Add(Me.btbAnzeige)
        Me.panAnzeigeDaten.Controls.Add(Me.panFortschritt)
        Me.panAnzeigeDaten.Controls.Add(Me.panMitte)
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
        'panFortschritt
        '
        resources.ApplyResources(Me.panFortschritt, "panFortschritt")
        Me.panFortschritt.Controls.Add(Me.cmdBerechnungAbbrechen)
        Me.panFortschritt.Controls.Add(Me.lblFortschritt)
        Me.panFortschritt.Controls.Add(Me.prbFortschritt)
        Me.panFortschritt.Name = "panFortschritt"
        '
        'cmdBerechnungAbbrechen
        '
        resources.ApplyResources(Me.cmdBerechnungAbbrechen, "cmdBerechnungAbbrechen")
        Me.cmdBerechnungAbbrechen.Name = "cmdBerechnungAbbrechen"
        Me.cmdBerechnungAbbrechen.UseVisualStyleBackColor = True
        '
        'lblFortschritt
        '
        resources.ApplyResources(Me.lblFortschritt, "lblFortschritt")
        Me.lblFortschritt.Name = "lblFortschritt"
        '
        'prbFortschritt
        '
        resources.ApplyResources(Me.prbFortschritt, "prbFortschritt")
        Me.prbFortschritt.Name = "prbFortschritt"
        '
        'panMitte
        '
        resources.ApplyResources(Me.panMitte, "panMitte")
        Me.panMitte.Controls.Add(Me.panAnzeigeAuswahl)
        Me.panMitte.Name = "panMitte"
        '
        'panAnzeigeAuswahl
        '
        resources.ApplyResources(Me.panAnzeigeAuswahl, "panAnzeigeAuswahl")
        Me.panAnzeigeAuswahl.BackColor = System.Drawing.SystemColors.Control
        Me.panAnzeigeAuswahl.Controls.Add(Me.panButtons)
        Me.panAnzeigeAuswahl.Controls.Add(Me.Panel2)
        Me.panAnzeigeAuswahl.Controls.Add(Me.Panel1)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panMaterial)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panTaetigkeiten)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panStandorte)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panKulturen)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panPersonal)
        Me.panAnzeigeAuswahl.Controls.Add(Me.panDatum)
        Me.panAnzeigeAuswahl.Name = "panAnzeigeAuswahl"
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
        'cmdAktualisieren
        '
        resources.ApplyResources(Me.cmdAktualisieren, "cmdAktualisieren")
        Me.cmdAktualisieren.Name = "cmdAktualisieren"
        Me.cmdAktualisieren.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.cboAnzeigeSpalten)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Name = "Panel2"
        '
        'cboAnzeigeSpalten
        '
        resources.ApplyResources(Me.cboAnzeigeSpalten, "cboAnzeigeSpalten")
        Me.cboAnzeigeSpalten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnzeigeSpalten.FormattingEnabled = True
        Me.cboAnzeigeSpalten.Name = "cboAnzeigeSpalten"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.cboAnzeigeZeilen)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Name = "Panel1"
        '
        'cboAnzeigeZeilen
        '
        resources.ApplyResources(Me.cboAnzeigeZeilen, "cboAnzeigeZeilen")
        Me.cboAnzeigeZeilen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnzeigeZeilen.FormattingEnabled = True
        Me.cboAnzeigeZeilen.Name = "cboAnzeigeZeilen"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'panMaterial
        '
        resources.ApplyResources(Me.panMaterial, "panMaterial")
        Me.panMaterial.Controls.Add(Me.lblMaterial)
        Me.panMaterial.Controls.Add(Me.lblTitelMaterial)
        Me.panMaterial.Name = "panMaterial"
        '
        'lblMaterial
        '
        resources.ApplyResources(Me.lblMaterial, "lblMaterial")
        Me.lblMaterial.Name = "lblMaterial"
        '
        'lblTitelMaterial
        '
        resources.ApplyResources(Me.lblTitelMaterial, "lblTitelMaterial")
        Me.lblTitelMaterial.Name = "lblTitelMaterial"
        '
        'panTaetigkeiten
        '
        resources.ApplyResources(Me.panTaetigkeiten, "panTaetigkeiten")
        Me.panTaetigkeiten.Controls.Add(Me.lblTaetigkeiten)
        Me.panTaetigkeiten.Controls.Add(Me.lblTitelTaetigkeiten)
        Me.panTaetigkeiten.Name = "panTaetigkeiten"
        '
        'lblTaetigkeiten
        '
        resources.ApplyResources(Me.lblTaetigkeiten, "lblTaetigkeiten")
        Me.lblTaetigkeiten.Name = "lblTaetigkeiten"
        '
        'lblTitelTaetigkeiten
        '
        resources.ApplyResources(Me.lblTitelTaetigkeiten, "lblTitelTaetigkeiten")
        Me.lblTitelTaetigkeiten.Name = "lblTitelTaetigkeiten"
        '
        'panStandorte
        '
        resources.ApplyResources(Me.panStandorte, "panStandorte")
        Me.panStandorte.Controls.Add(Me.lblStandorte)
        Me.panStandorte.Controls.Add(Me.lblTitelStandorte)
        Me.panStandorte.Name = "panStandorte"
        '
        'lblStandorte
        '
        resources.ApplyResources(Me.lblStandorte, "lblStandorte")
        Me.lblStandorte.Name = "lblStandorte"
        '
        'lblTitelStandorte
        '
        resources.ApplyResources(Me.lblTitelStandorte, "lblTitelStandorte")
        Me.lblTitelStandorte.Name = "lblTitelStandorte"
        '
        'panKulturen
        '
        resources.ApplyResources(Me.panKulturen, "panKulturen")
        Me.panKulturen.Controls.Add(Me.lblKulturen)
        Me.panKulturen.Controls.Add(Me.lblTitelKulturen)
        Me.panKulturen.Name = "panKulturen"
        '
        'lblKulturen
        '
        resources.ApplyResources(Me.lblKulturen, "lblKulturen")
        Me.lblKulturen.Name = "lblKulturen"
        '
        'lblTitelKulturen
        '
        resources.ApplyResources(Me.lblTitelKulturen, "lblTitelKulturen")
        Me.lblTitelKulturen.Name = "lblTitelKulturen"
        '
        'panPersonal
        '
        resources.ApplyResources(Me.panPersonal, "panPersonal")
        Me.panPersonal.Controls.Add(Me.lblPersonal)
        Me.panPersonal.Controls.Add(Me.lblTitelPersonal)
        Me.panPersonal.Name = "panPersonal"
        '
        'lblPersonal
        '
        resources.ApplyResources(Me.lblPersonal, "lblPersonal")
        Me.lblPersonal.BackColor = System.Drawing.SystemColors.Control
        Me.lblPersonal.Name = "lblPersonal"
        '
        'lblTitelPersonal
        '
        resources.ApplyResources(Me.lblTitelPersonal, "lblTitelPersonal")
        Me.lblTitelPersonal.Name = "lblTitelPersonal"
        '
        'panDatum
        '
        resources.ApplyResources(Me.panDatum, "panDatum")
        Me.panDatum.Controls.Add(Me.Label9)
        Me.panDatum.Controls.Add(Me.lblDatumEnde)
        Me.panDatum.Controls.Add(Me.lblDatumAnfang)
        Me.panDatum.Controls.Add(Me.lblZeitraum)
        Me.panDatum.Name = "panDatum"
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
        'BeTaDatenAuswertung01b
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panAnzeigeDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaDatenAuswertung01b"
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panDBInfo.PerformLayout()
        Me.panAnzeigeDaten.ResumeLayout(False)
        CType(Me.btbAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panFortschritt.ResumeLayout(False)
        Me.panMitte.ResumeLayout(False)
        Me.panAnzeigeAuswahl.ResumeLayout(False)
        Me.panButtons.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panMaterial.ResumeLayout(False)
        Me.panMaterial.PerformLayout()
        Me.panTaetigkeiten.ResumeLayout(False)
        Me.panTaetigkeiten.PerformLayout()
        Me.panStandorte.ResumeLayout(False)
        Me.panStandorte.PerformLayout()
        Me.panKulturen.ResumeLayout(False)
        Me.panKulturen.PerformLayout()
        Me.panPersonal.ResumeLayout(False)
        Me.panPersonal.PerformLayout()
        Me.panDatum.ResumeLayout(False)
        Me.panDatum.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panAnzeigeDaten As System.Windows.Forms.Panel
    Friend WithEvents panMitte As System.Windows.Forms.Panel
    Friend WithEvents panAnzeigeAuswahl As System.Windows.Forms.Panel
    Friend WithEvents panMaterial As System.Windows.Forms.Panel
    Friend WithEvents lblTitelMaterial As System.Windows.Forms.Label
    Friend WithEvents panTaetigkeiten As System.Windows.Forms.Panel
    Friend WithEvents lblTitelTaetigkeiten As System.Windows.Forms.Label
    Friend WithEvents panStandorte As System.Windows.Forms.Panel
    Friend WithEvents lblTitelStandorte As System.Windows.Forms.Label
    Friend WithEvents panKulturen As System.Windows.Forms.Panel
    Friend WithEvents lblTitelKulturen As System.Windows.Forms.Label
    Friend WithEvents panPersonal As System.Windows.Forms.Panel
    Friend WithEvents lblTitelPersonal As System.Windows.Forms.Label
    Friend WithEvents panDatum As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDatumEnde As System.Windows.Forms.Label
    Friend WithEvents lblDatumAnfang As System.Windows.Forms.Label
    Friend WithEvents lblZeitraum As System.Windows.Forms.Label
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents cmdExcel As System.Windows.Forms.Button
    Friend WithEvents cmdNeueAuswahl As System.Windows.Forms.Button
    Friend WithEvents cmdAktualisieren As System.Windows.Forms.Button
    Friend WithEvents lblMaterial As System.Windows.Forms.Label
    Friend WithEvents lblTaetigkeiten As System.Windows.Forms.Label
    Friend WithEvents lblStandorte As System.Windows.Forms.Label
    Friend WithEvents lblKulturen As System.Windows.Forms.Label
    Friend WithEvents lblPersonal As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboAnzeigeSpalten As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboAnzeigeZeilen As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents panButtons As System.Windows.Forms.Panel
    Friend WithEvents panFortschritt As System.Windows.Forms.Panel
    Friend WithEvents lblFortschritt As System.Windows.Forms.Label
    Friend WithEvents prbFortschritt As System.Windows.Forms.ProgressBar
    Friend WithEvents btbAnzeige As Tabelle.Tabelle
    Friend WithEvents cmdBerechnungAbbrechen As System.Windows.Forms.Button
End Class
