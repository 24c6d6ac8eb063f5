<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditVE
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditVE))
        Me.cmdSchliessen = New System.Windows.Forms.Button
        Me.ttiKompletteAnzeige = New System.Windows.Forms.ToolTip(Me.components)
        Me.panHintergrund = New BrateLor.BorderPanel
        Me.cmdNeu = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmdEintragLoeschen = New System.Windows.Forms.Button
        Me.panHauptAnzeige = New System.Windows.Forms.Panel
        Me.txtEdit = New BrateLor.TextBoxIndex
        Me.panScrollAnzeige = New System.Windows.Forms.Panel
        Me.vscKontrollAnzeige = New System.Windows.Forms.VScrollBar
        Me.panHintergrund.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHauptAnzeige.SuspendLayout()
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
        'panHintergrund
        '
        resources.ApplyResources(Me.panHintergrund, "panHintergrund")
        Me.panHintergrund.BackColor = System.Drawing.Color.White
        Me.panHintergrund.BorderColor = System.Drawing.Color.LightGray
        Me.panHintergrund.BorderSize = 1
        Me.panHintergrund.Controls.Add(Me.cmdNeu)
        Me.panHintergrund.Controls.Add(Me.PictureBox2)
        Me.panHintergrund.Controls.Add(Me.cmdEintragLoeschen)
        Me.panHintergrund.Controls.Add(Me.panHauptAnzeige)
        Me.panHintergrund.Name = "panHintergrund"
        Me.ttiKompletteAnzeige.SetToolTip(Me.panHintergrund, resources.GetString("panHintergrund.ToolTip"))
        '
        'cmdNeu
        '
        resources.ApplyResources(Me.cmdNeu, "cmdNeu")
        Me.cmdNeu.Name = "cmdNeu"
        Me.ttiKompletteAnzeige.SetToolTip(Me.cmdNeu, resources.GetString("cmdNeu.ToolTip"))
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.LightGray
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ttiKompletteAnzeige.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'cmdEintragLoeschen
        '
        resources.ApplyResources(Me.cmdEintragLoeschen, "cmdEintragLoeschen")
        Me.cmdEintragLoeschen.Name = "cmdEintragLoeschen"
        Me.ttiKompletteAnzeige.SetToolTip(Me.cmdEintragLoeschen, resources.GetString("cmdEintragLoeschen.ToolTip"))
        Me.cmdEintragLoeschen.UseVisualStyleBackColor = True
        '
        'panHauptAnzeige
        '
        resources.ApplyResources(Me.panHauptAnzeige, "panHauptAnzeige")
        Me.panHauptAnzeige.BackColor = System.Drawing.Color.White
        Me.panHauptAnzeige.Controls.Add(Me.txtEdit)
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
        'frmEditVE
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdSchliessen
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.panHintergrund)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditVE"
        Me.ttiKompletteAnzeige.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.panHintergrund.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHauptAnzeige.ResumeLayout(False)
        Me.panHauptAnzeige.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panHintergrund As BrateLor.BorderPanel
    Friend WithEvents panHauptAnzeige As System.Windows.Forms.Panel
    Friend WithEvents panScrollAnzeige As System.Windows.Forms.Panel
    Friend WithEvents vscKontrollAnzeige As System.Windows.Forms.VScrollBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdEintragLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents ttiKompletteAnzeige As System.Windows.Forms.ToolTip
    Friend WithEvents cmdNeu As System.Windows.Forms.Button
    Friend WithEvents txtEdit As BrateLor.TextBoxIndex
End Class
