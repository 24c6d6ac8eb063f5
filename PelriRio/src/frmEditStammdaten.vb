Imports System.Diagnostics                              'Wird für das Tracing benötigt
Imports System.Windows.Forms                            'Wird benötigt, um mit dem Bildschirm zu interagieren
Imports BrateLor                          'Enthält die Zusatzfunktionen
Imports PelriRio.clsKontextUebergabe.enuKontext
Imports PelriRio.clsUserMenuPermission.enuPermission

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditStammdaten
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtTaetigkeitenKuerzel As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lblTitelTaetigkeiten As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtTaetigkeitenName As System.Windows.Forms.TextBox
    Friend WithEvents panMaterialEinzeln As BrateLor.BorderPanel
    Friend WithEvents cboMaterialAktuell As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtMaterialBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents cboMaterialVE As System.Windows.Forms.ComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents cmdMaterialVEVerwalten As System.Windows.Forms.Button
    Friend WithEvents txtMaterialBarcode As BrateLor.TextBoxNumerisch
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtMaterialKuerzel As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents lblTitelMaterial As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txtMaterialName As System.Windows.Forms.TextBox
    Friend WithEvents dtpKulturende As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpKulturbeginn As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdStandortverteilung As System.Windows.Forms.Button
    Friend WithEvents txtStandorteName As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitelStandorte As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtStandorteKuerzel As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtStandorteBarcode As BrateLor.TextBoxNumerisch
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtStandorteBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboStandorteAktuell As System.Windows.Forms.ComboBox
    Friend WithEvents panStandorteEinzeln As BrateLor.BorderPanel
    Friend WithEvents panAbdeckung As System.Windows.Forms.Panel
    Friend WithEvents panLoeschen As BrateLor.BorderPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHinweisLoeschen As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox

#Region "Variabeln"

    'Die folgenden Variabeln beziehen sich auf das Formular
    Private Zusatzfunktionen As New clsZusatz       'Enthält die Zusatzfunktionen, z.B. für die Possitionierung
    'Die folgenden   Variabeln hinzugefügt im Zuge der Formulareditors für variable Formulare
    Private Standorteverteilung As frmEditStandortverteilung 'Ist das Formular, auf dem alle möglichen Stammdaten - Unterstammdaten gepflegt werden können
    Private EditorVE As frmEditVE               'Bietet den Editor für die PFlege der Verpackungseinheiten
    ''' <summary>
    ''' Like every Integer field, these three start at 0 until the dialog assigns them.
    ''' </summary>
    Private intKategorie As Integer
    Private intAenderungsArt As Integer
    Private intKey As Integer
    Private blnGruppe As Boolean                                'Für die Überprüfung, ob es sich um eine Gruppe handelt
    'the Following variabeln are added for the editing of different categories
    Private KategorienDaten As New clsKategorienDaten

    ''' <summary>
    ''' Dim at class level makes this Private, like the fields above it, and it starts as False.
    ''' </summary>
    Dim blnAnzeigeAktualisieren As Boolean
    ''' <summary>
    ''' Callers subscribe with AddHandler or through a WithEvents field. When no handler is
    ''' attached, RaiseEvent does nothing and throws no exception, so the dialog can raise this even
    ''' when it is shown on its own.
    ''' </summary>
    Public Event AnzeigeAktualisieren As AnzeigeAktualisierenEventHandler

#End Region

#Region "Properties"
    ''' <summary>
    ''' This is a plain Private field even though it sits in the Properties region, so no outside
    ''' code can read it. As an Integer it holds at most 2,147,483,647 and starts at 0 until it is
    ''' assigned.
    ''' </summary>
    Private intAlterBarcode As Integer

#End Region

End Class
