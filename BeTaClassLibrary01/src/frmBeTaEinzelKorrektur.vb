' Presents a one-field correction dialog for a single activity record that is shown in the grid on
' DatenKorrektur01a, then writes the new value back. The public fields are read by Anzeige on
' first activation, so the caller must set them before the form is shown. Anzeige uses
' strDBDatenfeld to choose one input: a combo filled from a lookup table, or a text box for date,
' duration or remark. It seeds that input from strText. cmdOK_Click uses the same field name to
' pick a column, runs an UPDATE on taetigkeiten for row intID, and copies the shown text into grid
' cell intZeile/intSpalte. The date box can open a calendar that temporarily makes the form
' taller.
Option Explicit On

Imports Tabelle
Imports BrateLor
Imports BeTaClassLibrary01.mdlVariablen
Public Class frmBeTaEinzelKorrektur

    Inherits Form
#Region "Deklarationen"

    ''' <summary>
    ''' Helper instance used to read row fields, convert text to integers and dates, and format
    ''' dates for SQL.
    ''' </summary>
    Dim Zusatzfunktionen As New clsZusatz

    ''' <summary>ID eines Datensatzes</summary>
    Public intID As Integer = 0

    ''' <summary>Zeile des Datensatzes im Bereichsbeobachter</summary>
    Public intZeile As Integer = 0
    ''' <summary>Spalte des Datensatzes im Bereichsbeobachter</summary>
    Public intSpalte As Integer = 0
    ''' <summary>Text aus Bereichsbeobachter</summary>
    Public strText As String = ""
    ''' <summary>Kategorie des Datensatzes im Bereichsbeobachter</summary>
    Public strKategorie As String = ""
    ''' <summary>Datenfeldname des Datensatzes im Bereichsbeobachter</summary>
    Public strDBDatenfeld As String = ""

    ''' <summary>
    ''' Captured when the form is created and passed to DatenSammelnKulturen, so the culture list
    ''' reflects that moment.
    ''' </summary>
    Dim datAnzeigeDatum As DateTime = Now

    ''' <summary>True once Anzeige has built the inputs.</summary>
    Dim blnAngezeigt As Boolean = False

#End Region

    ''' <summary>
    ''' Anzeige runs on the first activation only, so the inputs are built from strText once and
    ''' keep the user's edits when the dialog regains focus.
    ''' </summary>
    Private Sub frmBeTaEinzelKorrektur_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not blnAngezeigt Then
            blnAngezeigt = True
            Anzeige()
        End If
    End Sub

    Private Sub frmBeTaEinzelKorrektur_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The compact height fits only a single-line input and the buttons; the remark layout
        ' raises it to 264 and the calendar to 180.
        Me.Height = 90

    End Sub

    Private Sub Anzeige()
        'Diese Prozdur erstellt die Auswahlliste für die Korrekur

        Dim dtAnzeige As DataTable = New DataTable
        Dim strSuche As String = ""
        Dim strSortierung As String = ""
        Dim drErgebnis() As System.Data.DataRow
        Dim intAnzahl As Integer = 0
        Dim i As Integer
        Dim strName As String
        ' This local shadows the public intID field, so inside Anzeige it holds each lookup row's
        ' ID, not the record's ID.
        Dim intID As Integer
        ' Stays 0 when strText matches no entry, so the first sorted entry is preselected; if
        ' several entries match, the last match wins.
        Dim intStandard As Integer = 0

        lblKategorie.Text = strKategorie

        'Bedientelemente auf unsichtbar
        cboDaten.Visible = False
        ' Every input starts hidden and the Select below shows exactly one of them.
        txtDatum.Visible = False
        txtZeitdauer.Visible = False
        txtBemerkung.Visible = False

        Select Case strDBDatenfeld
            Case "Name"

                cboDaten.Visible = True
                cboDaten.Items.Clear()
                DatenSammelnPersonal(dtAnzeige)
                ' Excludes rows flagged as Gliederungspunkt and the row whose PersonalID is 1000.
                strSuche = "Gliederungspunkt = False AND PersonalID <> 1000"
                strSortierung = "Name ASC"
                Try
                    ' If the filter or sort throws, the method returns with the combo visible but
                    ' empty.
                    drErgebnis = dtAnzeige.Select(strSuche, strSortierung)
                Catch exp As Exception
                    Exit Sub
                End Try
                ' GetUpperBound is -1 for an empty array, so intAnzahl is 0 and the combo stays
                ' empty; OK then writes nothing because no item is selected.
                intAnzahl = drErgebnis.GetUpperBound(0) + 1
                If intAnzahl = 0 Then Exit Sub

                For i = 0 To intAnzahl - 1
                    ' The display text is "Vorname Name", so strText must use the same form, e.g.
                    ' "Anna Berg", to be preselected.
                    strName = Zusatzfunktionen.AuslesenRows(drErgebnis, i, "Vorname") + " " + Zusatzfunktionen.AuslesenRows(drErgebnis, i, "Name")
                    intID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drErgebnis, i, "PersonalID"))
                    If strText = strName Then
                        intStandard = i
                    End If
                    ' Each item carries its row ID, which cmdOK_Click reads back as ItemIntData.
                    cboDaten.Items.Add(New MyCboItem(strName, intID, ""))
                Next
                cboDaten.SelectedIndex = intStandard

            Case "Kulturname"

                cboDaten.Visible = True
                cboDaten.Items.Clear()
                DatenSammelnKulturen(dtAnzeige, datAnzeigeDatum, True)
                strSuche = "Gliederungspunkt = False AND KulturID <> 1000"
                strSortierung = "Kulturname ASC"
                Try
                    drErgebnis = dtAnzeige.Select(strSuche, strSortierung)
                Catch exp As Exception
                    Exit Sub
                End Try
                intAnzahl = drErgebnis.GetUpperBound(0) + 1
                If intAnzahl = 0 Then Exit Sub

                For i = 0 To intAnzahl - 1
                    strName = Zusatzfunktionen.AuslesenRows(drErgebnis, i, "Kulturname")
                    intID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drErgebnis, i, "KulturID"))
                    ' Only this case trims both sides before comparing; the other lists compare
                    ' exactly.
                    If Trim(strText) = Trim(strName) Then
                        intStandard = i
                    End If
                    cboDaten.Items.Add(New MyCboItem(strName, intID, ""))
                Next
                cboDaten.SelectedIndex = intStandard

            Case "Standortname", "MaterialName"

                ' Locations and materials fill the same list; the name column is strDBDatenfeld itself.
                cboDaten.Visible = True
                cboDaten.Items.Clear()
                If strDBDatenfeld = "Standortname" Then DatenSammelnStandorte(dtAnzeige) Else DatenSammelnMaterial(dtAnzeige)
                strSuche = "Gliederungspunkt = False"
                strSortierung = strDBDatenfeld & " ASC"
                Try
                    drErgebnis = dtAnzeige.Select(strSuche, strSortierung)
                Catch exp As Exception
                    Exit Sub
                End Try
                intAnzahl = drErgebnis.GetUpperBound(0) + 1
                If intAnzahl = 0 Then Exit Sub

                For i = 0 To intAnzahl - 1
                    strName = Zusatzfunktionen.AuslesenRows(drErgebnis, i, strDBDatenfeld)
                    ' The ID column follows the name column: StandortID for locations, MaterialID
                    ' for materials.
                    intID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drErgebnis, i, If(strDBDatenfeld = "Standortname", "StandortID", "MaterialID")))
                    If strText = strName Then
                        intStandard = i
                    End If
                    cboDaten.Items.Add(New MyCboItem(strName, intID, ""))
                Next
                cboDaten.SelectedIndex = intStandard

            Case "Taetigkeiten"

                cboDaten.Visible = True
                cboDaten.Items.Clear()
                DatenSammelnTaetigkeiten(dtAnzeige)
                ' The ID read here comes from StdTaetigkeitID but is written into the TaetigkeitID
                ' column by cmdOK_Click.
                strSuche = "Gliederungspunkt = False AND StdTaetigkeitID <> 1000"
                strSortierung = "Taetigkeiten ASC"
                Try
                    drErgebnis = dtAnzeige.Select(strSuche, strSortierung)
                Catch exp As Exception
                    Exit Sub
                End Try
                intAnzahl = drErgebnis.GetUpperBound(0) + 1
                If intAnzahl = 0 Then Exit Sub

                For i = 0 To intAnzahl - 1
                    strName = Zusatzfunktionen.AuslesenRows(drErgebnis, i, "Taetigkeiten")
                    intID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(drErgebnis, i, "StdTaetigkeitID"))
                    If strText = strName Then
                        intStandard = i
                    End If
                    cboDaten.Items.Add(New MyCboItem(strName, intID, ""))
                Next
                cboDaten.SelectedIndex = intStandard

            Case "Datum"

                ' Aligns OK to the form's right edge with a 12-pixel margin, and places Schliessen
                ' 12 pixels to its left.
                cmdOK.Left = Width - cmdOK.Width - 12
                cmdSchliessen.Left = cmdOK.Left - cmdSchliessen.Width - 12
                txtDatum.Visible = True
                txtDatum.Text = strText
                txtDatum.Focus()

            Case "Zeitdauer"

                ' Right-aligns OK with the duration box instead of with the form.
                cmdOK.Left = txtZeitdauer.Left + txtZeitdauer.Width - cmdOK.Width
                cmdSchliessen.Left = cmdOK.Left - cmdSchliessen.Width - 12
                txtZeitdauer.Visible = True
                txtZeitdauer.Text = strText
                txtZeitdauer.Focus()

            Case "Bemerkung"

                ' The multi-line remark box needs a taller form, so both buttons move down to sit
                ' 12 pixels below it.
                Me.Height = 264
                cmdOK.Top = txtBemerkung.Top + txtBemerkung.Height + 12
                cmdOK.Left = txtBemerkung.Left + txtBemerkung.Width - cmdOK.Width
                cmdSchliessen.Top = cmdOK.Top
                cmdSchliessen.Left = cmdOK.Left - cmdSchliessen.Width - 12
                txtBemerkung.Visible = True
                txtBemerkung.Text = strText
                txtBemerkung.Focus()

        End Select

    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim strSQL As String = ""
        Dim strFeldname As String = ""
        Dim cboAktuell As MyCboItem
        ' Selects how the new value is rendered into the SQL text: a bare ID, an invariant-culture
        ' number, a quoted date or a quoted escaped string.
        Dim intTyp As Integer = 1  ' 1 = Integer; 2= Double; 3= Datum; 4= String

        cboAktuell = cboDaten.SelectedItem

        Select Case strDBDatenfeld
            Case "Name"
                strFeldname = "PersonalID"
            Case "Kulturname"
                strFeldname = "KulturID"
            Case "Standortname"
                strFeldname = "StandortID"
            Case "Taetigkeiten"
                strFeldname = "TaetigkeitID"
            Case "MaterialName"
                strFeldname = "MaterialID"
            Case "Zeitdauer"
                strFeldname = "Zeitdauer"
                intTyp = 2
            Case "Bemerkung"
                strFeldname = "Bemerkung"
                intTyp = 4
            Case "Datum"
                strFeldname = "Datum"
                intTyp = 3
            ' Unknown field names write nothing, but the dialog still closes.
            Case Else
                strFeldname = ""
        End Select

        If strFeldname = "" Then
            'not found
        Else
            Select Case intTyp
                Case 1
                    ' With no combo selection, nothing is written and the dialog still closes.
                    If cboAktuell Is Nothing Then Exit Select
                    ' The stored value is the selected item's ID, while the grid receives the
                    ' item's display name from cboDaten.Text.
                    strSQL = "Update taetigkeiten Set " & strFeldname & " = " & cboAktuell.ItemIntData & " Where TaetigkeitenID = " & intID
                    DB_Connection.SQLCommand(strSQL)
                    DatenKorrektur01a.btbAnzeige.ZellenText(intZeile, intSpalte) = cboDaten.Text
                Case 2
                    Dim dblZeitdauer As Double
                    ' A decimal comma becomes a dot before parsing with the invariant culture,
                    ' e.g. "1,5" gives 1.5, which is written as 1.5. "1.234,5" becomes "1.234.5",
                    ' fails to parse, and nothing is written.
                    If Double.TryParse(Zusatzfunktionen.Ersetze(txtZeitdauer.Text, ",", "."), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, dblZeitdauer) Then
                        strSQL = "Update taetigkeiten Set " & strFeldname & " = " & dblZeitdauer.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where TaetigkeitenID = " & intID
                        DB_Connection.SQLCommand(strSQL)
                        ' The grid shows the text exactly as typed, not the parsed number.
                        DatenKorrektur01a.btbAnzeige.ZellenText(intZeile, intSpalte) = txtZeitdauer.Text
                    End If
                Case 3
                    ' The text is converted by CDate2 and formatted by MySQLDate, then written as
                    ' a quoted literal.
                    strSQL = "Update taetigkeiten Set " & strFeldname & " = '" & Zusatzfunktionen.MySQLDate(Zusatzfunktionen.CDate2(txtDatum.Text)) & "' Where TaetigkeitenID = " & intID
                    DB_Connection.SQLCommand(strSQL)
                    DatenKorrektur01a.btbAnzeige.ZellenText(intZeile, intSpalte) = txtDatum.Text
                Case 4
                    ' Backslashes are doubled first and then single quotes, e.g. O'Neil becomes
                    ' O''Neil inside the quoted literal.
                    strSQL = "Update taetigkeiten Set " & strFeldname & " = '" & Replace(Replace(txtBemerkung.Text, "\", "\\"), "'", "''") & "' Where TaetigkeitenID = " & intID
                    DB_Connection.SQLCommand(strSQL)
                    DatenKorrektur01a.btbAnzeige.ZellenText(intZeile, intSpalte) = txtBemerkung.Text

            End Select
        End If

        ' Runs on every path, so a rejected or skipped value also closes the dialog without any
        ' message.
        Me.Close()
    End Sub

    Private Sub txtDatum_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatum.DoubleClick

        ' The text is converted to a date with the current culture. Empty or unreadable
        ' text leaves the calendar on its current date.
        If IsDate(txtDatum.Text) Then mocDatum.SetDate(CDate(txtDatum.Text))
        ' Shows the calendar over the other controls and enlarges the form so it fits.
        mocDatum.Visible = True
        mocDatum.BringToFront()
        Me.Height = 180
    End Sub

    ''' <summary>
    ''' Left empty; only DateSelected copies a date into the text box.
    ''' </summary>
    Private Sub mocDatum_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mocDatum.DateChanged

    End Sub

    Private Sub mocDatum_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mocDatum.DateSelected
        ' Short Date uses the current culture, the same one IsDate and CDate use when the calendar
        ' is reopened, so the text converts back to the same date.
        txtDatum.Text = Format(mocDatum.SelectionStart, ("Short Date"))
        mocDatum.Visible = False
        ' Restores the compact height once the calendar is hidden again.
        Me.Height = 90
    End Sub

    Private Sub frmBeTaEinzelKorrektur_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Clicking the form background dismisses an open calendar without changing the date text.
        If mocDatum.Visible Then
            mocDatum.Visible = False
            Me.Height = 90
        End If
    End Sub
End Class
