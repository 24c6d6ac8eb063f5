<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeTaKontrolleEingabe
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBeTaKontrolleEingabe))
    Me.panKopf = New System.Windows.Forms.Panel()
    Me.panDBInfo = New System.Windows.Forms.Panel()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.lblUeberschrift = New System.Windows.Forms.Label()
    Me.panFuss = New System.Windows.Forms.Panel()
    Me.cmdZurueck = New System.Windows.Forms.Button()
    Me.cmdSpeichernKo = New System.Windows.Forms.Button()
    Me.panEingabe = New System.Windows.Forms.Panel()
    Me.panHauptAnzeige = New System.Windows.Forms.Panel()
    Me.panScrollAnzeige = New System.Windows.Forms.Panel()
    Me.vscKontrollAnzeige = New System.Windows.Forms.VScrollBar()
    Me.ttiKompletteAnzeige = New System.Windows.Forms.ToolTip(Me.components)
    Me.timAutoSpeichern = New System.Windows.Forms.Timer(Me.components)
    Me.panKopf.SuspendLayout()
    Me.panDBInfo.SuspendLayout()
    Me.panFuss.SuspendLayout()
    Me.panEingabe.SuspendLayout()
    Me.panHauptAnzeige.SuspendLayout()
    Me.SuspendLayout()
    '
    'panKopf
    '
    resources.ApplyResources(Me.panKopf, "panKopf")
    Me.panKopf.BackColor = System.Drawing.SystemColors.Control
    Me.panKopf.Controls.Add(Me.panDBInfo)
    Me.panKopf.Controls.Add(Me.lblUeberschrift)
    Me.panKopf.Name = "panKopf"
    Me.ttiKompletteAnzeige.SetToolTip(Me.panKopf, resources.GetString("panKopf.ToolTip"))
    '
    'panDBInfo
    '
    resources.ApplyResources(Me.panDBInfo, "panDBInfo")
    Me.panDBInfo.BackColor = System.Drawing.Color.Red
    Me.panDBInfo.Controls.Add(Me.Label5)
    Me.panDBInfo.Name = "panDBInfo"
    Me.ttiKompletteAnzeige.SetToolTip(Me.panDBInfo, resources.GetString("panDBInfo.ToolTip"))
    '
    'Label5
    '
    resources.ApplyResources(Me.Label5, "Label5")
    Me.Label5.Name = "Label5"
    Me.ttiKompletteAnzeige.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
    '
    'lblUeberschrift
    '
    resources.ApplyResources(Me.lblUeberschrift, "lblUeberschrift")
    Me.lblUeberschrift.Name = "lblUeberschrift"
    Me.ttiKompletteAnzeige.SetToolTip(Me.lblUeberschrift, resources.GetString("lblUeberschrift.ToolTip"))
    '
    'panFuss
    '
    resources.ApplyResources(Me.panFuss, "panFuss")
    Me.panFuss.Controls.Add(Me.cmdZurueck)
    Me.panFuss.Controls.Add(Me.cmdSpeichernKo)
    Me.panFuss.Name = "panFuss"
    Me.ttiKompletteAnzeige.SetToolTip(Me.panFuss, resources.GetString("panFuss.ToolTip"))
    '
    'cmdZurueck
    '
    resources.ApplyResources(Me.cmdZurueck, "cmdZurueck")
    Me.cmdZurueck.BackColor = System.Drawing.Color.Red
    Me.cmdZurueck.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdZurueck.Name = "cmdZurueck"
    Me.cmdZurueck.TabStop = False
    Me.ttiKompletteAnzeige.SetToolTip(Me.cmdZurueck, resources.GetString("cmdZurueck.ToolTip"))
    Me.cmdZurueck.UseVisualStyleBackColor = False
    '
    'cmdSpeichernKo
    '
    resources.ApplyResources(Me.cmdSpeichernKo, "cmdSpeichernKo")
    Me.cmdSpeichernKo.BackColor = System.Drawing.Color.ForestGreen
    Me.cmdSpeichernKo.ForeColor = System.Drawing.Color.White
    Me.cmdSpeichernKo.Name = "cmdSpeichernKo"
    Me.cmdSpeichernKo.TabStop = False
    Me.ttiKompletteAnzeige.SetToolTip(Me.cmdSpeichernKo, resources.GetString("cmdSpeichernKo.ToolTip"))
    Me.cmdSpeichernKo.UseVisualStyleBackColor = False
    '
    'panEingabe
    '
    resources.ApplyResources(Me.panEingabe, "panEingabe")
    Me.panEingabe.Controls.Add(Me.panHauptAnzeige)
    Me.panEingabe.Name = "panEingabe"
    Me.ttiKompletteAnzeige.SetToolTip(Me.panEingabe, resources.GetString("panEingabe.ToolTip"))
    '
    'panHauptAnzeige
    '
    resources.ApplyResources(Me.panHauptAnzeige, "panHauptAnzeige")
    Me.panHauptAnzeige.BackColor = System.Drawing.Color.White
    Me.panHauptAnzeige.Controls.Add(Me.panScrollAnzeige)
    Me.panHauptAnzeige.Controls.Add(Me.vscKontrollAnzeige)
    Me.panHauptAnzeige.Name = "panHauptAnzeige"
    Me.ttiKompletteAnzeige.SetToolTip(Me.panHauptAnzeige, resources.GetString("panHauptAnzeige.ToolTip"))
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
    'timAutoSpeichern
    '
    Me.timAutoSpeichern.Interval = 1000
    '
    'frmBeTaKontrolleEingabe
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.panEingabe)
    Me.Controls.Add(Me.panFuss)
    Me.Controls.Add(Me.panKopf)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "frmBeTaKontrolleEingabe"
    Me.ttiKompletteAnzeige.SetToolTip(Me, resources.GetString("$this.ToolTip"))
    Me.panKopf.ResumeLayout(False)
    Me.panDBInfo.ResumeLayout(False)
    Me.panDBInfo.PerformLayout()
    Me.panFuss.ResumeLayout(False)
    Me.panEingabe.ResumeLayout(False)
    Me.panHauptAnzeige.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents panKopf As System.Windows.Forms.Panel
  Friend WithEvents panDBInfo As System.Windows.Forms.Panel
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
  Friend WithEvents panFuss As System.Windows.Forms.Panel
  Friend WithEvents cmdSpeichernKo As System.Windows.Forms.Button
  Friend WithEvents cmdZurueck As System.Windows.Forms.Button
  Friend WithEvents panEingabe As System.Windows.Forms.Panel
  Friend WithEvents panHauptAnzeige As System.Windows.Forms.Panel
  Friend WithEvents panScrollAnzeige As System.Windows.Forms.Panel
  Friend WithEvents vscKontrollAnzeige As System.Windows.Forms.VScrollBar
  Friend WithEvents ttiKompletteAnzeige As System.Windows.Forms.ToolTip
  Friend WithEvents timAutoSpeichern As System.Windows.Forms.Timer
End Class
