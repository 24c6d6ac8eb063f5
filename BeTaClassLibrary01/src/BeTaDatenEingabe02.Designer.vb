<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeTaDatenEingabe02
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeTaDatenEingabe02))
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.panAllgDaten = New System.Windows.Forms.Panel()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.mocDatum = New System.Windows.Forms.MonthCalendar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboZeitdauerMinuten = New System.Windows.Forms.ComboBox()
        Me.cboZeitdauerStunden = New System.Windows.Forms.ComboBox()
        Me.lblStatusBarcodeLeser = New System.Windows.Forms.Label()
        Me.lblAnzeigeEingaben = New System.Windows.Forms.Label()
        Me.panScannerMeldungen = New System.Windows.Forms.Panel()
        Me.panLetzterScanvorgang = New System.Windows.Forms.Panel()
        Me.lblLetzterScan = New System.Windows.Forms.Label()
        Me.lblUBLetzterScan = New System.Windows.Forms.Label()
        Me.txtBarcode = New BrateLor.TextBoxNumerisch()
        Me.timScannerFocus = New System.Windows.Forms.Timer(Me.components)
        Me.timLetzerScanLoeschen = New System.Windows.Forms.Timer(Me.components)
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panAllgDaten.SuspendLayout()
        Me.panScannerMeldungen.SuspendLayout()
        Me.panLetzterScanvorgang.SuspendLayout()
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
        Me.panAllgDaten.Controls.Add(Me.cmdAbbrechen)
        Me.panAllgDaten.Controls.Add(Me.cmdLoeschen)
        Me.panAllgDaten.Controls.Add(Me.cmdSpeichern)
        Me.panAllgDaten.Controls.Add(Me.mocDatum)
        Me.panAllgDaten.Controls.Add(Me.Label4)
        Me.panAllgDaten.Controls.Add(Me.Label3)
        Me.panAllgDaten.Controls.Add(Me.Label2)
        Me.panAllgDaten.Controls.Add(Me.Label1)
        Me.panAllgDaten.Controls.Add(Me.cboZeitdauerMinuten)
        Me.panAllgDaten.Controls.Add(Me.cboZeitdauerStunden)
        Me.panAllgDaten.Name = "panAllgDaten"
        '
        'cmdAbbrechen
        '
        resources.ApplyResources(Me.cmdAbbrechen, "cmdAbbrechen")
        Me.cmdAbbrechen.BackColor = System.Drawing.Color.Red
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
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
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'mocDatum
        '
        resources.ApplyResources(Me.mocDatum, "mocDatum")
        Me.mocDatum.Name = "mocDatum"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        Me.cboZeitdauerStunden.Items.AddRange(New Object() {resources.GetString("cboZeitdauerStunden.Items"), resources.GetString("cboZeitdauerStunden.Items1"), resources.GetString("cboZeitdauerStunden.Items2"), resources.GetString("cboZeitdauerStunden.Items3"), resources.GetString("cboZeitdauerStunden.Items4"), resources.GetString("cboZeitdauerStunden.Items5"), resources.GetString("cboZeitdauerStunden.Items6"), resources.GetString("cboZeitdauerStunden.Items7"), resources.GetString("cboZeitdauerStunden.Items8"), resources.GetString("cboZeitdauerStunden.Items9"), resources.GetString("cboZeitdauerStunden.Items10"), resources.GetString("cboZeitdauerStunden.Items11"), resources.GetString("cboZeitdauerStunden.Items12"), resources.GetString("cboZeitdauerStunden.Items13"), resources.GetString("cboZeitdauerStunden.Items14")})
        Me.cboZeitdauerStunden.Name = "cboZeitdauerStunden"
        '
        'lblStatusBarcodeLeser
        '
        resources.ApplyResources(Me.lblStatusBarcodeLeser, "lblStatusBarcodeLeser")
        Me.lblStatusBarcodeLeser.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatusBarcodeLeser.ForeColor = System.Drawing.Color.Green
        Me.lblStatusBarcodeLeser.Name = "lblStatusBarcodeLeser"
        '
        'lblAnzeigeEingaben
        '
        resources.ApplyResources(Me.lblAnzeigeEingaben, "lblAnzeigeEingaben")
        Me.lblAnzeigeEingaben.BackColor = System.Drawing.Color.White
        Me.lblAnzeigeEingaben.Name = "lblAnzeigeEingaben"
        '
        'panScannerMeldungen
        '
        resources.ApplyResources(Me.panScannerMeldungen, "panScannerMeldungen")
        Me.panScannerMeldungen.Controls.Add(Me.panLetzterScanvorgang)
        Me.panScannerMeldungen.Controls.Add(Me.txtBarcode)
        Me.panScannerMeldungen.Controls.Add(Me.lblAnzeigeEingaben)
        Me.panScannerMeldungen.Controls.Add(Me.lblStatusBarcodeLeser)
        Me.panScannerMeldungen.Name = "panScannerMeldungen"
        '
        'panLetzterScanvorgang
        '
        resources.ApplyResources(Me.panLetzterScanvorgang, "panLetzterScanvorgang")
        Me.panLetzterScanvorgang.BackColor = System.Drawing.SystemColors.Control
        Me.panLetzterScanvorgang.Controls.Add(Me.lblLetzterScan)
        Me.panLetzterScanvorgang.Controls.Add(Me.lblUBLetzterScan)
        Me.panLetzterScanvorgang.Name = "panLetzterScanvorgang"
        '
        'lblLetzterScan
        '
        resources.ApplyResources(Me.lblLetzterScan, "lblLetzterScan")
        Me.lblLetzterScan.Name = "lblLetzterScan"
        '
        'lblUBLetzterScan
        '
        resources.ApplyResources(Me.lblUBLetzterScan, "lblUBLetzterScan")
        Me.lblUBLetzterScan.Name = "lblUBLetzterScan"
        '
        'txtBarcode
        '
        resources.ApplyResources(Me.txtBarcode, "txtBarcode")
        Me.txtBarcode.Index = 0
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.ZusatzInfo = Nothing
        '
        'timScannerFocus
        '
        Me.timScannerFocus.Interval = 5000
        '
        'timLetzerScanLoeschen
        '
        Me.timLetzerScanLoeschen.Interval = 10000
        '
        'BeTaDatenEingabe02
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panScannerMeldungen)
        Me.Controls.Add(Me.panAllgDaten)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "BeTaDatenEingabe02"
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panDBInfo.PerformLayout()
        Me.panAllgDaten.ResumeLayout(False)
        Me.panAllgDaten.PerformLayout()
        Me.panScannerMeldungen.ResumeLayout(False)
        Me.panScannerMeldungen.PerformLayout()
        Me.panLetzterScanvorgang.ResumeLayout(False)
        Me.panLetzterScanvorgang.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents panAllgDaten As System.Windows.Forms.Panel
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdSpeichern As System.Windows.Forms.Button
    Friend WithEvents mocDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboZeitdauerMinuten As System.Windows.Forms.ComboBox
    Friend WithEvents cboZeitdauerStunden As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatusBarcodeLeser As System.Windows.Forms.Label
    Friend WithEvents lblAnzeigeEingaben As System.Windows.Forms.Label
    Friend WithEvents panScannerMeldungen As System.Windows.Forms.Panel
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents timScannerFocus As System.Windows.Forms.Timer
    Friend WithEvents txtBarcode As BrateLor.TextBoxNumerisch
    Friend WithEvents panLetzterScanvorgang As System.Windows.Forms.Panel
    Friend WithEvents lblLetzterScan As System.Windows.Forms.Label
    Friend WithEvents lblUBLetzterScan As System.Windows.Forms.Label
    Friend WithEvents timLetzerScanLoeschen As System.Windows.Forms.Timer
End Class
