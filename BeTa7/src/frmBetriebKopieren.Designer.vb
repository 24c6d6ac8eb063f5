<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBetriebKopieren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBetriebKopieren))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBetriebsname = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblDatenbank = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbuNurStammdaten = New System.Windows.Forms.RadioButton()
        Me.rbuAlleDaten = New System.Windows.Forms.RadioButton()
        Me.cmdKopieren = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.panWarten = New System.Windows.Forms.Panel()
        Me.lblWarten = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.panWarten.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtBetriebsname
        '
        resources.ApplyResources(Me.txtBetriebsname, "txtBetriebsname")
        Me.txtBetriebsname.Name = "txtBetriebsname"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'lblDatenbank
        '
        resources.ApplyResources(Me.lblDatenbank, "lblDatenbank")
        Me.lblDatenbank.Name = "lblDatenbank"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.rbuNurStammdaten)
        Me.GroupBox1.Controls.Add(Me.rbuAlleDaten)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'rbuNurStammdaten
        '
        resources.ApplyResources(Me.rbuNurStammdaten, "rbuNurStammdaten")
        Me.rbuNurStammdaten.Name = "rbuNurStammdaten"
        Me.rbuNurStammdaten.UseVisualStyleBackColor = True
        '
        'rbuAlleDaten
        '
        resources.ApplyResources(Me.rbuAlleDaten, "rbuAlleDaten")
        Me.rbuAlleDaten.Checked = True
        Me.rbuAlleDaten.Name = "rbuAlleDaten"
        Me.rbuAlleDaten.TabStop = True
        Me.rbuAlleDaten.UseVisualStyleBackColor = True
        '
        'cmdKopieren
        '
        resources.ApplyResources(Me.cmdKopieren, "cmdKopieren")
        Me.cmdKopieren.Name = "cmdKopieren"
        Me.cmdKopieren.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'lblHinweis
        '
        resources.ApplyResources(Me.lblHinweis, "lblHinweis")
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Name = "lblHinweis"
        '
        'panWarten
        '
        resources.ApplyResources(Me.panWarten, "panWarten")
        Me.panWarten.Controls.Add(Me.lblWarten)
        Me.panWarten.Name = "panWarten"
        '
        'lblWarten
        '
        resources.ApplyResources(Me.lblWarten, "lblWarten")
        Me.lblWarten.Name = "lblWarten"
        '
        'frmBetriebKopieren
        '
        Me.AcceptButton = Me.cmdKopieren
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAbbrechen
        Me.Controls.Add(Me.panWarten)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdKopieren)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblDatenbank)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBetriebsname)
        Me.Controls.Add(Me.Label26)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBetriebKopieren"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panWarten.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBetriebsname As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblDatenbank As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbuNurStammdaten As System.Windows.Forms.RadioButton
    Friend WithEvents rbuAlleDaten As System.Windows.Forms.RadioButton
    Friend WithEvents cmdKopieren As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents panWarten As System.Windows.Forms.Panel
    Friend WithEvents lblWarten As System.Windows.Forms.Label
End Class
