''' <summary>
''' Loads the special-function list at construction from a string resource chosen by the application
''' culture's two-letter language code, falling back to the German resource, and exposes the filled
''' clsSonderfunktionen read-only.
''' </summary>
Public Class clsSonderfunktionenListe

    Private Zusatzfunktionen As New clsZusatz
    Private sfnSonderfunktionen As New clsSonderfunktionen

    Public Sub New()
        SF_laden(My.Application.Culture.TwoLetterISOLanguageName)
    End Sub

    Private Sub SF_laden(ByVal strLanguage As String)
        Dim intI As Integer = 0
        Dim strListe As String
        Dim strFelder() As String
        Dim strZeilen() As String

        Select Case strLanguage
            Case "de"
                strListe = My.Resources.ListeSonderfunktionen_de
            Case "es"
                strListe = My.Resources.ListeSonderfunktionen_es
            Case "en"
                strListe = My.Resources.ListeSonderfunktionen_en
            Case Else
                strListe = My.Resources.ListeSonderfunktionen_de
        End Select

        strZeilen = strListe.Split(vbCr)
        For intI = 0 To strZeilen.GetUpperBound(0)
            strFelder = strZeilen(intI).Split(",")
            ' Only lines with exactly five comma-separated fields are added, so a blank line or a
            ' text containing a comma is skipped.
            If strFelder.GetUpperBound(0) = 4 Then
                ' CInt2 gives 0 for a bad ID or action code; Val reads the time with a dot decimal
                ' separator in any culture.
                sfnSonderfunktionen.Add(Zusatzfunktionen.CInt2(strFelder(0)), strFelder(1), Val(strFelder(2)), strFelder(3), Zusatzfunktionen.CInt2(strFelder(4)))
            End If
        Next
    End Sub

    Public ReadOnly Property Sonderfunktionen As clsSonderfunktionen
        Get
            Return Me.sfnSonderfunktionen
        End Get
    End Property

End Class
