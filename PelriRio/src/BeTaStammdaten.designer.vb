<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaStammdaten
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaStammdaten))
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panEingabemasken = New System.Windows.Forms.Panel()
        Me.panAllgDaten = New System.Windows.Forms.Panel()
        Me.lblAnzeige = New System.Windows.Forms.Label()
        Me.clbAnzeige = New System.Windows.Forms.CheckedListBox()
        Me.cmdBlaetternNachLinks = New System.Windows.Forms.Button()
        Me.cmdBlaetternNachRechts = New System.Windows.Forms.Button()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.timUntertauchen = New System.Windows.Forms.Timer(Me.components)
        Me.timAuftauchenTest = New System.Windows.Forms.Timer(Me.components)
        Me.timAuftauchen = New System.Windows.Forms.Timer(Me.components)
        Me.timFormWirdAngezeigt = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachRechts = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil1 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil2 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil3 = New System.Windows.Forms.Timer(Me.components)
        Me.timBlaetternNachLinksTeil0 = New System.Windows.Forms.Timer(Me.components)
        Me.DatenMaterialeinsatz = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenTaetigkeiten = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenStandorte = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenKulturen = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenPersonal = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panEingabemasken.SuspendLayout()
        Me.panAllgDaten.SuspendLayout()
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
        Me.panEingabemasken.Controls.Add(Me.DatenTaetigkeiten)
        Me.panEingabemasken.Controls.Add(Me.DatenStandorte)
        Me.panEingabemasken.Controls.Add(Me.DatenKulturen)
        Me.panEingabemasken.Controls.Add(Me.DatenPersonal)
        Me.panEingabemasken.Name = "panEingabemasken"
        '
        'panAllgDaten
        '
        resources.ApplyResources(Me.panAllgDaten, "panAllgDaten")
        Me.panAllgDaten.BackColor = System.Drawing.SystemColors.Control
        Me.panAllgDaten.Controls.Add(Me.lblAnzeige)
        Me.panAllgDaten.Controls.Add(Me.clbAnzeige)
        Me.panAllgDaten.Controls.Add(Me.cmdBlaetternNachLinks)
        Me.panAllgDaten.Controls.Add(Me.cmdBlaetternNachRechts)
        Me.panAllgDaten.Controls.Add(Me.cmdSchliessen)
        Me.panAllgDaten.Name = "panAllgDaten"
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
        'cmdSchliessen
        '
        resources.ApplyResources(Me.cmdSchliessen, "cmdSchliessen")
        Me.cmdSchliessen.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdSchliessen.ForeColor = System.Drawing.Color.White
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.UseVisualStyleBackColor = False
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
        'DatenMaterialeinsatz
        '
        resources.ApplyResources(Me.DatenMaterialeinsatz, "DatenMaterialeinsatz")
        Me.DatenMaterialeinsatz.Aktiv = False
        Me.DatenMaterialeinsatz.AllesAnzeigen = False
        Me.DatenMaterialeinsatz.AnzeigeArt = 3
        Me.DatenMaterialeinsatz.AnzeigeDatum = New Date(2014, 3, 1, 16, 59, 18, 485)
        Me.DatenMaterialeinsatz.AnzeigeFontSize = 10
        Me.DatenMaterialeinsatz.AutoAuswahl = False
        Me.DatenMaterialeinsatz.BackColor = System.Drawing.SystemColors.Control
        Me.DatenMaterialeinsatz.BeTaBenutzung = 2
        Me.DatenMaterialeinsatz.DatenAnzeigeArt = 1
        Me.DatenMaterialeinsatz.DatenTabelle = Nothing
        Me.DatenMaterialeinsatz.DatenTabelle2 = Nothing
        Me.DatenMaterialeinsatz.DatenTabellenArt = 5
        Me.DatenMaterialeinsatz.DragDropSperre = False
        Me.DatenMaterialeinsatz.LinksSchub = 0
        Me.DatenMaterialeinsatz.LinksStop = False
        Me.DatenMaterialeinsatz.Name = "DatenMaterialeinsatz"
        Me.DatenMaterialeinsatz.Position = New System.Drawing.Point(474, 0)
        Me.DatenMaterialeinsatz.ProdisModus = False
        Me.DatenMaterialeinsatz.RechtsSchub = 0
        Me.DatenMaterialeinsatz.StammdatenModus = True
        Me.DatenMaterialeinsatz.StandortverteilungsModus = False
        Me.DatenMaterialeinsatz.ToolTipTextImTreeview = False
        Me.DatenMaterialeinsatz.TouchscreenModus = False
        Me.DatenMaterialeinsatz.Ueberschrift = "Material"
        Me.DatenMaterialeinsatz.VerschiebeUCONummer = 0
        '
        'DatenTaetigkeiten
        '
        resources.ApplyResources(Me.DatenTaetigkeiten, "DatenTaetigkeiten")
        Me.DatenTaetigkeiten.Aktiv = False
        Me.DatenTaetigkeiten.AllesAnzeigen = False
        Me.DatenTaetigkeiten.AnzeigeArt = 1
        Me.DatenTaetigkeiten.AnzeigeDatum = New Date(2014, 3, 1, 16, 59, 18, 610)
        Me.DatenTaetigkeiten.AnzeigeFontSize = 10
        Me.DatenTaetigkeiten.AutoAuswahl = False
        Me.DatenTaetigkeiten.BackColor = System.Drawing.SystemColors.Control
        Me.DatenTaetigkeiten.BeTaBenutzung = 2
        Me.DatenTaetigkeiten.DatenAnzeigeArt = 1
        Me.DatenTaetigkeiten.DatenTabelle = Nothing
        Me.DatenTaetigkeiten.DatenTabelle2 = Nothing
        Me.DatenTaetigkeiten.DatenTabellenArt = 4
        Me.DatenTaetigkeiten.DragDropSperre = False
        Me.DatenTaetigkeiten.LinksSchub = 0
        Me.DatenTaetigkeiten.LinksStop = False
        Me.DatenTaetigkeiten.Name = "DatenTaetigkeiten"
        Me.DatenTaetigkeiten.Position = New System.Drawing.Point(359, 0)
        Me.DatenTaetigkeiten.ProdisModus = False
        Me.DatenTaetigkeiten.RechtsSchub = 0
        Me.DatenTaetigkeiten.StammdatenModus = True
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
        Me.DatenStandorte.AnzeigeDatum = New Date(2014, 3, 1, 16, 59, 18, 658)
        Me.DatenStandorte.AnzeigeFontSize = 10
        Me.DatenStandorte.AutoAuswahl = False
        Me.DatenStandorte.BackColor = System.Drawing.SystemColors.Control
        Me.DatenStandorte.BeTaBenutzung = 2
        Me.DatenStandorte.DatenAnzeigeArt = 1
        Me.DatenStandorte.DatenTabelle = Nothing
        Me.DatenStandorte.DatenTabelle2 = Nothing
        Me.DatenStandorte.DatenTabellenArt = 3
        Me.DatenStandorte.DragDropSperre = False
        Me.DatenStandorte.LinksSchub = 0
        Me.DatenStandorte.LinksStop = False
        Me.DatenStandorte.Name = "DatenStandorte"
        Me.DatenStandorte.Position = New System.Drawing.Point(301, 0)
        Me.DatenStandorte.ProdisModus = False
        Me.DatenStandorte.RechtsSchub = 0
        Me.DatenStandorte.StammdatenModus = True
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
        Me.DatenKulturen.AnzeigeDatum = New Date(2014, 3, 1, 16, 59, 18, 696)
        Me.DatenKulturen.AnzeigeFontSize = 10
        Me.DatenKulturen.AutoAuswahl = False
        Me.DatenKulturen.BackColor = System.Drawing.SystemColors.Control
        Me.DatenKulturen.BeTaBenutzung = 2
        Me.DatenKulturen.DatenAnzeigeArt = 1
        Me.DatenKulturen.DatenTabelle = Nothing
        Me.DatenKulturen.DatenTabelle2 = Nothing
        Me.DatenKulturen.DatenTabellenArt = 2
        Me.DatenKulturen.DragDropSperre = False
        Me.DatenKulturen.LinksSchub = 0
        Me.DatenKulturen.LinksStop = False
        Me.DatenKulturen.Name = "DatenKulturen"
        Me.DatenKulturen.Position = New System.Drawing.Point(179, 0)
        Me.DatenKulturen.ProdisModus = False
        Me.DatenKulturen.RechtsSchub = 0
        Me.DatenKulturen.StammdatenModus = True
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
        Me.DatenPersonal.AnzeigeDatum = New Date(2014, 3, 1, 16, 59, 18, 733)
        Me.DatenPersonal.AnzeigeFontSize = 10
        Me.DatenPersonal.AutoAuswahl = False
        Me.DatenPersonal.BackColor = System.Drawing.SystemColors.Control
        Me.DatenPersonal.BeTaBenutzung = 2
        Me.DatenPersonal.DatenAnzeigeArt = 1
        Me.DatenPersonal.DatenTabelle = Nothing
        Me.DatenPersonal.DatenTabelle2 = Nothing
        Me.DatenPersonal.DatenTabellenArt = 1
        Me.DatenPersonal.DragDropSperre = False
        Me.DatenPersonal.LinksSchub = 0
        Me.DatenPersonal.LinksStop = False
        Me.DatenPersonal.Name = "DatenPersonal"
        Me.DatenPersonal.Position = New System.Drawing.Point(22, 0)
        Me.DatenPersonal.ProdisModus = False
        Me.DatenPersonal.RechtsSchub = 0
        Me.DatenPersonal.StammdatenModus = True
        Me.DatenPersonal.StandortverteilungsModus = False
        Me.DatenPersonal.ToolTipTextImTreeview = False
        Me.DatenPersonal.TouchscreenModus = False
        Me.DatenPersonal.Ueberschrift = "Personal"
        Me.DatenPersonal.VerschiebeUCONummer = 0
        '
        'BeTaStammdaten
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panEingabemasken)
        Me.Controls.Add(Me.panAllgDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaStammdaten"
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panEingabemasken.ResumeLayout(False)
        Me.panAllgDaten.ResumeLayout(False)
        Me.panAllgDaten.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panAllgDaten As System.Windows.Forms.Panel
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents timUntertauchen As Timer
    Friend WithEvents timAuftauchenTest As Timer
    Friend WithEvents timAuftauchen As Timer
    Friend WithEvents timFormWirdAngezeigt As Timer
    Friend WithEvents cmdBlaetternNachRechts As Button
    Friend WithEvents timBlaetternNachRechts As Timer
    Friend WithEvents cmdBlaetternNachLinks As Button
    Friend WithEvents timBlaetternNachLinksTeil1 As Timer
    Friend WithEvents timBlaetternNachLinksTeil2 As Timer
    Friend WithEvents timBlaetternNachLinksTeil3 As Timer
    Friend WithEvents timBlaetternNachLinksTeil0 As Timer
    Friend WithEvents clbAnzeige As CheckedListBox
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAnzeige As System.Windows.Forms.Label
    Friend WithEvents panEingabemasken As System.Windows.Forms.Panel
    Friend WithEvents DatenPersonal As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenTaetigkeiten As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenStandorte As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenKulturen As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenMaterialeinsatz As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe

End Class
