<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeEntryForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeEntryForm))
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.mocDatum = New System.Windows.Forms.MonthCalendar()
        Me.panKopf = New System.Windows.Forms.Panel()
        Me.panDBInfo = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAnzeigeEingaben = New System.Windows.Forms.Label()
        Me.lblStatusBarcodeLeser = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panAllgDaten = New System.Windows.Forms.Panel()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboZeitdauerMinuten = New System.Windows.Forms.ComboBox()
        Me.cboZeitdauerStunden = New System.Windows.Forms.ComboBox()
        Me.panScannerMeldungen = New System.Windows.Forms.Panel()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.panPersonal = New System.Windows.Forms.Panel()
        Me.vpbZeit = New BrateLor.VerticalProgressBar()
        Me.tabEingetrageneTaetigkeiten = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdEintragLoeschen = New System.Windows.Forms.Button()
        Me.cmdZeitAusgleich = New System.Windows.Forms.Button()
        Me.lblFehlendeZeit = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSummeTaetigkeiten = New System.Windows.Forms.Label()
        Me.lblSollArbeitszeit = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboPersonal = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.timScannerFocus = New System.Windows.Forms.Timer(Me.components)
        Me.panKopf.SuspendLayout()
        Me.panDBInfo.SuspendLayout()
        Me.panAllgDaten.SuspendLayout()
        Me.panScannerMeldungen.SuspendLayout()
        Me.panPersonal.SuspendLayout()
        Me.SuspendLayout()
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblAnzeigeEingaben
        '
        resources.ApplyResources(Me.lblAnzeigeEingaben, "lblAnzeigeEingaben")
        Me.lblAnzeigeEingaben.BackColor = System.Drawing.Color.White
        Me.lblAnzeigeEingaben.Name = "lblAnzeigeEingaben"
        '
        'lblStatusBarcodeLeser
        '
        resources.ApplyResources(Me.lblStatusBarcodeLeser, "lblStatusBarcodeLeser")
        Me.lblStatusBarcodeLeser.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatusBarcodeLeser.ForeColor = System.Drawing.Color.Green
        Me.lblStatusBarcodeLeser.Name = "lblStatusBarcodeLeser"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        Me.cboZeitdauerStunden.FormattingEnabled = True
        Me.cboZeitdauerStunden.Items.AddRange(New Object() {resources.GetString("cboZeitdauerStunden.Items"), resources.GetString("cboZeitdauerStunden.Items1"), resources.GetString("cboZeitdauerStunden.Items2"), resources.GetString("cboZeitdauerStunden.Items3"), resources.GetString("cboZeitdauerStunden.Items4"), resources.GetString("cboZeitdauerStunden.Items5"), resources.GetString("cboZeitdauerStunden.Items6"), resources.GetString("cboZeitdauerStunden.Items7"), resources.GetString("cboZeitdauerStunden.Items8"), resources.GetString("cboZeitdauerStunden.Items9"), resources.GetString("cboZeitdauerStunden.Items10"), resources.GetString("cboZeitdauerStunden.Items11"), resources.GetString("cboZeitdauerStunden.Items12"), resources.GetString("cboZeitdauerStunden.Items13"), resources.GetString("cboZeitdauerStunden.Items14")})
        Me.cboZeitdauerStunden.Name = "cboZeitdauerStunden"
        '
        'panScannerMeldungen
        '
        resources.ApplyResources(Me.panScannerMeldungen, "panScannerMeldungen")
        Me.panScannerMeldungen.Controls.Add(Me.txtBarcode)
        Me.panScannerMeldungen.Controls.Add(Me.lblAnzeigeEingaben)
        Me.panScannerMeldungen.Controls.Add(Me.lblStatusBarcodeLeser)
        Me.panScannerMeldungen.Name = "panScannerMeldungen"
        '
        'txtBarcode
        '
        resources.ApplyResources(Me.txtBarcode, "txtBarcode")
        Me.txtBarcode.Name = "txtBarcode"
        '
        'panPersonal
        '
        resources.ApplyResources(Me.panPersonal, "panPersonal")
        Me.panPersonal.Controls.Add(Me.vpbZeit)
        Me.panPersonal.Controls.Add(Me.tabEingetrageneTaetigkeiten)
        Me.panPersonal.Controls.Add(Me.Label11)
        Me.panPersonal.Controls.Add(Me.cmdEintragLoeschen)
        Me.panPersonal.Controls.Add(Me.cmdZeitAusgleich)
        Me.panPersonal.Controls.Add(Me.lblFehlendeZeit)
        Me.panPersonal.Controls.Add(Me.Label10)
        Me.panPersonal.Controls.Add(Me.lblSummeTaetigkeiten)
        Me.panPersonal.Controls.Add(Me.lblSollArbeitszeit)
        Me.panPersonal.Controls.Add(Me.Label9)
        Me.panPersonal.Controls.Add(Me.Label8)
        Me.panPersonal.Controls.Add(Me.cboPersonal)
        Me.panPersonal.Controls.Add(Me.Label7)
        Me.panPersonal.Name = "panPersonal"
        '
        'vpbZeit
        '
        resources.ApplyResources(Me.vpbZeit, "vpbZeit")
        Me.vpbZeit.Name = "vpbZeit"
        Me.vpbZeit.Value = 50
        '
        'tabEingetrageneTaetigkeiten
        '
        resources.ApplyResources(Me.tabEingetrageneTaetigkeiten, "tabEingetrageneTaetigkeiten")
        Me.tabEingetrageneTaetigkeiten.Name = "tabEingetrageneTaetigkeiten"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmdEintragLoeschen
        '
        resources.ApplyResources(Me.cmdEintragLoeschen, "cmdEintragLoeschen")
        Me.cmdEintragLoeschen.Image = My.Resources.Resources.loeschen
        Me.cmdEintragLoeschen.Name = "cmdEintragLoeschen"
        Me.cmdEintragLoeschen.UseVisualStyleBackColor = True
        '
        'cmdZeitAusgleich
        '
        resources.ApplyResources(Me.cmdZeitAusgleich, "cmdZeitAusgleich")
        Me.cmdZeitAusgleich.Name = "cmdZeitAusgleich"
        Me.cmdZeitAusgleich.UseVisualStyleBackColor = True
        '
        'lblFehlendeZeit
        '
        resources.ApplyResources(Me.lblFehlendeZeit, "lblFehlendeZeit")
        Me.lblFehlendeZeit.Name = "lblFehlendeZeit"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'lblSummeTaetigkeiten
        '
        resources.ApplyResources(Me.lblSummeTaetigkeiten, "lblSummeTaetigkeiten")
        Me.lblSummeTaetigkeiten.Name = "lblSummeTaetigkeiten"
        '
        'lblSollArbeitszeit
        '
        resources.ApplyResources(Me.lblSollArbeitszeit, "lblSollArbeitszeit")
        Me.lblSollArbeitszeit.Name = "lblSollArbeitszeit"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cboPersonal
        '
        resources.ApplyResources(Me.cboPersonal, "cboPersonal")
        Me.cboPersonal.FormattingEnabled = True
        Me.cboPersonal.Name = "cboPersonal"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'timScannerFocus
        '
        Me.timScannerFocus.Interval = 5000
        '
        'TimeEntryForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panScannerMeldungen)
        Me.Controls.Add(Me.panAllgDaten)
        Me.Controls.Add(Me.panPersonal)
        Me.Controls.Add(Me.panKopf)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "TimeEntryForm"
        Me.panKopf.ResumeLayout(False)
        Me.panDBInfo.ResumeLayout(False)
        Me.panDBInfo.PerformLayout()
        Me.panAllgDaten.ResumeLayout(False)
        Me.panAllgDaten.PerformLayout()
        Me.panScannerMeldungen.ResumeLayout(False)
        Me.panScannerMeldungen.PerformLayout()
        Me.panPersonal.ResumeLayout(False)
        Me.panPersonal.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdSpeichern As System.Windows.Forms.Button
    Friend WithEvents mocDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents panKopf As System.Windows.Forms.Panel
    Friend WithEvents panDBInfo As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAnzeigeEingaben As System.Windows.Forms.Label
    Friend WithEvents lblStatusBarcodeLeser As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panAllgDaten As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboZeitdauerMinuten As System.Windows.Forms.ComboBox
    Friend WithEvents cboZeitdauerStunden As System.Windows.Forms.ComboBox
    Friend WithEvents panScannerMeldungen As System.Windows.Forms.Panel
    Friend WithEvents panPersonal As System.Windows.Forms.Panel
    Friend WithEvents vpbZeit As BrateLor.VerticalProgressBar
    Friend WithEvents tabEingetrageneTaetigkeiten As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdEintragLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdZeitAusgleich As System.Windows.Forms.Button
    Friend WithEvents lblFehlendeZeit As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSummeTaetigkeiten As System.Windows.Forms.Label
    Friend WithEvents lblSollArbeitszeit As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboPersonal As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents timScannerFocus As System.Windows.Forms.Timer
End Class
