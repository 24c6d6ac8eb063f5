' Declares the fields of this partial settings form: an RFID object whose events the form can
' handle, further object instances, notice and admin-login flags, and admin-login controls created
' together with the form. The constructor only builds the designer layout, and Dispose releases
' the designer component container before disposing the base form.
Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so form methods can handle its events through Handles clauses.
    ''' </summary>
    Private WithEvents RFID_GIS As New BrateLor.clsRFID_GIS()
    Dim Zusatzfunktionen As New BrateLor.clsZusatz()

    Private blnHinweisFensterNeuLaden As Boolean = False
    Private blnHinweisDBNeuLaden As Boolean = False

    Dim strTempRFID As String = ""
    Dim blnRFIDAnfang As Boolean = True
    Dim AktuellerRFIDUser As New BrateLor.clsUser

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is still disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

#Region "ADMIN-Aktionen"

    'Komponenten-Deklarationen
    Private panAbdeckung As New System.Windows.Forms.Panel
    Private lblHinweisUeberschrift As New System.Windows.Forms.Label
    Private lblHinweis As New System.Windows.Forms.Label
    Private lblAdmins As New System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents here and on the login button lets their events be bound with Handles clauses.
    ''' </summary>
    Private WithEvents cboAdmins As New System.Windows.Forms.ComboBox
    Private lblAdminPasswort As New System.Windows.Forms.Label
    Private txtAdminPasswort As New System.Windows.Forms.TextBox
    Private WithEvents butAdminLogIn As New System.Windows.Forms.Button
    'Sachen fürs LogIn
    Private strAdminPasswort As String = String.Empty
    Private blnAdminAbfrageModus As Boolean = False


#End Region

End Class
