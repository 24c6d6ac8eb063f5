Imports BeTa_DD_DatenEingabe
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaDatenEingabe01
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaDatenEingabe01))
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panEingabemasken = New System.Windows.Forms.Panel()
        Me.DatenMaterialeinsatz = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenErlaeuterungen = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenTaetigkeiten = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenStandorte = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenKulturen = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenPersonal = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.panAllgDaten = New System.Windows.Forms.Panel()
        Me.panDatumTouch = New System.Windows.Forms.Panel()
        Me.cboDatumJahr = New System.Windows.Forms.ComboBox()
        Me.cboDatumMonat = New System.Windows.Forms.ComboBox()
        Me.cboDatumTag = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.lblAnzeige = New System.Windows.Forms.Label()
        Me.clbAnzeige = New System.Windows.Forms.CheckedListBox()
        Me.cmdBlaetternNachLinks = New System.Windows.Forms.Button()
        Me.cmdBlaetternNachRechts = New System.Windows.Forms.Button()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.mocDatum = New System.Windows.Forms.MonthCalendar()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.lblZeitmin = New System.Windows.Forms.Label()
        Me.lblZeith = New System.Windows.Forms.Label()
        Me.lblZeitdauer = New System.Windows.Forms.Label()
        Me.cboZeitdauerMinuten = New System.Windows.Forms.ComboBox()
        Me.cboZeitdauerStunden = New System.Windows.Forms.ComboBox()
        Me.timUntertauchen = New System.Windows.Forms.Timer(Me.components)
        Me.timAuftauchenTest = New System.Windows.Forms.Timer(Me.components)
        Me.timAuftauchen = New System.Windows.Forms.Timer(Me.components)
        Me.timFormWirdAngezeigt = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachRechts = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil1 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil2 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil3 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil0 = New System.Windows.Forms.Timer(Me.components)
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panEingabemasken.SuspendLayout()
        Me.panAllgDaten.SuspendLayout()
        Me.panDatumTouch.SuspendLayout()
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
        'panEingabemasken
        '
        resources.ApplyResources(Me.panEingabemasken, "panEingabemasken")
        Me.panEingabemasken.BackColor = System.Drawing.SystemColors.Control
        Me.panEingabemasken.Controls.Add(Me.DatenMaterialeinsatz)
        Me.panEingabemasken.Controls.Add(Me.DatenErlaeuterungen)
        Me.panEingabemasken.Controls.Add(Me.DatenTaetigkeiten)
        Me.panEingabemasken.Controls.Add(Me.DatenStandorte)
        Me.panEingabemasken.Controls.Add(Me.DatenKulturen)
        Me.panEingabemasken.Controls.Add(Me.DatenPersonal)
        Me.panEingabemasken.Name = "panEingabemasken"
        '
        'DatenMaterialeinsatz
        '
        resources.ApplyResources(Me.DatenMaterialeinsatz, "DatenMaterialeinsatz")
        Me.DatenMaterialeinsatz.Aktiv = False
        Me.DatenMaterialeinsatz.AllesAnzeigen = False
        Me.DatenMaterialeinsatz.AnzeigeArt = 3
        Me.DatenMaterialeinsatz.AnzeigeDatum = New Date(2014, 3, 1, 15, 15, 14, 917)
        Me.DatenMaterialeinsatz.AnzeigeFontSize = 10
        Me.DatenMaterialeinsatz.AutoAuswahl = False
        Me.DatenMaterialeinsatz.BackColor = System.Drawing.SystemColors.Control
        Me.DatenMaterialeinsatz.BeTaBenutzung = 2
        Me.DatenMaterialeinsatz.DatenAnzeigeArt = 1
        Me.DatenMaterialeinsatz.DatenTabelle = Nothing
        Me.DatenMaterialeinsatz.DatenTabelle2 = Nothing
        Me.DatenMaterialeinsatz.DatenTabellenArt = 5
        Me.DatenMaterialeinsatz.DragDropSperre = True
        Me.DatenMaterialeinsatz.LinksSchub = 0
        Me.DatenMaterialeinsatz.LinksStop = False
        Me.DatenMaterialeinsatz.Name = "DatenMaterialeinsatz"
        Me.DatenMaterialeinsatz.Position = New System.Drawing.Point(474, 0)
        Me.DatenMaterialeinsatz.ProdisModus = False
        Me.DatenMaterialeinsatz.RechtsSchub = 0
        Me.DatenMaterialeinsatz.StammdatenModus = False
        Me.DatenMaterialeinsatz.StandortverteilungsModus = False
        Me.DatenMaterialeinsatz.ToolTipTextImTreeview = False
        Me.DatenMaterialeinsatz.TouchscreenModus = False
        Me.DatenMaterialeinsatz.Ueberschrift = "Material"
        Me.DatenMaterialeinsatz.VerschiebeUCONummer = 0
        '
        'DatenErlaeuterungen
        '
        resources.ApplyResources(Me.DatenErlaeuterungen, "DatenErlaeuterungen")
        Me.DatenErlaeuterungen.Aktiv = False
        Me.DatenErlaeuterungen.AllesAnzeigen = False
        Me.DatenErlaeuterungen.AnzeigeArt = 2
        Me.DatenErlaeuterungen.AnzeigeDatum = New Date(2014, 3, 1, 15, 15, 15, 58)
        Me.DatenErlaeuterungen.AnzeigeFontSize = 10
        Me.DatenErlaeuterungen.AutoAuswahl = False
        Me.DatenErlaeuterungen.BackColor = System.Drawing.SystemColors.Control
        Me.DatenErlaeuterungen.BeTaBenutzung = 2
        Me.DatenErlaeuterungen.DatenAnzeigeArt = 1
        Me.DatenErlaeuterungen.DatenTabelle = Nothing
        Me.DatenErlaeuterungen.DatenTabelle2 = Nothing
        Me.DatenErlaeuterungen.DatenTabellenArt = 0
        Me.DatenErlaeuterungen.DragDropSperre = True
        Me.DatenErlaeuterungen.LinksSchub = 0
        Me.DatenErlaeuterungen.LinksStop = False
        Me.DatenErlaeuterungen.Name = "DatenErlaeuterungen"
        Me.DatenErlaeuterungen.Position = New System.Drawing.Point(555, 0)
        Me.DatenErlaeuterungen.ProdisModus = False
        Me.DatenErlaeuterungen.RechtsSchub = 0
        Me.DatenErlaeuterungen.StammdatenModus = False
        Me.DatenErlaeuterungen.StandortverteilungsModus = False
        Me.DatenErlaeuterungen.ToolTipTextImTreeview = False
        Me.DatenErlaeuterungen.TouchscreenModus = False
        Me.DatenErlaeuterungen.Ueberschrift = "Erläuterungen"
        Me.DatenErlaeuterungen.VerschiebeUCONummer = 0
        '
        'DatenTaetigkeiten
        '
        resources.ApplyResources(Me.DatenTaetigkeiten, "DatenTaetigkeiten")
        Me.DatenTaetigkeiten.Aktiv = False
        Me.DatenTaetigkeiten.AllesAnzeigen = False
        Me.DatenTaetigkeiten.AnzeigeArt = 1
        Me.DatenTaetigkeiten.AnzeigeDatum = New Date(2014, 3, 1, 15, 15, 15, 96)
        Me.DatenTaetigkeiten.AnzeigeFontSize = 10
        Me.DatenTaetigkeiten.AutoAuswahl = False
        Me.DatenTaetigkeiten.BackColor = System.Drawing.SystemColors.Control
        Me.DatenTaetigkeiten.BeTaBenutzung = 2
        Me.DatenTaetigkeiten.DatenAnzeigeArt = 1
        Me.DatenTaetigkeiten.DatenTabelle = Nothing
        Me.DatenTaetigkeiten.DatenTabelle2 = Nothing
        Me.DatenTaetigkeiten.DatenTabellenArt = 4
        Me.DatenTaetigkeiten.DragDropSperre = True
        Me.DatenTaetigkeiten.LinksSchub = 0
        Me.DatenTaetigkeiten.LinksStop = False
        Me.DatenTaetigkeiten.Name = "DatenTaetigkeiten"
        Me.DatenTaetigkeiten.Position = New System.Drawing.Point(359, 0)
        Me.DatenTaetigkeiten.ProdisModus = False
        Me.DatenTaetigkeiten.RechtsSchub = 0
        Me.DatenTaetigkeiten.StammdatenModus = False
        Me.DatenTaetigkeiten.StandortverteilungsModus = False
        Me.DatenTaetigkeiten.ToolTipTextImTreeview = False
        Me.DatenTaetigkeiten.TouchscreenModus = False
        Me.DatenTaetigkeiten.Ueberschrift = "Tätigkeiten"
        Me.DatenTaetigkeiten.VerschiebeUCONummer = 0
        '
        'DatenStandorte
        '
        resources.ApplyResources(Me.DatenStandorte, "DatenStandorte")
        Me.DatenStandorte.Aktiv = False
        Me.DatenStandorte.AllesAnzeigen = False
        Me.DatenStandorte.AnzeigeArt = 1
        Me.DatenStandorte.AnzeigeDatum = New Date(2014, 3, 1, 15, 15, 15, 124)
        Me.DatenStandorte.AnzeigeFontSize = 10
        Me.DatenStandorte.AutoAuswahl = False
        Me.DatenStandorte.BackColor = System.Drawing.SystemColors.Control
        Me.DatenStandorte.BeTaBenutzung = 2
        Me.DatenStandorte.DatenAnzeigeArt = 1
        Me.DatenStandorte.DatenTabelle = Nothing
        Me.DatenStandorte.DatenTabelle2 = Nothing
        Me.DatenStandorte.DatenTabellenArt = 3
        Me.DatenStandorte.DragDropSperre = True
        Me.DatenStandorte.LinksSchub = 0
        Me.DatenStandorte.LinksStop = False
        Me.DatenStandorte.Name = "DatenStandorte"
        Me.DatenStandorte.Position = New System.Drawing.Point(301, 0)
        Me.DatenStandorte.ProdisModus = False
        Me.DatenStandorte.RechtsSchub = 0
        Me.DatenStandorte.StammdatenModus = False
        Me.DatenStandorte.StandortverteilungsModus = False
        Me.DatenStandorte.ToolTipTextImTreeview = False
        Me.DatenStandorte.TouchscreenModus = False
        Me.DatenStandorte.Ueberschrift = "Standorte"
        Me.DatenStandorte.VerschiebeUCONummer = 0
        '
        'DatenKulturen
        '
        resources.ApplyResources(Me.DatenKulturen, "DatenKulturen")
        Me.DatenKulturen.Aktiv = False
        Me.DatenKulturen.AllesAnzeigen = False
        Me.DatenKulturen.AnzeigeArt = 1
        Me.DatenKulturen.AnzeigeDatum = New Date(2014, 3, 1, 15, 15, 15, 152)
        Me.DatenKulturen.AnzeigeFontSize = 10
        Me.DatenKulturen.AutoAuswahl = False
        Me.DatenKulturen.BackColor = System.Drawing.SystemColors.Control
        Me.DatenKulturen.BeTaBenutzung = 2
        Me.DatenKulturen.DatenAnzeigeArt = 1
        Me.DatenKulturen.DatenTabelle = Nothing
        Me.DatenKulturen.DatenTabelle2 = Nothing
        Me.DatenKulturen.DatenTabellenArt = 2
        Me.DatenKulturen.DragDropSperre = True
        Me.DatenKulturen.LinksSchub = 0
        Me.DatenKulturen.LinksStop = False
        Me.DatenKulturen.Name = "DatenKulturen"
        Me.DatenKulturen.Position = New System.Drawing.Point(179, 0)
        Me.DatenKulturen.ProdisModus = False
        Me.DatenKulturen.RechtsSchub = 0
        Me.DatenKulturen.StammdatenModus = False
        Me.DatenKulturen.StandortverteilungsModus = False
        Me.DatenKulturen.ToolTipTextImTreeview = False
        Me.DatenKulturen.TouchscreenModus = False
        Me.DatenKulturen.Ueberschrift = "Kulturen"
        Me.DatenKulturen.VerschiebeUCONummer = 0
        '
        'DatenPersonal
        '
        resources.ApplyResources(Me.DatenPersonal, "DatenPersonal")
        Me.DatenPersonal.Aktiv = False
        Me.DatenPersonal.AllesAnzeigen = False
        Me.DatenPersonal.AnzeigeArt = 1
        Me.DatenPersonal.AnzeigeDatum = New Date(2014, 3, 1, 15, 15, 15, 180)
        Me.DatenPersonal.AnzeigeFontSize = 10
        Me.DatenPersonal.AutoAuswahl = False
        Me.DatenPersonal.BackColor = System.Drawing.SystemColors.Control
        Me.DatenPersonal.BeTaBenutzung = 2
        Me.DatenPersonal.DatenAnzeigeArt = 1
        Me.DatenPersonal.DatenTabelle = Nothing
        Me.DatenPersonal.DatenTabelle2 = Nothing
        Me.DatenPersonal.DatenTabellenArt = 1
        Me.DatenPersonal.DragDropSperre = True
        Me.DatenPersonal.LinksSchub = 0
        Me.DatenPersonal.LinksStop = False
        Me.DatenPersonal.Name = "DatenPersonal"
        Me.DatenPersonal.Position = New System.Drawing.Point(22, 0)
        Me.DatenPersonal.ProdisModus = False
        Me.DatenPersonal.RechtsSchub = 0
        Me.DatenPersonal.StammdatenModus = False
        Me.DatenPersonal.StandortverteilungsModus = False
        Me.DatenPersonal.ToolTipTextImTreeview = False
        Me.DatenPersonal.TouchscreenModus = False
        Me.DatenPersonal.Ueberschrift = "Personal"
        Me.DatenPersonal.VerschiebeUCONummer = 0
        '
        'panAllgDaten
        '
        resources.ApplyResources(Me.panAllgDaten, "panAllgDaten")
        Me.panAllgDaten.BackColor = System.Drawing.SystemColors.Control
        Me.panAllgDaten.Controls.Add(Me.panDatumTouch)
        Me.panAllgDaten.Controls.Add(Me.cmdAbbrechen)
        Me.panAllgDaten.Controls.Add(Me.lblAnzeige)
        Me.panAllgDaten.Controls.Add(Me.clbAnzeige)
        Me.panAllgDaten.Controls.Add(Me.cmdBlaetternNachLinks)
        Me.panAllgDaten.Controls.Add(Me.cmdBlaetternNachRechts)
        Me.panAllgDaten.Controls.Add(Me.cmdLoeschen)
        Me.panAllgDaten.Controls.Add(Me.cmdSpeichern)
        Me.panAllgDaten.Controls.Add(Me.mocDatum)
        Me.panAllgDaten.Controls.Add(Me.lblDatum)
        Me.panAllgDaten.Controls.Add(Me.lblZeitmin)
        Me.panAllgDaten.Controls.Add(Me.lblZeith)
        Me.panAllgDaten.Controls.Add(Me.lblZeitdauer)
        Me.panAllgDaten.Controls.Add(Me.cboZeitdauerMinuten)
        Me.panAllgDaten.Controls.Add(Me.cboZeitdauerStunden)
        Me.panAllgDaten.Name = "panAllgDaten"
        '
        'panDatumTouch
        '
        resources.ApplyResources(Me.panDatumTouch, "panDatumTouch")
        Me.panDatumTouch.Controls.Add(Me.cboDatumJahr)
        Me.panDatumTouch.Controls.Add(Me.cboDatumMonat)
        Me.panDatumTouch.Controls.Add(Me.cboDatumTag)
        Me.panDatumTouch.Controls.Add(Me.Label1)
        Me.panDatumTouch.Name = "panDatumTouch"
        '
        'cboDatumJahr
        '
        resources.ApplyResources(Me.cboDatumJahr, "cboDatumJahr")
        Me.cboDatumJahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatumJahr.FormattingEnabled = True
        Me.cboDatumJahr.Items.AddRange(New Object() {resources.GetString("cboDatumJahr.Items"), resources.GetString("cboDatumJahr.Items1"), resources.GetString("cboDatumJahr.Items2"), resources.GetString("cboDatumJahr.Items3"), resources.GetString("cboDatumJahr.Items4"), resources.GetString("cboDatumJahr.Items5"), resources.GetString("cboDatumJahr.Items6"), resources.GetString("cboDatumJahr.Items7"), resources.GetString("cboDatumJahr.Items8"), resources.GetString("cboDatumJahr.Items9"), resources.GetString("cboDatumJahr.Items10"), resources.GetString("cboDatumJahr.Items11"), resources.GetString("cboDatumJahr.Items12"), resources.GetString("cboDatumJahr.Items13"), resources.GetString("cboDatumJahr.Items14"), resources.GetString("cboDatumJahr.Items15"), resources.GetString("cboDatumJahr.Items16"), resources.GetString("cboDatumJahr.Items17"), resources.GetString("cboDatumJahr.Items18"), resources.GetString("cboDatumJahr.Items19"), resources.GetString("cboDatumJahr.Items20"), resources.GetString("cboDatumJahr.Items21"), resources.GetString("cboDatumJahr.Items22"), resources.GetString("cboDatumJahr.Items23"), resources.GetString("cboDatumJahr.Items24"), resources.GetString("cboDatumJahr.Items25"), resources.GetString("cboDatumJahr.Items26"), resources.GetString("cboDatumJahr.Items27"), resources.GetString("cboDatumJahr.Items28"), resources.GetString("cboDatumJahr.Items29")})
        Me.cboDatumJahr.Name = "cboDatumJahr"
        '
        'cboDatumMonat
        '
        resources.ApplyResources(Me.cboDatumMonat, "cboDatumMonat")
        Me.cboDatumMonat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatumMonat.FormattingEnabled = True
        Me.cboDatumMonat.Items.AddRange(New Object() {resources.GetString("cboDatumMonat.Items"), resources.GetString("cboDatumMonat.Items1"), resources.GetString("cboDatumMonat.Items2"), resources.GetString("cboDatumMonat.Items3"), resources.GetString("cboDatumMonat.Items4"), resources.GetString("cboDatumMonat.Items5"), resources.GetString("cboDatumMonat.Items6"), resources.GetString("cboDatumMonat.Items7"), resources.GetString("cboDatumMonat.Items8"), resources.GetString("cboDatumMonat.Items9"), resources.GetString("cboDatumMonat.Items10"), resources.GetString("cboDatumMonat.Items11")})
        Me.cboDatumMonat.Name = "cboDatumMonat"
        '
        'cboDatumTag
        '
        resources.ApplyResources(Me.cboDatumTag, "cboDatumTag")
        Me.cboDatumTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatumTag.FormattingEnabled = True
        Me.cboDatumTag.Items.AddRange(New Object() {resources.GetString("cboDatumTag.Items"), resources.GetString("cboDatumTag.Items1"), resources.GetString("cboDatumTag.Items2"), resources.GetString("cboDatumTag.Items3"), resources.GetString("cboDatumTag.Items4"), resources.GetString("cboDatumTag.Items5"), resources.GetString("cboDatumTag.Items6"), resources.GetString("cboDatumTag.Items7"), resources.GetString("cboDatumTag.Items8"), resources.GetString("cboDatumTag.Items9"), resources.GetString("cboDatumTag.Items10"), resources.GetString("cboDatumTag.Items11"), resources.GetString("cboDatumTag.Items12"), resources.GetString("cboDatumTag.Items13"), resources.GetString("cboDatumTag.Items14"), resources.GetString("cboDatumTag.Items15"), resources.GetString("cboDatumTag.Items16"), resources.GetString("cboDatumTag.Items17"), resources.GetString("cboDatumTag.Items18"), resources.GetString("cboDatumTag.Items19"), resources.GetString("cboDatumTag.Items20"), resources.GetString("cboDatumTag.Items21"), resources.GetString("cboDatumTag.Items22"), resources.GetString("cboDatumTag.Items23"), resources.GetString("cboDatumTag.Items24"), resources.GetString("cboDatumTag.Items25"), resources.GetString("cboDatumTag.Items26"), resources.GetString("cboDatumTag.Items27"), resources.GetString("cboDatumTag.Items28"), resources.GetString("cboDatumTag.Items29"), resources.GetString("cboDatumTag.Items30")})
        Me.cboDatumTag.Name = "cboDatumTag"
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
        'lblAnzeige
        '
        resources.ApplyResources(Me.lblAnzeige, "lblAnzeige")
        Me.lblAnzeige.Name = "lblAnzeige"
        '
        'clbAnzeige
        '
        resources.ApplyResources(Me.clbAnzeige, "clbAnzeige")
        Me.clbAnzeige.CheckOnClick = True
        Me.clbAnzeige.FormattingEnabled = True
        Me.clbAnzeige.Items.AddRange(New Object() {resources.GetString("clbAnzeige.Items"), resources.GetString("clbAnzeige.Items1"), resources.GetString("clbAnzeige.Items2"), resources.GetString("clbAnzeige.Items3"), resources.GetString("clbAnzeige.Items4"), resources.GetString("clbAnzeige.Items5")})
        Me.clbAnzeige.Name = "clbAnzeige"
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
        'cmdLoeschen
        '
        resources.ApplyResources(Me.cmdLoeschen, "cmdLoeschen")
        Me.cmdLoeschen.BackColor = System.Drawing.Color.OrangeRed
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        resources.ApplyResources(Me.cmdSpeichern, "cmdSpeichern")
        Me.cmdSpeichern.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdSpeichern.ForeColor = System.Drawing.Color.White
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'mocDatum
        '
        resources.ApplyResources(Me.mocDatum, "mocDatum")
        Me.mocDatum.MaxSelectionCount = 1
        Me.mocDatum.Name = "mocDatum"
        '
        'lblDatum
        '
        resources.ApplyResources(Me.lblDatum, "lblDatum")
        Me.lblDatum.Name = "lblDatum"
        '
        'lblZeitmin
        '
        resources.ApplyResources(Me.lblZeitmin, "lblZeitmin")
        Me.lblZeitmin.Name = "lblZeitmin"
        '
        'lblZeith
        '
        resources.ApplyResources(Me.lblZeith, "lblZeith")
        Me.lblZeith.Name = "lblZeith"
        '
        'lblZeitdauer
        '
        resources.ApplyResources(Me.lblZeitdauer, "lblZeitdauer")
        Me.lblZeitdauer.Name = "lblZeitdauer"
        '
        'cboZeitdauerMinuten
        '
        resources.ApplyResources(Me.cboZeitdauerMinuten, "cboZeitdauerMinuten")
        Me.cboZeitdauerMinuten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeitdauerMinuten.FormattingEnabled = True
        Me.cboZeitdauerMinuten.Items.AddRange(New Object() {resources.GetString("cboZeitdauerMinuten.Items"), resources.GetString("cboZeitdauerMinuten.Items1"), resources.GetString("cboZeitdauerMinuten.Items2"), resources.GetString("cboZeitdauerMinuten.Items3"), resources.GetString("cboZeitdauerMinuten.Items4"), resources.GetString("cboZeitdauerMinuten.Items5"), resources.GetString("cboZeitdauerMinuten.Items6"), resources.GetString("cboZeitdauerMinuten.Items7"), resources.GetString("cboZeitdauerMinuten.Items8"), resources.GetString("cboZeitdauerMinuten.Items9"), resources.GetString("cboZeitdauerMinuten.Items10"), resources.GetString("cboZeitdauerMinuten.Items11")})
        Me.cboZeitdauerMinuten.Name = "cboZeitdauerMinuten"
        '
        'cboZeitdauerStunden
        '
        resources.ApplyResources(Me.cboZeitdauerStunden, "cboZeitdauerStunden")
        Me.cboZeitdauerStunden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeitdauerStunden.FormattingEnabled = True
        Me.cboZeitdauerStunden.Items.AddRange(New Object() {resources.GetString("cboZeitdauerStunden.Items"), resources.GetString("cboZeitdauerStunden.Items1"), resources.GetString("cboZeitdauerStunden.Items2"), resources.GetString("cboZeitdauerStunden.Items3"), resources.GetString("cboZeitdauerStunden.Items4"), resources.GetString("cboZeitdauerStunden.Items5"), resources.GetString("cboZeitdauerStunden.Items6"), resources.GetString("cboZeitdauerStunden.Items7"), resources.GetString("cboZeitdauerStunden.Items8"), resources.GetString("cboZeitdauerStunden.Items9"), resources.GetString("cboZeitdauerStunden.Items10"), resources.GetString("cboZeitdauerStunden.Items11"), resources.GetString("cboZeitdauerStunden.Items12"), resources.GetString("cboZeitdauerStunden.Items13"), resources.GetString("cboZeitdauerStunden.Items14"), resources.GetString("cboZeitdauerStunden.Items15"), resources.GetString("cboZeitdauerStunden.Items16")})
        Me.cboZeitdauerStunden.Name = "cboZeitdauerStunden"
        '
        'timUntertauchen
        '
        Me.timUntertauchen.Interval = 10
        '
        'timAuftauchenTest
        '
        Me.timAuftauchenTest.Enabled = True
        Me.timAuftauchenTest.Interval = 10
        '
        'timAuftauchen
        '
        Me.timAuftauchen.Interval = 10
        '
        'timFormWirdAngezeigt
        '
        '
        'timBlaetternNachRechts
        '
        Me.timBlaetternNachRechts.Interval = 10
        '
        'timBlaetternNachLinksTeil1
        '
        Me.timBlaetternNachLinksTeil1.Interval = 10
        '
        'timBlaetternNachLinksTeil2
        '
        Me.timBlaetternNachLinksTeil2.Interval = 10
        '
        'timBlaetternNachLinksTeil3
        '
        Me.timBlaetternNachLinksTeil3.Interval = 10
        '
        'timBlaetternNachLinksTeil0
        '
        Me.timBlaetternNachLinksTeil0.Interval = 10
        '
        'BeTaDatenEingabe01
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panEingabemasken)
        Me.Controls.Add(Me.panAllgDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaDatenEingabe01"
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panEingabemasken.ResumeLayout(False)
        Me.panAllgDaten.ResumeLayout(False)
        Me.panAllgDaten.PerformLayout()
        Me.panDatumTouch.ResumeLayout(False)
        Me.panDatumTouch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panAllgDaten As System.Windows.Forms.Panel
    Friend WithEvents lblZeitmin As System.Windows.Forms.Label
    Friend WithEvents lblZeith As System.Windows.Forms.Label
    Friend WithEvents lblZeitdauer As System.Windows.Forms.Label
    Friend WithEvents cboZeitdauerMinuten As System.Windows.Forms.ComboBox
    Friend WithEvents cboZeitdauerStunden As System.Windows.Forms.ComboBox
    Friend WithEvents mocDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdSpeichern As System.Windows.Forms.Button
    Friend WithEvents timUntertauchen As System.Windows.Forms.Timer
    Friend WithEvents timAuftauchenTest As System.Windows.Forms.Timer
    Friend WithEvents timAuftauchen As System.Windows.Forms.Timer
    Friend WithEvents timFormWirdAngezeigt As System.Windows.Forms.Timer
    Friend WithEvents cmdBlaetternNachRechts As System.Windows.Forms.Button
    Friend WithEvents timBlaetternNachRechts As System.Windows.Forms.Timer
    Friend WithEvents cmdBlaetternNachLinks As System.Windows.Forms.Button
    Friend WithEvents timBlaetternNachLinksTeil1 As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil2 As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil3 As System.Windows.Forms.Timer
    Friend WithEvents timBlaetternNachLinksTeil0 As System.Windows.Forms.Timer
    Friend WithEvents clbAnzeige As System.Windows.Forms.CheckedListBox
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAnzeige As System.Windows.Forms.Label
    Friend WithEvents panEingabemasken As System.Windows.Forms.Panel
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents DatenPersonal As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenTaetigkeiten As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenStandorte As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenKulturen As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenErlaeuterungen As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenMaterialeinsatz As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents panDatumTouch As System.Windows.Forms.Panel
    Friend WithEvents cboDatumJahr As System.Windows.Forms.ComboBox
    Friend WithEvents cboDatumMonat As System.Windows.Forms.ComboBox
    Friend WithEvents cboDatumTag As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
