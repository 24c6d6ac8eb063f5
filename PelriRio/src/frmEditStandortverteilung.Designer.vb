<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditStandortverteilung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditStandortverteilung))
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ttiKompletteAnzeige = New System.Windows.Forms.ToolTip(Me.components)
        Me.panHintergrund = New BrateLor.BorderPanel()
        Me.panHauptAnzeige = New System.Windows.Forms.Panel()
        Me.txtEdit = New BrateLor.TextBoxNumerisch()
        Me.dtpEdit = New BrateLor.DateTimePickerIndex()
        Me.panScrollAnzeige = New System.Windows.Forms.Panel()
        Me.vscKontrollAnzeige = New System.Windows.Forms.VScrollBar()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.DatenStandorte = New BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe()
        Me.cmdEintragLoeschen = New System.Windows.Forms.Button()
        Me.panHintergrund.SuspendLayout()
        Me.panHauptAnzeige.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSchliessen
        '
        resources.ApplyResources(Me.cmdSchliessen, "cmdSchliessen")
        Me.cmdSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.ttiKompletteAnzeige.SetToolTip(Me.cmdSchliessen, resources.GetString("cmdSchliessen.ToolTip"))
        Me.cmdSchliessen.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.ttiKompletteAnzeige.SetToolTip(Me.Button2, resources.GetString("Button2.ToolTip"))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'panHintergrund
        '
        resources.ApplyResources(Me.panHintergrund, "panHintergrund")
        Me.panHintergrund.BackColor = System.Drawing.Color.White
        Me.panHintergrund.BorderColor = System.Drawing.Color.LightGray
        Me.panHintergrund.BorderSize = 1
        Me.panHintergrund.Controls.Add(Me.panHauptAnzeige)
        Me.panHintergrund.Controls.Add(Me.lblUeberschrift)
        Me.panHintergrund.Controls.Add(Me.PictureBox2)
        Me.panHintergrund.Controls.Add(Me.DatenStandorte)
        Me.panHintergrund.Controls.Add(Me.cmdEintragLoeschen)
        Me.panHintergrund.Name = "panHintergrund"
        Me.ttiKompletteAnzeige.SetToolTip(Me.panHintergrund, resources.GetString("panHintergrund.ToolTip"))
        '
        'panHauptAnzeige
        '
        resources.ApplyResources(Me.panHauptAnzeige, "panHauptAnzeige")
        Me.panHauptAnzeige.BackColor = System.Drawing.Color.White
        Me.panHauptAnzeige.Controls.Add(Me.txtEdit)
        Me.panHauptAnzeige.Controls.Add(Me.dtpEdit)
        Me.panHauptAnzeige.Controls.Add(Me.panScrollAnzeige)
        Me.panHauptAnzeige.Controls.Add(Me.vscKontrollAnzeige)
        Me.panHauptAnzeige.Name = "panHauptAnzeige"
        Me.ttiKompletteAnzeige.SetToolTip(Me.panHauptAnzeige, resources.GetString("panHauptAnzeige.ToolTip"))
        '
        'txtEdit
        '
        resources.ApplyResources(Me.txtEdit, "txtEdit")
        Me.txtEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEdit.Index = 0
        Me.txtEdit.Name = "txtEdit"
        Me.ttiKompletteAnzeige.SetToolTip(Me.txtEdit, resources.GetString("txtEdit.ToolTip"))
        Me.txtEdit.ZusatzInfo = Nothing
        '
        'dtpEdit
        '
        resources.ApplyResources(Me.dtpEdit, "dtpEdit")
        Me.dtpEdit.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEdit.Index = 0
        Me.dtpEdit.Name = "dtpEdit"
        Me.ttiKompletteAnzeige.SetToolTip(Me.dtpEdit, resources.GetString("dtpEdit.ToolTip"))
        Me.dtpEdit.ZusatzInfo = Nothing
        '
        'panScrollAnzeige
        '
        resources.ApplyResources(Me.panScrollAnzeige, "panScrollAnzeige")
        Me.panScrollAnzeige.BackColor = System.Drawing.Color.White
        Me.panScrollAnzeige.Name = "panScrollAnzeige"
        Me.ttiKompletteAnzeige.SetToolTip(Me.panScrollAnzeige, resources.GetString("panScrollAnzeige.ToolTip"))
        '
        'vscKontrollAnzeige
        '
        resources.ApplyResources(Me.vscKontrollAnzeige, "vscKontrollAnzeige")
        Me.vscKontrollAnzeige.Name = "vscKontrollAnzeige"
        Me.ttiKompletteAnzeige.SetToolTip(Me.vscKontrollAnzeige, resources.GetString("vscKontrollAnzeige.ToolTip"))
        '
        'lblUeberschrift
        '
        resources.ApplyResources(Me.lblUeberschrift, "lblUeberschrift")
        Me.lblUeberschrift.Name = "lblUeberschrift"
        Me.ttiKompletteAnzeige.SetToolTip(Me.lblUeberschrift, resources.GetString("lblUeberschrift.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ttiKompletteAnzeige.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'DatenStandorte
        '
        resources.ApplyResources(Me.DatenStandorte, "DatenStandorte")
        Me.DatenStandorte.Aktiv = False
        Me.DatenStandorte.AllesAnzeigen = False
        Me.DatenStandorte.AnzeigeArt = BrateLor.clsKategorienDaten.AnzeigeArten.AlleAnzeigen
        Me.DatenStandorte.AnzeigeDatum = New Date(2014, 3, 1, 17, 6, 59, 886)
        Me.DatenStandorte.AnzeigeFontSize = 9.0!
        Me.DatenStandorte.AutoAuswahl = False
        Me.DatenStandorte.BackColor = System.Drawing.Color.White
        Me.DatenStandorte.BeTaBenutzung = BrateLor.cENUM_BeTa_Benutzung.AnzeigeNormal_Ohne_Brutto
        Me.DatenStandorte.DatenAnzeigeArt = 1
        Me.DatenStandorte.DatenTabelle = Nothing
        Me.DatenStandorte.DatenTabelle2 = Nothing
        Me.DatenStandorte.DatenTabellenArt = BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe.Datentabellen.Standorte
        Me.DatenStandorte.DragDropSperre = True
        Me.DatenStandorte.LinksSchub = 0
        Me.DatenStandorte.LinksStop = False
        Me.DatenStandorte.Name = "DatenStandorte"
        Me.DatenStandorte.Position = New System.Drawing.Point(412, 30)
        Me.DatenStandorte.ProdisModus = False
        Me.DatenStandorte.RechtsSchub = 0
        Me.DatenStandorte.StammdatenModus = False
        Me.DatenStandorte.StandortverteilungsModus = True
        Me.ttiKompletteAnzeige.SetToolTip(Me.DatenStandorte, resources.GetString("DatenStandorte.ToolTip"))
        Me.DatenStandorte.ToolTipTextImTreeview = False
        Me.DatenStandorte.TouchscreenModus = False
        Me.DatenStandorte.Ueberschrift = "Standorte"
        Me.DatenStandorte.VerschiebeUCONummer = 0
        '
        'cmdEintragLoeschen
        '
        resources.ApplyResources(Me.cmdEintragLoeschen, "cmdEintragLoeschen")
        Me.cmdEintragLoeschen.Name = "cmdEintragLoeschen"
        Me.ttiKompletteAnzeige.SetToolTip(Me.cmdEintragLoeschen, resources.GetString("cmdEintragLoeschen.ToolTip"))
        Me.cmdEintragLoeschen.UseVisualStyleBackColor = True
        '
        'frmEditStandortverteilung
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdSchliessen
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.panHintergrund)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditStandortverteilung"
        Me.ttiKompletteAnzeige.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.panHintergrund.ResumeLayout(False)
        Me.panHintergrund.PerformLayout()
        Me.panHauptAnzeige.ResumeLayout(False)
        Me.panHauptAnzeige.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents panHintergrund As BrateLor.BorderPanel
    Friend WithEvents DatenStandorte As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents panHauptAnzeige As System.Windows.Forms.Panel
    Friend WithEvents panScrollAnzeige As System.Windows.Forms.Panel
    Friend WithEvents vscKontrollAnzeige As System.Windows.Forms.VScrollBar
    Friend WithEvents cmdEintragLoeschen As System.Windows.Forms.Button
    Friend WithEvents ttiKompletteAnzeige As System.Windows.Forms.ToolTip
    Friend WithEvents dtpEdit As BrateLor.DateTimePickerIndex
    Friend WithEvents txtEdit As BrateLor.TextBoxNumerisch
End Class
