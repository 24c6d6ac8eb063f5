<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucoBeTa_DD_DatenEingabe
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
    'Das Layout wird im Code aufgebaut, eine .resx-Datei ist nicht nötig.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panBreite = New System.Windows.Forms.Panel()
        Me.tvwDaten = New System.Windows.Forms.TreeView()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.panMaterial = New System.Windows.Forms.Panel()
        Me.cmsStammdaten = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNeuerEintrag = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNeueGruppe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoeschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsStammdaten.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUeberschrift
        '
        Me.lblUeberschrift.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblUeberschrift.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblUeberschrift.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUeberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblUeberschrift.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblUeberschrift.Location = New System.Drawing.Point(0, 0)
        Me.lblUeberschrift.Name = "lblUeberschrift"
        Me.lblUeberschrift.Size = New System.Drawing.Size(196, 24)
        Me.lblUeberschrift.TabIndex = 0
        Me.lblUeberschrift.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panBreite
        '
        Me.panBreite.BackColor = System.Drawing.SystemColors.ControlDark
        Me.panBreite.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.panBreite.Dock = System.Windows.Forms.DockStyle.Right
        Me.panBreite.Location = New System.Drawing.Point(196, 0)
        Me.panBreite.Name = "panBreite"
        Me.panBreite.Size = New System.Drawing.Size(4, 300)
        Me.panBreite.TabIndex = 4
        '
        'tvwDaten
        '
        Me.tvwDaten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwDaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.tvwDaten.FullRowSelect = True
        Me.tvwDaten.HideSelection = True
        Me.tvwDaten.Location = New System.Drawing.Point(0, 24)
        Me.tvwDaten.Name = "tvwDaten"
        Me.tvwDaten.Size = New System.Drawing.Size(196, 196)
        Me.tvwDaten.TabIndex = 1
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBemerkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtBemerkung.Location = New System.Drawing.Point(0, 24)
        Me.txtBemerkung.Multiline = True
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBemerkung.Size = New System.Drawing.Size(196, 276)
        Me.txtBemerkung.TabIndex = 2
        Me.txtBemerkung.Visible = False
        '
        'panMaterial
        '
        Me.panMaterial.AutoScroll = True
        Me.panMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.panMaterial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMaterial.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panMaterial.Location = New System.Drawing.Point(0, 220)
        Me.panMaterial.Name = "panMaterial"
        Me.panMaterial.Size = New System.Drawing.Size(196, 80)
        Me.panMaterial.TabIndex = 3
        Me.panMaterial.Visible = False
        '
        'cmsStammdaten
        '
        Me.cmsStammdaten.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNeuerEintrag, Me.mnuNeueGruppe, Me.mnuBearbeiten, Me.mnuLoeschen})
        Me.cmsStammdaten.Name = "cmsStammdaten"
        Me.cmsStammdaten.Size = New System.Drawing.Size(160, 92)
        '
        'mnuNeuerEintrag
        '
        Me.mnuNeuerEintrag.Name = "mnuNeuerEintrag"
        Me.mnuNeuerEintrag.Size = New System.Drawing.Size(159, 22)
        Me.mnuNeuerEintrag.Text = "Neuer Eintrag"
        '
        'mnuNeueGruppe
        '
        Me.mnuNeueGruppe.Name = "mnuNeueGruppe"
        Me.mnuNeueGruppe.Size = New System.Drawing.Size(159, 22)
        Me.mnuNeueGruppe.Text = "Neue Gruppe"
        '
        'mnuBearbeiten
        '
        Me.mnuBearbeiten.Name = "mnuBearbeiten"
        Me.mnuBearbeiten.Size = New System.Drawing.Size(159, 22)
        Me.mnuBearbeiten.Text = "Bearbeiten"
        '
        'mnuLoeschen
        '
        Me.mnuLoeschen.Name = "mnuLoeschen"
        Me.mnuLoeschen.Size = New System.Drawing.Size(159, 22)
        Me.mnuLoeschen.Text = "Löschen"
        '
        'ucoBeTa_DD_DatenEingabe
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.tvwDaten)
        Me.Controls.Add(Me.txtBemerkung)
        Me.Controls.Add(Me.panMaterial)
        Me.Controls.Add(Me.lblUeberschrift)
        Me.Controls.Add(Me.panBreite)
        Me.Name = "ucoBeTa_DD_DatenEingabe"
        Me.Size = New System.Drawing.Size(200, 300)
        Me.cmsStammdaten.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panBreite As System.Windows.Forms.Panel
    Friend WithEvents tvwDaten As System.Windows.Forms.TreeView
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents panMaterial As System.Windows.Forms.Panel
    Friend WithEvents cmsStammdaten As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNeuerEintrag As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNeueGruppe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBearbeiten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoeschen As System.Windows.Forms.ToolStripMenuItem

End Class
