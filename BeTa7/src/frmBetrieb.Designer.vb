<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBetrieb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBetrieb))
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdVerbindungsTest = New System.Windows.Forms.Button()
        Me.cmdDBSuchen = New System.Windows.Forms.Button()
        Me.panWarten = New System.Windows.Forms.Panel()
        Me.lblWarten = New System.Windows.Forms.Label()
        Me.cboDatenbank = New System.Windows.Forms.ComboBox()
        Me.lblDatenbank = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.panBetriebOeffnen = New System.Windows.Forms.Panel()
        Me.panBetriebNeu = New System.Windows.Forms.Panel()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBetriebsname = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.panBetriebBearbeiten = New BrateLor.BorderPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtMySQLBenutzernamen = New System.Windows.Forms.TextBox()
        Me.txtMySQLPasswort = New System.Windows.Forms.TextBox()
        Me.lblUeberschriftDatenbankanbindung = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtMySQLServerAdresse = New System.Windows.Forms.TextBox()
        Me.txtMySQLPort = New BrateLor.TextBoxNumerisch()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.panWarten.SuspendLayout()
        Me.panBetriebOeffnen.SuspendLayout()
        Me.panBetriebNeu.SuspendLayout()
        Me.panBetriebBearbeiten.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdVerbindungsTest
        '
        resources.ApplyResources(Me.cmdVerbindungsTest, "cmdVerbindungsTest")
        Me.cmdVerbindungsTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVerbindungsTest.Name = "cmdVerbindungsTest"
        Me.cmdVerbindungsTest.UseVisualStyleBackColor = True
        '
        'cmdDBSuchen
        '
        resources.ApplyResources(Me.cmdDBSuchen, "cmdDBSuchen")
        Me.cmdDBSuchen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDBSuchen.Name = "cmdDBSuchen"
        Me.cmdDBSuchen.UseVisualStyleBackColor = True
        '
        'panWarten
        '
        resources.ApplyResources(Me.panWarten, "panWarten")
        Me.panWarten.BackColor = System.Drawing.Color.White
        Me.panWarten.Controls.Add(Me.lblWarten)
        Me.panWarten.Name = "panWarten"
        '
        'lblWarten
        '
        resources.ApplyResources(Me.lblWarten, "lblWarten")
        Me.lblWarten.Name = "lblWarten"
        '
        'cboDatenbank
        '
        resources.ApplyResources(Me.cboDatenbank, "cboDatenbank")
        Me.cboDatenbank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDatenbank.FormattingEnabled = True
        Me.cboDatenbank.Name = "cboDatenbank"
        '
        'lblDatenbank
        '
        resources.ApplyResources(Me.lblDatenbank, "lblDatenbank")
        Me.lblDatenbank.Name = "lblDatenbank"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'panBetriebOeffnen
        '
        resources.ApplyResources(Me.panBetriebOeffnen, "panBetriebOeffnen")
        Me.panBetriebOeffnen.BackColor = System.Drawing.Color.White
        Me.panBetriebOeffnen.Controls.Add(Me.cboDatenbank)
        Me.panBetriebOeffnen.Controls.Add(Me.Label27)
        Me.panBetriebOeffnen.Name = "panBetriebOeffnen"
        '
        'panBetriebNeu
        '
        resources.ApplyResources(Me.panBetriebNeu, "panBetriebNeu")
        Me.panBetriebNeu.BackColor = System.Drawing.Color.White
        Me.panBetriebNeu.Controls.Add(Me.lblHinweis)
        Me.panBetriebNeu.Controls.Add(Me.lblDatenbank)
        Me.panBetriebNeu.Controls.Add(Me.Label4)
        Me.panBetriebNeu.Controls.Add(Me.txtBetriebsname)
        Me.panBetriebNeu.Controls.Add(Me.Label6)
        Me.panBetriebNeu.Name = "panBetriebNeu"
        '
        'lblHinweis
        '
        resources.ApplyResources(Me.lblHinweis, "lblHinweis")
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Name = "lblHinweis"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtBetriebsname
        '
        resources.ApplyResources(Me.txtBetriebsname, "txtBetriebsname")
        Me.txtBetriebsname.Name = "txtBetriebsname"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'panBetriebBearbeiten
        '
        resources.ApplyResources(Me.panBetriebBearbeiten, "panBetriebBearbeiten")
        Me.panBetriebBearbeiten.BackColor = System.Drawing.Color.White
        Me.panBetriebBearbeiten.BorderColor = System.Drawing.Color.LightGray
        Me.panBetriebBearbeiten.BorderSize = 1
        Me.panBetriebBearbeiten.Controls.Add(Me.Label28)
        Me.panBetriebBearbeiten.Controls.Add(Me.txtMySQLBenutzernamen)
        Me.panBetriebBearbeiten.Controls.Add(Me.txtMySQLPasswort)
        Me.panBetriebBearbeiten.Controls.Add(Me.lblUeberschriftDatenbankanbindung)
        Me.panBetriebBearbeiten.Controls.Add(Me.Label29)
        Me.panBetriebBearbeiten.Controls.Add(Me.txtMySQLServerAdresse)
        Me.panBetriebBearbeiten.Controls.Add(Me.txtMySQLPort)
        Me.panBetriebBearbeiten.Controls.Add(Me.Label26)
        Me.panBetriebBearbeiten.Controls.Add(Me.Label30)
        Me.panBetriebBearbeiten.Name = "panBetriebBearbeiten"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'txtMySQLBenutzernamen
        '
        resources.ApplyResources(Me.txtMySQLBenutzernamen, "txtMySQLBenutzernamen")
        Me.txtMySQLBenutzernamen.Name = "txtMySQLBenutzernamen"
        '
        'txtMySQLPasswort
        '
        resources.ApplyResources(Me.txtMySQLPasswort, "txtMySQLPasswort")
        Me.txtMySQLPasswort.Name = "txtMySQLPasswort"
        '
        'lblUeberschriftDatenbankanbindung
        '
        resources.ApplyResources(Me.lblUeberschriftDatenbankanbindung, "lblUeberschriftDatenbankanbindung")
        Me.lblUeberschriftDatenbankanbindung.Name = "lblUeberschriftDatenbankanbindung"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'txtMySQLServerAdresse
        '
        resources.ApplyResources(Me.txtMySQLServerAdresse, "txtMySQLServerAdresse")
        Me.txtMySQLServerAdresse.Name = "txtMySQLServerAdresse"
        '
        'txtMySQLPort
        '
        resources.ApplyResources(Me.txtMySQLPort, "txtMySQLPort")
        Me.txtMySQLPort.Index = 0
        Me.txtMySQLPort.Name = "txtMySQLPort"
        Me.txtMySQLPort.ZusatzInfo = Nothing
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'frmBetrieb
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAbbrechen
        Me.Controls.Add(Me.panBetriebNeu)
        Me.Controls.Add(Me.cmdDBSuchen)
        Me.Controls.Add(Me.cmdVerbindungsTest)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.panWarten)
        Me.Controls.Add(Me.panBetriebOeffnen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.panBetriebBearbeiten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBetrieb"
        Me.panWarten.ResumeLayout(False)
        Me.panBetriebOeffnen.ResumeLayout(False)
        Me.panBetriebOeffnen.PerformLayout()
        Me.panBetriebNeu.ResumeLayout(False)
        Me.panBetriebNeu.PerformLayout()
        Me.panBetriebBearbeiten.ResumeLayout(False)
        Me.panBetriebBearbeiten.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panBetriebBearbeiten As BrateLor.BorderPanel
    Friend WithEvents lblUeberschriftDatenbankanbindung As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtMySQLBenutzernamen As System.Windows.Forms.TextBox
    Friend WithEvents txtMySQLServerAdresse As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtMySQLPasswort As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtMySQLPort As BrateLor.TextBoxNumerisch
    Friend WithEvents lblDatenbank As System.Windows.Forms.Label
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdVerbindungsTest As System.Windows.Forms.Button
    Friend WithEvents cboDatenbank As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDBSuchen As System.Windows.Forms.Button
    Friend WithEvents panWarten As System.Windows.Forms.Panel
    Friend WithEvents lblWarten As System.Windows.Forms.Label
    Friend WithEvents panBetriebOeffnen As System.Windows.Forms.Panel
    Friend WithEvents panBetriebNeu As System.Windows.Forms.Panel
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBetriebsname As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
