<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZentral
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZentral))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ProgrammToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuerBetriebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetriebÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.BetriebSchliessenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetriebLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetriebsinformationenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.BetriebKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.BetriebSichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BetriebWiederherstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.BarcodesDruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BetriebAusBeTa6ÜbernehmenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TätigkeitseingabeMitBarcodeleserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TätigkeitseingabeMitMaus = New System.Windows.Forms.ToolStripMenuItem()
        Me.TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersonenbezogeneEingabeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MitBarcodeleserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerDragDropToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KorekturVonTätigkeitseingabenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ArbeitszeiterfassungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StammdatenverwaltungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuswertungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÜbersichtTagebuchdatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatistikTätigkeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomatischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GermanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpanischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfwToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AufUpdatesÜberprüfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfosBetriebsdatenbankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfosÜberBeTaTest3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sfdBetrieb = New System.Windows.Forms.SaveFileDialog()
        Me.ofdBetrieb = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgrammToolStripMenuItem, Me.FensterToolStripMenuItem, Me.AuswertungenToolStripMenuItem, Me.EinstellungenToolStripMenuItem, Me.HilfeToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'ProgrammToolStripMenuItem
        '
        Me.ProgrammToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuerBetriebToolStripMenuItem, Me.BetriebÖffnenToolStripMenuItem, Me.ToolStripMenuItem5, Me.BetriebSchliessenToolStripMenuItem, Me.BetriebLöschenToolStripMenuItem, Me.BetriebsinformationenToolStripMenuItem, Me.ToolStripMenuItem7, Me.BetriebKopierenToolStripMenuItem, Me.ToolStripMenuItem6, Me.BetriebSichernToolStripMenuItem, Me.BetriebWiederherstellenToolStripMenuItem, Me.ToolStripMenuItem8, Me.BarcodesDruckenToolStripMenuItem, Me.ToolStripMenuItem3, Me.BetriebAusBeTa6ÜbernehmenToolStripMenuItem, Me.ToolStripMenuItem4, Me.BeendenToolStripMenuItem})
        Me.ProgrammToolStripMenuItem.Name = "ProgrammToolStripMenuItem"
        resources.ApplyResources(Me.ProgrammToolStripMenuItem, "ProgrammToolStripMenuItem")
        '
        'NeuerBetriebToolStripMenuItem
        '
        Me.NeuerBetriebToolStripMenuItem.Name = "NeuerBetriebToolStripMenuItem"
        resources.ApplyResources(Me.NeuerBetriebToolStripMenuItem, "NeuerBetriebToolStripMenuItem")
        '
        'BetriebÖffnenToolStripMenuItem
        '
        Me.BetriebÖffnenToolStripMenuItem.Name = "BetriebÖffnenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebÖffnenToolStripMenuItem, "BetriebÖffnenToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'BetriebSchliessenToolStripMenuItem
        '
        Me.BetriebSchliessenToolStripMenuItem.Name = "BetriebSchliessenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebSchliessenToolStripMenuItem, "BetriebSchliessenToolStripMenuItem")
        '
        'BetriebLöschenToolStripMenuItem
        '
        Me.BetriebLöschenToolStripMenuItem.Name = "BetriebLöschenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebLöschenToolStripMenuItem, "BetriebLöschenToolStripMenuItem")
        '
        'BetriebsinformationenToolStripMenuItem
        '
        Me.BetriebsinformationenToolStripMenuItem.Name = "BetriebsinformationenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebsinformationenToolStripMenuItem, "BetriebsinformationenToolStripMenuItem")
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'BetriebKopierenToolStripMenuItem
        '
        Me.BetriebKopierenToolStripMenuItem.Name = "BetriebKopierenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebKopierenToolStripMenuItem, "BetriebKopierenToolStripMenuItem")
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'BetriebSichernToolStripMenuItem
        '
        Me.BetriebSichernToolStripMenuItem.Name = "BetriebSichernToolStripMenuItem"
        resources.ApplyResources(Me.BetriebSichernToolStripMenuItem, "BetriebSichernToolStripMenuItem")
        '
        'BetriebWiederherstellenToolStripMenuItem
        '
        Me.BetriebWiederherstellenToolStripMenuItem.Name = "BetriebWiederherstellenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebWiederherstellenToolStripMenuItem, "BetriebWiederherstellenToolStripMenuItem")
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'BarcodesDruckenToolStripMenuItem
        '
        Me.BarcodesDruckenToolStripMenuItem.Name = "BarcodesDruckenToolStripMenuItem"
        resources.ApplyResources(Me.BarcodesDruckenToolStripMenuItem, "BarcodesDruckenToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'BetriebAusBeTa6ÜbernehmenToolStripMenuItem
        '
        Me.BetriebAusBeTa6ÜbernehmenToolStripMenuItem.Name = "BetriebAusBeTa6ÜbernehmenToolStripMenuItem"
        resources.ApplyResources(Me.BetriebAusBeTa6ÜbernehmenToolStripMenuItem, "BetriebAusBeTa6ÜbernehmenToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        resources.ApplyResources(Me.BeendenToolStripMenuItem, "BeendenToolStripMenuItem")
        '
        'FensterToolStripMenuItem
        '
        Me.FensterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TätigkeitseingabeMitBarcodeleserToolStripMenuItem, Me.TätigkeitseingabeMitMaus, Me.TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem, Me.PersonenbezogeneEingabeToolStripMenuItem, Me.KorekturVonTätigkeitseingabenToolStripMenuItem, Me.ToolStripMenuItem2, Me.ArbeitszeiterfassungToolStripMenuItem, Me.AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem, Me.ToolStripMenuItem1, Me.StammdatenverwaltungToolStripMenuItem})
        Me.FensterToolStripMenuItem.Name = "FensterToolStripMenuItem"
        resources.ApplyResources(Me.FensterToolStripMenuItem, "FensterToolStripMenuItem")
        '
        'TätigkeitseingabeMitBarcodeleserToolStripMenuItem
        '
        Me.TätigkeitseingabeMitBarcodeleserToolStripMenuItem.Name = "TätigkeitseingabeMitBarcodeleserToolStripMenuItem"
        resources.ApplyResources(Me.TätigkeitseingabeMitBarcodeleserToolStripMenuItem, "TätigkeitseingabeMitBarcodeleserToolStripMenuItem")
        '
        'TätigkeitseingabeMitMaus
        '
        Me.TätigkeitseingabeMitMaus.Name = "TätigkeitseingabeMitMaus"
        resources.ApplyResources(Me.TätigkeitseingabeMitMaus, "TätigkeitseingabeMitMaus")
        '
        'TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem
        '
        Me.TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem.Name = "TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem"
        resources.ApplyResources(Me.TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem, "TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem")
        '
        'PersonenbezogeneEingabeToolStripMenuItem
        '
        Me.PersonenbezogeneEingabeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MitBarcodeleserToolStripMenuItem, Me.PerDragDropToolStripMenuItem})
        Me.PersonenbezogeneEingabeToolStripMenuItem.Name = "PersonenbezogeneEingabeToolStripMenuItem"
        resources.ApplyResources(Me.PersonenbezogeneEingabeToolStripMenuItem, "PersonenbezogeneEingabeToolStripMenuItem")
        '
        'MitBarcodeleserToolStripMenuItem
        '
        Me.MitBarcodeleserToolStripMenuItem.Name = "MitBarcodeleserToolStripMenuItem"
        resources.ApplyResources(Me.MitBarcodeleserToolStripMenuItem, "MitBarcodeleserToolStripMenuItem")
        '
        'PerDragDropToolStripMenuItem
        '
        Me.PerDragDropToolStripMenuItem.Name = "PerDragDropToolStripMenuItem"
        resources.ApplyResources(Me.PerDragDropToolStripMenuItem, "PerDragDropToolStripMenuItem")
        '
        'KorekturVonTätigkeitseingabenToolStripMenuItem
        '
        Me.KorekturVonTätigkeitseingabenToolStripMenuItem.Name = "KorekturVonTätigkeitseingabenToolStripMenuItem"
        resources.ApplyResources(Me.KorekturVonTätigkeitseingabenToolStripMenuItem, "KorekturVonTätigkeitseingabenToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ArbeitszeiterfassungToolStripMenuItem
        '
        resources.ApplyResources(Me.ArbeitszeiterfassungToolStripMenuItem, "ArbeitszeiterfassungToolStripMenuItem")
        Me.ArbeitszeiterfassungToolStripMenuItem.Name = "ArbeitszeiterfassungToolStripMenuItem"
        '
        'AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem
        '
        resources.ApplyResources(Me.AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem, "AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem")
        Me.AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem.Name = "AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'StammdatenverwaltungToolStripMenuItem
        '
        Me.StammdatenverwaltungToolStripMenuItem.Name = "StammdatenverwaltungToolStripMenuItem"
        resources.ApplyResources(Me.StammdatenverwaltungToolStripMenuItem, "StammdatenverwaltungToolStripMenuItem")
        '
        'AuswertungenToolStripMenuItem
        '
        Me.AuswertungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÜbersichtTagebuchdatenToolStripMenuItem, Me.StatistikTätigkeitenToolStripMenuItem})
        Me.AuswertungenToolStripMenuItem.Name = "AuswertungenToolStripMenuItem"
        resources.ApplyResources(Me.AuswertungenToolStripMenuItem, "AuswertungenToolStripMenuItem")
        '
        'ÜbersichtTagebuchdatenToolStripMenuItem
        '
        Me.ÜbersichtTagebuchdatenToolStripMenuItem.Name = "ÜbersichtTagebuchdatenToolStripMenuItem"
        resources.ApplyResources(Me.ÜbersichtTagebuchdatenToolStripMenuItem, "ÜbersichtTagebuchdatenToolStripMenuItem")
        '
        'StatistikTätigkeitenToolStripMenuItem
        '
        Me.StatistikTätigkeitenToolStripMenuItem.Name = "StatistikTätigkeitenToolStripMenuItem"
        resources.ApplyResources(Me.StatistikTätigkeitenToolStripMenuItem, "StatistikTätigkeitenToolStripMenuItem")
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguagesToolStripMenuItem, Me.OptionenToolStripMenuItem})
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        resources.ApplyResources(Me.EinstellungenToolStripMenuItem, "EinstellungenToolStripMenuItem")
        '
        'LanguagesToolStripMenuItem
        '
        Me.LanguagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutomatischToolStripMenuItem, Me.GermanToolStripMenuItem, Me.EnglishToolStripMenuItem, Me.SpanischToolStripMenuItem})
        Me.LanguagesToolStripMenuItem.Name = "LanguagesToolStripMenuItem"
        resources.ApplyResources(Me.LanguagesToolStripMenuItem, "LanguagesToolStripMenuItem")
        '
        'AutomatischToolStripMenuItem
        '
        Me.AutomatischToolStripMenuItem.Name = "AutomatischToolStripMenuItem"
        resources.ApplyResources(Me.AutomatischToolStripMenuItem, "AutomatischToolStripMenuItem")
        '
        'GermanToolStripMenuItem
        '
        Me.GermanToolStripMenuItem.Name = "GermanToolStripMenuItem"
        resources.ApplyResources(Me.GermanToolStripMenuItem, "GermanToolStripMenuItem")
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        '
        'SpanischToolStripMenuItem
        '
        Me.SpanischToolStripMenuItem.Name = "SpanischToolStripMenuItem"
        resources.ApplyResources(Me.SpanischToolStripMenuItem, "SpanischToolStripMenuItem")
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        resources.ApplyResources(Me.OptionenToolStripMenuItem, "OptionenToolStripMenuItem")
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfwToolStripMenuItem, Me.AufUpdatesÜberprüfenToolStripMenuItem, Me.InfosBetriebsdatenbankToolStripMenuItem, Me.InfosÜberBeTaTest3ToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        resources.ApplyResources(Me.HilfeToolStripMenuItem, "HilfeToolStripMenuItem")
        '
        'HilfwToolStripMenuItem
        '
        Me.HilfwToolStripMenuItem.Name = "HilfwToolStripMenuItem"
        resources.ApplyResources(Me.HilfwToolStripMenuItem, "HilfwToolStripMenuItem")
        '
        'AufUpdatesÜberprüfenToolStripMenuItem
        '
        Me.AufUpdatesÜberprüfenToolStripMenuItem.Name = "AufUpdatesÜberprüfenToolStripMenuItem"
        resources.ApplyResources(Me.AufUpdatesÜberprüfenToolStripMenuItem, "AufUpdatesÜberprüfenToolStripMenuItem")
        '
        'InfosBetriebsdatenbankToolStripMenuItem
        '
        resources.ApplyResources(Me.InfosBetriebsdatenbankToolStripMenuItem, "InfosBetriebsdatenbankToolStripMenuItem")
        Me.InfosBetriebsdatenbankToolStripMenuItem.Name = "InfosBetriebsdatenbankToolStripMenuItem"
        '
        'InfosÜberBeTaTest3ToolStripMenuItem
        '
        Me.InfosÜberBeTaTest3ToolStripMenuItem.Name = "InfosÜberBeTaTest3ToolStripMenuItem"
        resources.ApplyResources(Me.InfosÜberBeTaTest3ToolStripMenuItem, "InfosÜberBeTaTest3ToolStripMenuItem")
        '
        'sfdBetrieb
        '
        Me.sfdBetrieb.AddExtension = False
        Me.sfdBetrieb.DefaultExt = "bbu"
        Me.sfdBetrieb.FileName = "*.bbu"
        '
        'ofdBetrieb
        '
        Me.ofdBetrieb.FileName = "*.bbu"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'frmZentral
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmZentral"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ProgrammToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FensterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TätigkeitseingabeMitMaus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfosÜberBeTaTest3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuswertungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfwToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TätigkeitseingabeMitBarcodeleserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonenbezogeneEingabeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MitBarcodeleserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerDragDropToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KorekturVonTätigkeitseingabenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜbersichtTagebuchdatenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GermanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomatischToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ArbeitszeiterfassungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StammdatenverwaltungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuerBetriebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetriebÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetriebSchliessenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetriebAusBeTa6ÜbernehmenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BetriebSichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetriebWiederherstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfosBetriebsdatenbankToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sfdBetrieb As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofdBetrieb As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BetriebsinformationenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatistikTätigkeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BetriebKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetriebLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SpanischToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarcodesDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents AufUpdatesÜberprüfenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
