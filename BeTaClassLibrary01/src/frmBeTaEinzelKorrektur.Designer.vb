<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeTaEinzelKorrektur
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBeTaEinzelKorrektur))
        Me.lblKategorie = New System.Windows.Forms.Label()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboDaten = New System.Windows.Forms.ComboBox()
        Me.chbAllesAnzeigen = New System.Windows.Forms.CheckBox()
        Me.mocDatum = New System.Windows.Forms.MonthCalendar()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.txtDatum = New BrateLor.TextBoxNumerisch()
        Me.txtZeitdauer = New BrateLor.TextBoxNumerisch()
        Me.SuspendLayout()
        '
        'lblKategorie
        '
        Me.lblKategorie.AutoSize = True
        Me.lblKategorie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKategorie.Location = New System.Drawing.Point(6, 6)
        Me.lblKategorie.Name = "lblKategorie"
        Me.lblKategorie.Size = New System.Drawing.Size(86, 16)
        Me.lblKategorie.TabIndex = 0
        Me.lblKategorie.Text = "lblKategorie"
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Location = New System.Drawing.Point(289, 54)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(99, 24)
        Me.cmdSchliessen.TabIndex = 1
        Me.cmdSchliessen.Text = "Abbrechen"
        Me.cmdSchliessen.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(394, 55)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 24)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "Übernehmen"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cboDaten
        '
        Me.cboDaten.FormattingEnabled = True
        Me.cboDaten.Location = New System.Drawing.Point(9, 25)
        Me.cboDaten.Name = "cboDaten"
        Me.cboDaten.Size = New System.Drawing.Size(485, 24)
        Me.cboDaten.TabIndex = 3
        '
        'chbAllesAnzeigen
        '
        Me.chbAllesAnzeigen.AutoSize = True
        Me.chbAllesAnzeigen.Location = New System.Drawing.Point(9, 58)
        Me.chbAllesAnzeigen.Name = "chbAllesAnzeigen"
        Me.chbAllesAnzeigen.Size = New System.Drawing.Size(113, 20)
        Me.chbAllesAnzeigen.TabIndex = 4
        Me.chbAllesAnzeigen.Text = "Alles Anzeigen"
        Me.chbAllesAnzeigen.UseVisualStyleBackColor = True
        Me.chbAllesAnzeigen.Visible = False
        '
        'mocDatum
        '
        Me.mocDatum.Location = New System.Drawing.Point(9, 6)
        Me.mocDatum.Name = "mocDatum"
        Me.mocDatum.TabIndex = 6
        Me.mocDatum.Visible = False
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Location = New System.Drawing.Point(9, 25)
        Me.txtBemerkung.Multiline = True
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(379, 188)
        Me.txtBemerkung.TabIndex = 8
        '
        'txtDatum
        '
        Me.txtDatum.Index = 0
        Me.txtDatum.Location = New System.Drawing.Point(8, 25)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(84, 22)
        Me.txtDatum.TabIndex = 7
        Me.txtDatum.ZusatzInfo = Nothing
        '
        'txtZeitdauer
        '
        Me.txtZeitdauer.Index = 0
        Me.txtZeitdauer.Location = New System.Drawing.Point(8, 25)
        Me.txtZeitdauer.Name = "txtZeitdauer"
        Me.txtZeitdauer.Size = New System.Drawing.Size(270, 22)
        Me.txtZeitdauer.TabIndex = 5
        Me.txtZeitdauer.Visible = False
        Me.txtZeitdauer.ZusatzInfo = Nothing
        '
        'frmBeTaEinzelKorrektur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(505, 90)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtBemerkung)
        Me.Controls.Add(Me.txtDatum)
        Me.Controls.Add(Me.txtZeitdauer)
        Me.Controls.Add(Me.chbAllesAnzeigen)
        Me.Controls.Add(Me.cboDaten)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.lblKategorie)
        Me.Controls.Add(Me.mocDatum)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBeTaEinzelKorrektur"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblKategorie As System.Windows.Forms.Label
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cboDaten As System.Windows.Forms.ComboBox
    Friend WithEvents chbAllesAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents txtZeitdauer As BrateLor.TextBoxNumerisch
    Friend WithEvents mocDatum As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtDatum As BrateLor.TextBoxNumerisch
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
End Class
