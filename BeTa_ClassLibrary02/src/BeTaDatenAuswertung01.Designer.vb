<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaDatenAuswertung01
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaDatenAuswertung01))
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panAllgDaten = New System.Windows.Forms.Panel()
        Me.panKalender = New System.Windows.Forms.Panel()
        Me.mocDatum = New System.Windows.Forms.MonthCalendar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtZRAnfang = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtZREnde = New System.Windows.Forms.TextBox()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdWeiter = New System.Windows.Forms.Button()
        Me.panEingabemasken = New System.Windows.Forms.Panel()
        Me.DatenPersonal = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenKulturen = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenStandorte = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenTaetigkeiten = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.DatenMaterialeinsatz = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panAllgDaten.SuspendLayout()
        Me.panKalender.SuspendLayout()
        Me.panEingabemasken.SuspendLayout()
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
        'panAllgDaten
        '
        resources.ApplyResources(Me.panAllgDaten, "panAllgDaten")
        Me.panAllgDaten.BackColor = System.Drawing.SystemColors.Control
        Me.panAllgDaten.Controls.Add(Me.panKalender)
        Me.panAllgDaten.Controls.Add(Me.Label1)
        Me.panAllgDaten.Controls.Add(Me.Label2)
        Me.panAllgDaten.Controls.Add(Me.txtZRAnfang)
        Me.panAllgDaten.Controls.Add(Me.Label3)
        Me.panAllgDaten.Controls.Add(Me.txtZREnde)
        Me.panAllgDaten.Controls.Add(Me.cmdAbbrechen)
        Me.panAllgDaten.Controls.Add(Me.cmdWeiter)
        Me.panAllgDaten.Name = "panAllgDaten"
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
        'txtZRAnfang
        '
        resources.ApplyResources(Me.txtZRAnfang, "txtZRAnfang")
        Me.txtZRAnfang.Name = "txtZRAnfang"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtZREnde
        '
        resources.ApplyResources(Me.txtZREnde, "txtZREnde")
        Me.txtZREnde.Name = "txtZREnde"
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.BackColor = System.Drawing.Color.Red
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdWeiter
        '
        resources.ApplyResources(Me.cmdWeiter, "cmdWeiter")
        Me.cmdWeiter.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.UseVisualStyleBackColor = False
        '
        'panEingabemasken
        '
        resources.ApplyResources(Me.panEingabemasken, "panEingabemasken")
        Me.panEingabemasken.Controls.Add(Me.DatenMaterialeinsatz)
        Me.panEingabemasken.Controls.Add(Me.DatenTaetigkeiten)
        Me.panEingabemasken.Controls.Add(Me.DatenStandorte)
        Me.panEingabemasken.Controls.Add(Me.DatenKulturen)
        Me.panEingabemasken.Controls.Add(Me.DatenPersonal)
        Me.panEingabemasken.Name = "panEingabemasken"
        '
        'DatenPersonal
        '
        resources.ApplyResources(Me.DatenPersonal, "DatenPersonal")
        Me.DatenPersonal.AnzeigeArt = 1
        Me.DatenPersonal.BeTaBenutzung = 3
        Me.DatenPersonal.DatenTabellenArt = 1
        Me.DatenPersonal.Name = "DatenPersonal"
        Me.DatenPersonal.Ueberschrift = "Personal"
        '
        'DatenKulturen
        '
        resources.ApplyResources(Me.DatenKulturen, "DatenKulturen")
        Me.DatenKulturen.AnzeigeArt = 1
        Me.DatenKulturen.BeTaBenutzung = 3
        Me.DatenKulturen.DatenTabellenArt = 2
        Me.DatenKulturen.Name = "DatenKulturen"
        Me.DatenKulturen.Ueberschrift = "Kulturen"
        '
        'DatenStandorte
        '
        resources.ApplyResources(Me.DatenStandorte, "DatenStandorte")
        Me.DatenStandorte.AnzeigeArt = 1
        Me.DatenStandorte.BeTaBenutzung = 3
        Me.DatenStandorte.DatenTabellenArt = 3
        Me.DatenStandorte.Name = "DatenStandorte"
        Me.DatenStandorte.Ueberschrift = "Standorte"
        '
        'DatenTaetigkeiten
        '
        resources.ApplyResources(Me.DatenTaetigkeiten, "DatenTaetigkeiten")
        Me.DatenTaetigkeiten.AnzeigeArt = 1
        Me.DatenTaetigkeiten.BeTaBenutzung = 3
        Me.DatenTaetigkeiten.DatenTabellenArt = 4
        Me.DatenTaetigkeiten.Name = "DatenTaetigkeiten"
        Me.DatenTaetigkeiten.Ueberschrift = "Tätigkeiten"
        '
        'DatenMaterialeinsatz
        '
        resources.ApplyResources(Me.DatenMaterialeinsatz, "DatenMaterialeinsatz")
        Me.DatenMaterialeinsatz.AnzeigeArt = 1
        Me.DatenMaterialeinsatz.BeTaBenutzung = 3
        Me.DatenMaterialeinsatz.DatenTabellenArt = 5
        Me.DatenMaterialeinsatz.Name = "DatenMaterialeinsatz"
        Me.DatenMaterialeinsatz.Ueberschrift = "Material"
        '
        'BeTaDatenAuswertung01
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panEingabemasken)
        Me.Controls.Add(Me.panAllgDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaDatenAuswertung01"
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panDBInfo.PerformLayout()
        Me.panAllgDaten.ResumeLayout(False)
        Me.panAllgDaten.PerformLayout()
        Me.panKalender.ResumeLayout(False)
        Me.panEingabemasken.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panAllgDaten As System.Windows.Forms.Panel
    Friend WithEvents panKalender As System.Windows.Forms.Panel
    Friend WithEvents mocDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtZRAnfang As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtZREnde As System.Windows.Forms.TextBox
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents panEingabemasken As System.Windows.Forms.Panel
    Friend WithEvents DatenPersonal As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenKulturen As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenStandorte As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenTaetigkeiten As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents DatenMaterialeinsatz As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe

End Class
