<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBetriebsInfos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBetriebsInfos))
        Me.txtBetriebsname = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDBName = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.grbDBServer = New System.Windows.Forms.GroupBox
        Me.lblPasswort = New System.Windows.Forms.Label
        Me.lblBenutzername = New System.Windows.Forms.Label
        Me.lblPort = New System.Windows.Forms.Label
        Me.lblServer = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblHinweis = New System.Windows.Forms.Label
        Me.grbDBServer.SuspendLayout()
        Me.SuspendLayout()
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
        'txtDBName
        '
        resources.ApplyResources(Me.txtDBName, "txtDBName")
        Me.txtDBName.Name = "txtDBName"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblDBName
        '
        resources.ApplyResources(Me.lblDBName, "lblDBName")
        Me.lblDBName.Name = "lblDBName"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'grbDBServer
        '
        resources.ApplyResources(Me.grbDBServer, "grbDBServer")
        Me.grbDBServer.Controls.Add(Me.lblPasswort)
        Me.grbDBServer.Controls.Add(Me.lblBenutzername)
        Me.grbDBServer.Controls.Add(Me.lblPort)
        Me.grbDBServer.Controls.Add(Me.lblServer)
        Me.grbDBServer.Controls.Add(Me.Label28)
        Me.grbDBServer.Controls.Add(Me.Label29)
        Me.grbDBServer.Controls.Add(Me.Label3)
        Me.grbDBServer.Controls.Add(Me.Label30)
        Me.grbDBServer.Name = "grbDBServer"
        Me.grbDBServer.TabStop = False
        '
        'lblPasswort
        '
        resources.ApplyResources(Me.lblPasswort, "lblPasswort")
        Me.lblPasswort.Name = "lblPasswort"
        '
        'lblBenutzername
        '
        resources.ApplyResources(Me.lblBenutzername, "lblBenutzername")
        Me.lblBenutzername.Name = "lblBenutzername"
        '
        'lblPort
        '
        resources.ApplyResources(Me.lblPort, "lblPort")
        Me.lblPort.Name = "lblPort"
        '
        'lblServer
        '
        resources.ApplyResources(Me.lblServer, "lblServer")
        Me.lblServer.Name = "lblServer"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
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
        'lblHinweis
        '
        resources.ApplyResources(Me.lblHinweis, "lblHinweis")
        Me.lblHinweis.ForeColor = System.Drawing.Color.Red
        Me.lblHinweis.Name = "lblHinweis"
        '
        'frmBetriebsInfos
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAbbrechen
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grbDBServer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblDBName)
        Me.Controls.Add(Me.txtDBName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBetriebsname)
        Me.Controls.Add(Me.Label26)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBetriebsInfos"
        Me.grbDBServer.ResumeLayout(False)
        Me.grbDBServer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBetriebsname As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDBName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grbDBServer As System.Windows.Forms.GroupBox
    Friend WithEvents lblBenutzername As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblPasswort As System.Windows.Forms.Label
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
End Class
