<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaDatenKorrektur01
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaDatenKorrektur01))
        Me.panKalender = New System.Windows.Forms.Panel()
        Me.mocDatum = New System.Windows.Forms.MonthCalendar()
        Me.cmdBlaetternNachLinks = New System.Windows.Forms.Button()
        Me.cmdBlaetternNachRechts = New System.Windows.Forms.Button()
        Me.panEingabemasken = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.trbAlternativDatum = New System.Windows.Forms.TrackBar()
        Me.panAllgDaten = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtZREnde = New System.Windows.Forms.TextBox()
        Me.txtZRAnfang = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.clbAnzeige = New System.Windows.Forms.CheckedListBox()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.cmdWeiter = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.timUntertauchen = New System.Windows.Forms.Timer(Me.components)
        Me.timAuftauchen = New System.Windows.Forms.Timer(Me.components)
        Me.timFormWirdAngezeigt = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil0 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil2 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachRechts = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil1 = New System.Windows.Forms.Timer(Me.components)
        Me.timAuftauchenTest = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil3 = New System.Windows.Forms.Timer(Me.components)
        Me.DatenErlaeuterungen = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenMaterialeinsatz = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenTaetigkeiten = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenStandorte = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenKulturen = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenPersonal = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.panKalender.SuspendLayout()
        Me.panEingabemasken.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        CType(Me.trbAlternativDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panAllgDaten.SuspendLayout()
        Me.panKopf.SuspendLayout()
        Me.SuspendLayout()
        '
        'panKalender
        '
        resources.ApplyResources(Me.panKalender, "panKalender")
        Me.panKalender.Controls.Add(Me.mocDatum)
        Me.panKalender.Name = "panKalender"
        '
        'mocDatum
        '
        resources.ApplyResources(Me.mocDatum, "mocDatum")
        Me.mocDatum.MaxSelectionCount = 1
        Me.mocDatum.Name = "mocDatum"
        '
        'cmdBlaetternNachLinks
        '
        resources.ApplyResources(Me.cmdBlaetternNachLinks, "cmdBlaetternNachLinks")
        Me.cmdBlaetternNachLinks.Name = "cmdBlaetternNachLinks"
        Me.cmdBlaetternNachLinks.UseVisualStyleBackColor = True
        '
        'cmdBlaetternNachRechts
        '
        resources.ApplyResources(Me.cmdBlaetternNachRechts, "cmdBlaetternNachRechts")
        Me.cmdBlaetternNachRechts.Name = "cmdBlaetternNachRechts"
        Me.cmdBlaetternNachRechts.UseVisualStyleBackColor = True
        '
        'panEingabemasken
        '
        resources.ApplyResources(Me.panEingabemasken, "panEingabemasken")
        Me.panEingabemasken.Controls.Add(Me.DatenErlaeuterungen)
        Me.panEingabemasken.Controls.Add(Me.DatenMaterialeinsatz)
        Me.panEingabemasken.Controls.Add(Me.DatenTaetigkeiten)
        Me.panEingabemasken.Controls.Add(Me.DatenStandorte)
        Me.panEingabemasken.Controls.Add(Me.DatenKulturen)
        Me.panEingabemasken.Controls.Add(Me.DatenPersonal)
        Me.panEingabemasken.Name = "panEingabemasken"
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
        'trbAlternativDatum
        '
        resources.ApplyResources(Me.trbAlternativDatum, "trbAlternativDatum")
        Me.trbAlternativDatum.Maximum = 9
        Me.trbAlternativDatum.Minimum = 1
        Me.trbAlternativDatum.Name = "trbAlternativDatum"
        Me.trbAlternativDatum.Value = 9
        '
        'panAllgDaten
        '
        resources.ApplyResources(Me.panAllgDaten, "panAllgDaten")
        Me.panAllgDaten.BackColor = System.Drawing.SystemColors.Control
        Me.panAllgDaten.Controls.Add(Me.panKalender)
        Me.panAllgDaten.Controls.Add(Me.cmdBlaetternNachLinks)
        Me.panAllgDaten.Controls.Add(Me.cmdBlaetternNachRechts)
        Me.panAllgDaten.Controls.Add(Me.trbAlternativDatum)
        Me.panAllgDaten.Controls.Add(Me.Label4)
        Me.panAllgDaten.Controls.Add(Me.Label3)
        Me.panAllgDaten.Controls.Add(Me.Label2)
        Me.panAllgDaten.Controls.Add(Me.txtZREnde)
        Me.panAllgDaten.Controls.Add(Me.txtZRAnfang)
        Me.panAllgDaten.Controls.Add(Me.Label6)
        Me.panAllgDaten.Controls.Add(Me.clbAnzeige)
        Me.panAllgDaten.Controls.Add(Me.cmdLoeschen)
        Me.panAllgDaten.Controls.Add(Me.cmdWeiter)
        Me.panAllgDaten.Controls.Add(Me.Label1)
        Me.panAllgDaten.Controls.Add(Me.cmdAbbrechen)
        Me.panAllgDaten.Name = "panAllgDaten"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtZREnde
        '
        resources.ApplyResources(Me.txtZREnde, "txtZREnde")
        Me.txtZREnde.Name = "txtZREnde"
        '
        'txtZRAnfang
        '
        resources.ApplyResources(Me.txtZRAnfang, "txtZRAnfang")
        Me.txtZRAnfang.Name = "txtZRAnfang"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'clbAnzeige
        '
        resources.ApplyResources(Me.clbAnzeige, "clbAnzeige")
        Me.clbAnzeige.CheckOnClick = True
        Me.clbAnzeige.FormattingEnabled = True
        Me.clbAnzeige.Items.AddRange(New Object() {resources.GetString("clbAnzeige.Items"), resources.GetString("clbAnzeige.Items1"), resources.GetString("clbAnzeige.Items2"), resources.GetString("clbAnzeige.Items3"), resources.GetString("clbAnzeige.Items4"), resources.GetString("clbAnzeige.Items5")})
        Me.clbAnzeige.Name = "clbAnzeige"
        '
        'cmdLoeschen
        '
        resources.ApplyResources(Me.cmdLoeschen, "cmdLoeschen")
        Me.cmdLoeschen.BackColor = System.Drawing.Color.OrangeRed
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdWeiter
        '
        resources.ApplyResources(Me.cmdWeiter, "cmdWeiter")
        Me.cmdWeiter.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.BackColor = System.Drawing.Color.Red
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'panKopf
        '
        resources.ApplyResources(Me.panKopf, "panKopf")
        Me.panKopf.BackColor = System.Drawing.SystemColors.Control
        Me.panKopf.Controls.Add(Me.panDBInfo)
        Me.panKopf.Controls.Add(Me.lblUeberschrift)
        Me.panKopf.Name = "panKopf"
        '
        'lblUeberschrift
        '
        resources.ApplyResources(Me.lblUeberschrift, "lblUeberschrift")
        Me.lblUeberschrift.Name = "lblUeberschrift"
        '
        'timUntertauchen
        '
        Me.timUntertauchen.Interval = 10
        '
        'timAuftauchen
        '
        Me.timAuftauchen.Interval = 10
        '
        'timBlaetternNachLinksTeil0
        '
        Me.timBlaetternNachLinksTeil0.Interval = 10
        '
        'timBlaetternNachLinksTeil2
        '
        Me.timBlaetternNachLinksTeil2.Interval = 10
        '
        'timBlaetternNachRechts
        '
        Me.timBlaetternNachRechts.Interval = 10
        '
        'timBlaetternNachLinksTeil1
        '
        Me.timBlaetternNachLinksTeil1.Interval = 10
        '
        'timAuftauchenTest
        '
        Me.timAuftauchenTest.Enabled = True
        Me.timAuftauchenTest.Interval = 10
        '
        'timBlaetternNachLinksTeil3
        '
        Me.timBlaetternNachLinksTeil3.Interval = 10
        '
        'DatenErlaeuterungen
        '
        resources.ApplyResources(Me.DatenErlaeuterungen, "DatenErlaeuterungen")
        Me.DatenErlaeuterungen.Aktiv = False
        Me.DatenErlaeuterungen.AllesAnzeigen = False
        Me.DatenErlaeuterungen.AnzeigeArt = 2
        Me.DatenErlaeuterungen.AnzeigeDatum = New Date(2014, 3, 1, 15, 38, 8, 241)
        Me.DatenErlaeuterungen.AnzeigeFontSize = 9.0!
        Me.DatenErlaeuterungen.AutoAuswahl = False
        Me.DatenErlaeuterungen.BackColor = System.Drawing.SystemColors.Control
        Me.DatenErlaeuterungen.BeTaBenutzung = 2
        Me.DatenErlaeuterungen.DatenAnzeigeArt = CType(1, Byte)
        Me.DatenErlaeuterungen.DatenTabelle = Nothing
        Me.DatenErlaeuterungen.DatenTabelle2 = Nothing
        Me.DatenErlaeuterungen.DatenTabellenArt = 0
        Me.DatenErlaeuterungen.DragDropSperre = True
        Me.DatenErlaeuterungen.LinksSchub = 0
        Me.DatenErlaeuterungen.LinksStop = False
        Me.DatenErlaeuterungen.Name = "DatenErlaeuterungen"
        Me.DatenErlaeuterungen.Position = New System.Drawing.Point(473, 1)
        Me.DatenErlaeuterungen.ProdisModus = False
        Me.DatenErlaeuterungen.RechtsSchub = 0
        Me.DatenErlaeuterungen.StammdatenModus = False
        Me.DatenErlaeuterungen.StandortverteilungsModus = False
        Me.DatenErlaeuterungen.ToolTipTextImTreeview = False
        Me.DatenErlaeuterungen.TouchscreenModus = False
        Me.DatenErlaeuterungen.Ueberschrift = "Erläuterungen"
        Me.DatenErlaeuterungen.VerschiebeUCONummer = 6
        '
        'DatenMaterialeinsatz
        '
        resources.ApplyResources(Me.DatenMaterialeinsatz, "DatenMaterialeinsatz")
        Me.DatenMaterialeinsatz.Aktiv = False
        Me.DatenMaterialeinsatz.AllesAnzeigen = False
        Me.DatenMaterialeinsatz.AnzeigeArt = 3
        Me.DatenMaterialeinsatz.AnzeigeDatum = New Date(2014, 3, 1, 15, 38, 8, 302)
        Me.DatenMaterialeinsatz.AnzeigeFontSize = 9.0!
        Me.DatenMaterialeinsatz.AutoAuswahl = False
        Me.DatenMaterialeinsatz.BackColor = System.Drawing.SystemColors.Control
        Me.DatenMaterialeinsatz.BeTaBenutzung = 2
        Me.DatenMaterialeinsatz.DatenAnzeigeArt = CType(1, Byte)
        Me.DatenMaterialeinsatz.DatenTabelle = Nothing
        Me.DatenMaterialeinsatz.DatenTabelle2 = Nothing
        Me.DatenMaterialeinsatz.DatenTabellenArt = 5
        Me.DatenMaterialeinsatz.DragDropSperre = True
        Me.DatenMaterialeinsatz.LinksSchub = 0
        Me.DatenMaterialeinsatz.LinksStop = False
        Me.DatenMaterialeinsatz.Name = "DatenMaterialeinsatz"
        Me.DatenMaterialeinsatz.Position = New System.Drawing.Point(394, 1)
        Me.DatenMaterialeinsatz.ProdisModus = False
        Me.DatenMaterialeinsatz.RechtsSchub = 0
        Me.DatenMaterialeinsatz.StammdatenModus = False
        Me.DatenMaterialeinsatz.StandortverteilungsModus = False
        Me.DatenMaterialeinsatz.ToolTipTextImTreeview = False
        Me.DatenMaterialeinsatz.TouchscreenModus = False
        Me.DatenMaterialeinsatz.Ueberschrift = "Materialeinsatz"
        Me.DatenMaterialeinsatz.VerschiebeUCONummer = 5
        '
        'DatenTaetigkeiten
        '
        resources.ApplyResources(Me.DatenTaetigkeiten, "DatenTaetigkeiten")
        Me.DatenTaetigkeiten.Aktiv = False
        Me.DatenTaetigkeiten.AllesAnzeigen = False
        Me.DatenTaetigkeiten.AnzeigeArt = 1
        Me.DatenTaetigkeiten.AnzeigeDatum = New Date(2014, 3, 1, 15, 38, 8, 341)
        Me.DatenTaetigkeiten.AnzeigeFontSize = 9.0!
        Me.DatenTaetigkeiten.AutoAuswahl = False
        Me.DatenTaetigkeiten.BackColor = System.Drawing.SystemColors.Control
        Me.DatenTaetigkeiten.BeTaBenutzung = 2
        Me.DatenTaetigkeiten.DatenAnzeigeArt = CType(1, Byte)
        Me.DatenTaetigkeiten.DatenTabelle = Nothing
        Me.DatenTaetigkeiten.DatenTabelle2 = Nothing
        Me.DatenTaetigkeiten.DatenTabellenArt = 4
        Me.DatenTaetigkeiten.DragDropSperre = True
        Me.DatenTaetigkeiten.LinksSchub = 0
        Me.DatenTaetigkeiten.LinksStop = False
        Me.DatenTaetigkeiten.Name = "DatenTaetigkeiten"
        Me.DatenTaetigkeiten.Position = New System.Drawing.Point(299, 1)
        Me.DatenTaetigkeiten.ProdisModus = False
        Me.DatenTaetigkeiten.RechtsSchub = 0
        Me.DatenTaetigkeiten.StammdatenModus = False
        Me.DatenTaetigkeiten.StandortverteilungsModus = False
        Me.DatenTaetigkeiten.ToolTipTextImTreeview = False
        Me.DatenTaetigkeiten.TouchscreenModus = False
        Me.DatenTaetigkeiten.Ueberschrift = "Tätigkeiten"
        Me.DatenTaetigkeiten.VerschiebeUCONummer = 4
        '
        'DatenStandorte
        '
        resources.ApplyResources(Me.DatenStandorte, "DatenStandorte")
        Me.DatenStandorte.Aktiv = False
        Me.DatenStandorte.AllesAnzeigen = False
        Me.DatenStandorte.AnzeigeArt = 1
        Me.DatenStandorte.AnzeigeDatum = New Date(2014, 3, 1, 15, 38, 8, 373)
        Me.DatenStandorte.AnzeigeFontSize = 9.0!
        Me.DatenStandorte.AutoAuswahl = False
        Me.DatenStandorte.BackColor = System.Drawing.SystemColors.Control
        Me.DatenStandorte.BeTaBenutzung = 2
        Me.DatenStandorte.DatenAnzeigeArt = CType(1, Byte)
        Me.DatenStandorte.DatenTabelle = Nothing
        Me.DatenStandorte.DatenTabelle2 = Nothing
        Me.DatenStandorte.DatenTabellenArt = 3
        Me.DatenStandorte.DragDropSperre = True
        Me.DatenStandorte.LinksSchub = 0
        Me.DatenStandorte.LinksStop = False
        Me.DatenStandorte.Name = "DatenStandorte"
        Me.DatenStandorte.Position = New System.Drawing.Point(218, 1)
        Me.DatenStandorte.ProdisModus = False
        Me.DatenStandorte.RechtsSchub = 0
        Me.DatenStandorte.StammdatenModus = False
        Me.DatenStandorte.StandortverteilungsModus = False
        Me.DatenStandorte.ToolTipTextImTreeview = False
        Me.DatenStandorte.TouchscreenModus = False
        Me.DatenStandorte.Ueberschrift = "Standorte"
        Me.DatenStandorte.VerschiebeUCONummer = 3
        '
        'DatenKulturen
        '
        resources.ApplyResources(Me.DatenKulturen, "DatenKulturen")
        Me.DatenKulturen.Aktiv = False
        Me.DatenKulturen.AllesAnzeigen = False
        Me.DatenKulturen.AnzeigeArt = 1
        Me.DatenKulturen.AnzeigeDatum = New Date(2014, 3, 1, 15, 38, 8, 399)
        Me.DatenKulturen.AnzeigeFontSize = 9.0!
        Me.DatenKulturen.AutoAuswahl = False
        Me.DatenKulturen.BackColor = System.Drawing.SystemColors.Control
        Me.DatenKulturen.BeTaBenutzung = 2
        Me.DatenKulturen.DatenAnzeigeArt = CType(1, Byte)
        Me.DatenKulturen.DatenTabelle = Nothing
        Me.DatenKulturen.DatenTabelle2 = Nothing
        Me.DatenKulturen.DatenTabellenArt = 2
        Me.DatenKulturen.DragDropSperre = True
        Me.DatenKulturen.LinksSchub = 0
        Me.DatenKulturen.LinksStop = False
        Me.DatenKulturen.Name = "DatenKulturen"
        Me.DatenKulturen.Position = New System.Drawing.Point(128, 0)
        Me.DatenKulturen.ProdisModus = False
        Me.DatenKulturen.RechtsSchub = 0
        Me.DatenKulturen.StammdatenModus = False
        Me.DatenKulturen.StandortverteilungsModus = False
        Me.DatenKulturen.ToolTipTextImTreeview = False
        Me.DatenKulturen.TouchscreenModus = False
        Me.DatenKulturen.Ueberschrift = "Kultur"
        Me.DatenKulturen.VerschiebeUCONummer = 2
        '
        'DatenPersonal
        '
        resources.ApplyResources(Me.DatenPersonal, "DatenPersonal")
        Me.DatenPersonal.Aktiv = False
        Me.DatenPersonal.AllesAnzeigen = False
        Me.DatenPersonal.AnzeigeArt = 1
        Me.DatenPersonal.AnzeigeDatum = New Date(2014, 3, 1, 15, 38, 8, 428)
        Me.DatenPersonal.AnzeigeFontSize = 9.0!
        Me.DatenPersonal.AutoAuswahl = False
        Me.DatenPersonal.BackColor = System.Drawing.SystemColors.Control
        Me.DatenPersonal.BeTaBenutzung = 2
        Me.DatenPersonal.DatenAnzeigeArt = CType(1, Byte)
        Me.DatenPersonal.DatenTabelle = Nothing
        Me.DatenPersonal.DatenTabelle2 = Nothing
        Me.DatenPersonal.DatenTabellenArt = 1
        Me.DatenPersonal.DragDropSperre = True
        Me.DatenPersonal.LinksSchub = 0
        Me.DatenPersonal.LinksStop = False
        Me.DatenPersonal.Name = "DatenPersonal"
        Me.DatenPersonal.Position = New System.Drawing.Point(12, 1)
        Me.DatenPersonal.ProdisModus = False
        Me.DatenPersonal.RechtsSchub = 0
        Me.DatenPersonal.StammdatenModus = False
        Me.DatenPersonal.StandortverteilungsModus = False
        Me.DatenPersonal.ToolTipTextImTreeview = False
        Me.DatenPersonal.TouchscreenModus = False
        Me.DatenPersonal.Ueberschrift = "Personal"
        Me.DatenPersonal.VerschiebeUCONummer = 1
        '
        'BeTaDatenKorrektur01
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panEingabemasken)
        Me.Controls.Add(Me.panAllgDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaDatenKorrektur01"
        Me.panKalender.ResumeLayout(False)
        Me.panEingabemasken.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panDBInfo.PerformLayout()
        CType(Me.trbAlternativDatum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panAllgDaten.ResumeLayout(False)
        Me.panAllgDaten.PerformLayout()
        Me.panKopf.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panKalender As System.Windows.Forms.Panel
    Friend WithEvents mocDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents cmdBlaetternNachLinks As System.Windows.Forms.Button
    Friend WithEvents cmdBlaetternNachRechts As System.Windows.Forms.Button
    Friend WithEvents panEingabemasken As System.Windows.Forms.Panel
    Friend WithEvents DatenErlaeuterungen As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenMaterialeinsatz As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenTaetigkeiten As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenStandorte As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenKulturen As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenPersonal As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents trbAlternativDatum As System.Windows.Forms.TrackBar
    Friend WithEvents panAllgDaten As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtZREnde As System.Windows.Forms.TextBox
    Friend WithEvents txtZRAnfang As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents clbAnzeige As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents timUntertauchen As System.Windows.Forms.Timer
    Friend WithEvents timAuftauchen As System.Windows.Forms.Timer
    Friend WithEvents timFormWirdAngezeigt As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil0 As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil2 As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachRechts As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil1 As System.Windows.Forms.Timer
    Friend WithEvents timAuftauchenTest As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil3 As System.Windows.Forms.Timer

End Class
