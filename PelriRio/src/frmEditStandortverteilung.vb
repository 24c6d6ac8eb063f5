' Shows the location assignments stored in table kulturstandorte for one culture record (Key) and
' lets the user add, edit and delete them. On load the location tree is filled.
' StandortverteilungEinlesen then reads the matching rows, sorted by Beginn, into a 1-based array,
' optionally clamps their dates to Kulturbeginn/Kulturende, and has AnzeigenStandortverteilung
' rebuild one row of labels per entry. Clicking a label selects its row and places txtEdit or
' dtpEdit over it. The matching _Abschluss routine writes the value to the array, the label and
' the database when the editor loses focus, the list scrolls or another row is clicked. Key,
' Kulturbeginn and Kulturende should be set before the form loads, because the filter, the
' clamping and new entries use them.
Imports BrateLor
Public Class frmEditStandortverteilung

    ''' <summary>
    ''' Helper instance whose conversion, date-formatting, SQL-formatting and ID methods are used
    ''' throughout the form.
    ''' </summary>
    Private Zusatzfunktionen As New clsZusatz

    ''' <summary>
    ''' Entries are stored from index 1; element 0 stays unused, so the upper bound equals the
    ''' number of entries and a bound of 0 means an empty list. Entry i matches row i in every
    ''' control array below.
    ''' </summary>
    Private Standortverteilung(0) As StandortverteilungTyp
    ''' <summary>
    ''' Filled on load; StandorteName supplies both the tree heading and the first column heading.
    ''' </summary>
    Private KategorienDaten As New clsKategorienDaten


    ''' <summary>
    ''' KulturID whose entries are listed; it is used in the row filter and as KulturID for inserted
    ''' rows.
    ''' </summary>
    Private intKey As Integer
    ''' <summary>
    ''' Control arrays parallel to Standortverteilung: index i holds the controls of entry i, and
    ''' slot 0 stays empty.
    ''' </summary>
    Private panZeile(0) As PanelIndex
    Private lblAnzeigeUeberschrift(0) As Label
    Private lblStandort(0) As LabelIndex
    Private lblFlaeche(0) As LabelIndex
    Private lblBeginn(0) As LabelIndex
    Private lblEnde(0) As LabelIndex
    Private picTrenner(0) As PictureBox
    ''' <summary>
    ''' Index of the highlighted entry; 0 means nothing is selected, and deleting then does nothing.
    ''' </summary>
    Private intAusgewaehlteZeile As Integer = 0
    ''' <summary>
    ''' Bounds that entry dates are clamped to, and the default Beginn/Ende of newly added entries.
    ''' </summary>
    Private datKulturbeginn As Date
    Private datKulturende As Date

    Public Property Kulturbeginn() As Date
        Get
            Return datKulturbeginn
        End Get
        Set(ByVal value As Date)
            datKulturbeginn = value
        End Set
    End Property

    Public Property Kulturende() As Date
        Get
            Return datKulturende
        End Get
        Set(ByVal value As Date)
            datKulturende = value
        End Set
    End Property

    ''' <summary>
    ''' KulturID of the culture being edited; it is stored in intKey.
    ''' </summary>
    Public Property Key() As Integer
        Get
            Return intKey
        End Get
        Set(ByVal value As Integer)
            intKey = value
        End Set
    End Property

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The tree control's status, heading and data table are assigned before TreeviewDatenAnzeigen
    ''' draws it. The list is then read with blnAbgleich True, so stored dates outside the culture
    ''' period are corrected once on opening.
    ''' </summary>
    Private Sub frmEditStandortverteilung_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim datStandorte As New DataTable
        KategorienDatenAusDBLesen(KategorienDaten)
        DatenStandorte.TreeStatus = Einstellungen.StandortTreeStatus
        DatenStandorte.Ueberschrift = KategorienDaten.StandorteName
        DatenSammelnStandorte(datStandorte)
        DatenStandorte.DatenTabelle = datStandorte
        DatenStandorte.TreeviewDatenAnzeigen()

        StandortverteilungEinlesen(True)
    End Sub


    ''' <summary>
    ''' Reloads all entries of intKey from the database and redraws the list. Only Load passes True.
    ''' Reloads after an insert or delete skip the clamping pass.
    ''' </summary>
    Private Sub StandortverteilungEinlesen(Optional blnAbgleich As Boolean = False)
        Dim datTab As New DataTable
        Dim strFilter As String = ""
        Dim strSortierung As String = ""
        Dim DatenZeile() As DataRow

        ' datTab receives all distribution rows; the filter narrows them to this culture, ordered
        ' by start date.
        DatenSammelnStandortverteilung(datTab)
        strFilter = "KulturID = " & intKey
        strSortierung = "Beginn ASC "

        ' If Select throws, the method returns and leaves the array and the displayed rows as they
        ' were.
        Try
            DatenZeile = datTab.Select(strFilter, strSortierung)
        Catch ex As Exception
            Exit Sub
        End Try
        Dim intDatenzeile As Integer

        ' An empty result has upper bound -1, which gives 0 entries. For example, 3 rows give 3,
        ' and ReDim(3) creates indexes 0 to 3.
        intDatenzeile = DatenZeile.GetUpperBound(0) + 1


        ' ReDim without Preserve discards all earlier entries, so the array mirrors the database
        ' result exactly.
        ReDim Standortverteilung(intDatenzeile)

        Dim intzaehler1 As Integer

        If intDatenzeile > 0 Then

            For intzaehler1 = 0 To intDatenzeile - 1
                ' Shifted by one: DatenZeile(0) fills Standortverteilung(1), which keeps slot 0
                ' empty.
                With Standortverteilung(intzaehler1 + 1)
                    .KulturStandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "KulturStandortID"))
                    .KulturID = intKey
                    .StandortID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "StandortID"))
                    .StandortName = Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "Standortname")
                    .Flaeche = Zusatzfunktionen.CSng2(Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "Flaeche"))
                    .Beginn = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "Beginn"))
                    .Ende = Zusatzfunktionen.CDate2(Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "Ende"))
                    .ID = Zusatzfunktionen.AuslesenRows(DatenZeile, intzaehler1, "ID")
                End With
            Next
        End If
        ' Clamping runs before drawing, so the labels already show the corrected dates.
        If blnAbgleich Then AbgleichKulturbeginnKulturende()
        AnzeigenStandortverteilung()
    End Sub

    ''' <summary>
    ''' Builds the four column headings, then one panel row per entry inside panScrollAnzeige, and
    ''' configures scrolling for the resulting height.
    ''' </summary>
    Private Sub AnzeigenStandortverteilung()
        Dim i As Integer
        Dim intHoehe As Integer = 24
        Dim intgesamt As Integer = 0
        Dim intAbstand(0) As Integer
        Dim intAnzahlEintrage As Integer = 0


        ' Each row is 24 px high. For example, 12 entries give 288 px; if that exceeds the visible
        ' panel, the scrollbar is shown and the row area is narrowed by its width.
        intgesamt = intHoehe * Standortverteilung.GetUpperBound(0)
        If intgesamt > panHauptAnzeige.Height Then
            panScrollAnzeige.Width = panHauptAnzeige.Width - vscKontrollAnzeige.Width
            vscKontrollAnzeige.Left = panHauptAnzeige.Width - vscKontrollAnzeige.Width
            vscKontrollAnzeige.Height = panHauptAnzeige.Height
            vscKontrollAnzeige.Maximum = Standortverteilung.GetUpperBound(0) * 2
            vscKontrollAnzeige.Visible = True
        Else
            panScrollAnzeige.Width = panHauptAnzeige.Width
            ' Resetting Value raises ValueChanged when it was non-zero; that handler closes open
            ' editors and moves the row area back to the top.
            vscKontrollAnzeige.Value = 0
            vscKontrollAnzeige.Visible = False
        End If

        ' intAbstand(1..4) are the left edges of four equal columns. A width of 400 gives 0, 100,
        ' 200, 300. There is no intAbstand(5), so the last column's width is taken from
        ' panScrollAnzeige.Width instead.
        For i = 1 To 4
            ReDim Preserve intAbstand(i)
            intAbstand(i) = panScrollAnzeige.Width / 4 * (i - 1)

        Next

        Dim fntStandard As New Font(Me.Font.Name, Me.Font.Size, FontStyle.Regular)

        ' Headings go on panHintergrund at Top 40, offset by panHauptAnzeige.Left so they line up
        ' with the columns inside the scrolling panel.
        intAnzahlEintrage = 0
        intAnzahlEintrage += 1
        ReDim Preserve lblAnzeigeUeberschrift(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage) = New Label
        Me.panHintergrund.Controls.Add(lblAnzeigeUeberschrift(0 + intAnzahlEintrage))

        lblAnzeigeUeberschrift(intAnzahlEintrage).TextAlign = ContentAlignment.TopLeft
        lblAnzeigeUeberschrift(intAnzahlEintrage).Font = fntStandard
        lblAnzeigeUeberschrift(intAnzahlEintrage).Visible = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoSize = False
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoEllipsis = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).Top = 40
        lblAnzeigeUeberschrift(intAnzahlEintrage).Left = panHauptAnzeige.Left + intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Width = intAbstand(intAnzahlEintrage + 1) - intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Height = intHoehe
        lblAnzeigeUeberschrift(intAnzahlEintrage).Text = KategorienDaten.StandorteName

        intAnzahlEintrage += 1
        ReDim Preserve lblAnzeigeUeberschrift(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage) = New Label
        Me.panHintergrund.Controls.Add(lblAnzeigeUeberschrift(0 + intAnzahlEintrage))
        lblAnzeigeUeberschrift(intAnzahlEintrage).TextAlign = ContentAlignment.TopLeft
        lblAnzeigeUeberschrift(intAnzahlEintrage).Font = fntStandard
        lblAnzeigeUeberschrift(intAnzahlEintrage).Visible = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoSize = False
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoEllipsis = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).Top = 40
        lblAnzeigeUeberschrift(intAnzahlEintrage).Left = panHauptAnzeige.Left + intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Width = intAbstand(intAnzahlEintrage + 1) - intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Height = intHoehe
        lblAnzeigeUeberschrift(intAnzahlEintrage).Text = My.Resources.TexteAllgemein.strFlaechen

        intAnzahlEintrage += 1
        ReDim Preserve lblAnzeigeUeberschrift(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage) = New Label
        Me.panHintergrund.Controls.Add(lblAnzeigeUeberschrift(0 + intAnzahlEintrage))
        lblAnzeigeUeberschrift(intAnzahlEintrage).TextAlign = ContentAlignment.TopLeft
        lblAnzeigeUeberschrift(intAnzahlEintrage).Font = fntStandard
        lblAnzeigeUeberschrift(intAnzahlEintrage).Visible = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoSize = False
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoEllipsis = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).Top = 40
        lblAnzeigeUeberschrift(intAnzahlEintrage).Left = panHauptAnzeige.Left + intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Width = intAbstand(intAnzahlEintrage + 1) - intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Height = intHoehe
        lblAnzeigeUeberschrift(intAnzahlEintrage).Text = My.Resources.TexteAllgemein.strBeginn

        intAnzahlEintrage += 1
        ReDim Preserve lblAnzeigeUeberschrift(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage) = New Label
        Me.panHintergrund.Controls.Add(lblAnzeigeUeberschrift(0 + intAnzahlEintrage))
        lblAnzeigeUeberschrift(intAnzahlEintrage).TextAlign = ContentAlignment.TopLeft
        lblAnzeigeUeberschrift(intAnzahlEintrage).Font = fntStandard
        lblAnzeigeUeberschrift(intAnzahlEintrage).Visible = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoSize = False
        lblAnzeigeUeberschrift(intAnzahlEintrage).AutoEllipsis = True
        lblAnzeigeUeberschrift(intAnzahlEintrage).Top = 40
        lblAnzeigeUeberschrift(intAnzahlEintrage).Left = panHauptAnzeige.Left + intAbstand(intAnzahlEintrage)
        ' The last heading stretches to the right edge of the row area.
        lblAnzeigeUeberschrift(intAnzahlEintrage).Width = panScrollAnzeige.Width - intAbstand(intAnzahlEintrage)
        lblAnzeigeUeberschrift(intAnzahlEintrage).Height = intHoehe
        lblAnzeigeUeberschrift(intAnzahlEintrage).Text = My.Resources.TexteAllgemein.strEnde


        ' Disposes the previous rows' labels and panels before rebuilding; the loop starts at 1
        ' because slot 0 never holds a control.
        For i = 1 To panZeile.GetUpperBound(0)
            lblStandort(i).Dispose()
            lblFlaeche(i).Dispose()
            lblBeginn(i).Dispose()
            lblEnde(i).Dispose()
            panZeile(i).Dispose()
        Next

        ReDim lblStandort(0)
        ReDim lblFlaeche(0)
        ReDim lblBeginn(0)
        ReDim lblEnde(0)
        ReDim panZeile(0)

        ' Each row panel is stacked directly below the previous one, so row i gets Top (i - 1) *
        ' 24.
        For i = 1 To Standortverteilung.GetUpperBound(0)
            ReDim Preserve panZeile(i)
            panZeile(i) = New PanelIndex
            panScrollAnzeige.Controls.Add(panZeile(i))
            ' Index lets the shared Eintrag_MouseDown handler map the clicked control back to its
            ' entry.
            panZeile(i).Index = i
            AddHandler panZeile(i).MouseDown, AddressOf Eintrag_MouseDown
            panZeile(i).Visible = True
            panZeile(i).Left = 0
            panZeile(i).Height = intHoehe
            panZeile(i).Width = panScrollAnzeige.Width
            panZeile(i).BackColor = panScrollAnzeige.BackColor
            If i = 1 Then
                panZeile(i).Top = 0
            Else
                panZeile(i).Top = panZeile(i - 1).Top + panZeile(i - 1).Height

            End If

            ' The column counter restarts for every row, so the labels use intAbstand(1) to
            ' intAbstand(4).
            intAnzahlEintrage = 0

            intAnzahlEintrage += 1
            ReDim Preserve lblStandort(i)
            lblStandort(i) = New LabelIndex
            panZeile(i).Controls.Add(lblStandort(i))
            ' Eintrag_MouseDown chooses the editor by control Name. The Standort column and the
            ' bare panel have no matching case, so clicking them only selects the row.
            lblStandort(i).Name = "lblStandort"
            lblStandort(i).Index = i

            AddHandler lblStandort(i).MouseDown, AddressOf Eintrag_MouseDown
            lblStandort(i).TextAlign = ContentAlignment.TopLeft
            lblStandort(i).Visible = True
            lblStandort(i).AutoSize = False
            lblStandort(i).AutoEllipsis = True
            lblStandort(i).Top = 3
            lblStandort(i).Left = intAbstand(intAnzahlEintrage)
            lblStandort(i).Width = intAbstand(intAnzahlEintrage + 1) - intAbstand(intAnzahlEintrage)
            lblStandort(i).Height = intHoehe
            lblStandort(i).Text = Standortverteilung(i).StandortName
            ttiKompletteAnzeige.SetToolTip(lblStandort(i), lblStandort(i).Text)

            intAnzahlEintrage += 1
            ReDim Preserve lblFlaeche(i)
            lblFlaeche(i) = New LabelIndex
            panZeile(i).Controls.Add(lblFlaeche(i))
            lblFlaeche(i).Name = "lblFlaeche"
            lblFlaeche(i).Index = i
            AddHandler lblFlaeche(i).MouseDown, AddressOf Eintrag_MouseDown

            lblFlaeche(i).TextAlign = ContentAlignment.TopLeft
            lblFlaeche(i).Visible = True
            lblFlaeche(i).AutoSize = False
            lblFlaeche(i).AutoEllipsis = True
            lblFlaeche(i).Top = 3
            lblFlaeche(i).Left = intAbstand(intAnzahlEintrage)
            lblFlaeche(i).Width = intAbstand(intAnzahlEintrage + 1) - intAbstand(intAnzahlEintrage)
            lblFlaeche(i).Height = intHoehe
            ' The Single is concatenated as text, so the decimal separator follows the current
            ' culture.
            lblFlaeche(i).Text = Standortverteilung(i).Flaeche & " m²"

            intAnzahlEintrage += 1
            ReDim Preserve lblBeginn(i)
            lblBeginn(i) = New LabelIndex
            panZeile(i).Controls.Add(lblBeginn(i))
            lblBeginn(i).Name = "lblBeginn"
            lblBeginn(i).Index = i
            AddHandler lblBeginn(i).MouseDown, AddressOf Eintrag_MouseDown

            lblBeginn(i).TextAlign = ContentAlignment.TopLeft
            lblBeginn(i).Visible = True
            lblBeginn(i).AutoSize = False
            lblBeginn(i).AutoEllipsis = True
            lblBeginn(i).Top = 3
            lblBeginn(i).Left = intAbstand(intAnzahlEintrage)
            lblBeginn(i).Width = intAbstand(intAnzahlEintrage + 1) - intAbstand(intAnzahlEintrage)
            lblBeginn(i).Height = intHoehe
            lblBeginn(i).Text = Zusatzfunktionen.LaenderspezifischesDatum(Standortverteilung(i).Beginn)

            intAnzahlEintrage += 1
            ReDim Preserve lblEnde(i)
            lblEnde(i) = New LabelIndex
            panZeile(i).Controls.Add(lblEnde(i))
            lblEnde(i).Name = "lblEnde"
            lblEnde(i).Index = i
            AddHandler lblEnde(i).MouseDown, AddressOf Eintrag_MouseDown
            lblEnde(i).TextAlign = ContentAlignment.TopLeft
            lblEnde(i).Visible = True
            lblEnde(i).AutoSize = False
            lblEnde(i).AutoEllipsis = True
            lblEnde(i).Top = 3
            lblEnde(i).Left = intAbstand(intAnzahlEintrage)
            lblEnde(i).Width = panScrollAnzeige.Width - intAbstand(intAnzahlEintrage)
            lblEnde(i).Height = intHoehe
            lblEnde(i).Text = Zusatzfunktionen.LaenderspezifischesDatum(Standortverteilung(i).Ende)

            ' A 1-px light gray line along the bottom of each row, 5 px shorter than the row, acts
            ' as a separator.
            ReDim Preserve picTrenner(i)
            picTrenner(i) = New PictureBox
            panZeile(i).Controls.Add(picTrenner(i))
            picTrenner(i).BackColor = Color.LightGray
            picTrenner(i).Visible = True
            picTrenner(i).Top = panZeile(i).Height - 1
            picTrenner(i).Left = 0
            picTrenner(i).Width = panZeile(i).Width - 5
            picTrenner(i).Height = 1
            picTrenner(i).BringToFront()
        Next

        ' After the loop, i is one past the last entry, so panZeile(i - 1) is the last row. For 3
        ' rows, the height becomes 48 + 24 = 72.
        If Standortverteilung.GetUpperBound(0) <> 0 Then panScrollAnzeige.Height = panZeile(i - 1).Top + panZeile(i - 1).Height
        panHauptAnzeige.Visible = True
        ' Rows were recreated, so the selection is cleared.
        intAusgewaehlteZeile = 0
    End Sub

    ''' <summary>
    ''' Open editors are committed first, because their position is computed from
    ''' panScrollAnzeige.Top and would no longer match after scrolling.
    ''' </summary>
    Private Sub vscKontrollAnzeige_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vscKontrollAnzeige.ValueChanged
        txtEdit_Abschluss()
        dtpEdit_Abschluss()
        ' Maps Value onto the hidden height. The divisor equals the largest Value the user can
        ' reach when SmallChange is 1. For example, with a 480 px area, a 240 px view, Maximum 40,
        ' LargeChange 10 and SmallChange 1, the divisor is 31, and Value 31 gives Top -240.
        panScrollAnzeige.Top = -(panScrollAnzeige.Height - panHauptAnzeige.Height) * vscKontrollAnzeige.Value _
                               / (vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange)
    End Sub


    ''' <summary>
    ''' sender.index and sender.name are resolved late-bound. Every row is reset to the background
    ''' color, and then the clicked row is highlighted.
    ''' </summary>
    Private Sub Eintrag_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        Dim intIndex As Integer = sender.index
        Dim i As Integer
        For i = 1 To panZeile.GetUpperBound(0)
            panZeile(i).BackColor = panScrollAnzeige.BackColor
        Next

        panZeile(intIndex).BackColor = Color.LightGray
        intAusgewaehlteZeile = intIndex
        ' Pending edits are saved before the editors are reused, because the _Abschluss routines
        ' rely on ZusatzInfo and Index, which are overwritten below.
        txtEdit_Abschluss()
        dtpEdit_Abschluss()
        Select Case sender.name
            Case "lblFlaeche"
                ' The editor sits outside the scrolling panel, so its Top adds the panel's
                ' (possibly negative) Top. For example, panel -48, row 3 at 48, label 3, plus 1
                ' gives 4.
                txtEdit.Top = panScrollAnzeige.Top + panZeile(intIndex).Top + lblFlaeche(intIndex).Top + 1
                txtEdit.Left = lblFlaeche(intIndex).Left
                txtEdit.Width = lblFlaeche(intIndex).Width
                txtEdit.Height = lblFlaeche(intIndex).Height
                txtEdit.Text = Standortverteilung(intIndex).Flaeche
                txtEdit.Visible = True
                ' ZusatzInfo and Index tell txtEdit_Abschluss which field of which entry to save.
                txtEdit.ZusatzInfo = "lblFlaeche"
                txtEdit.Index = intIndex

                txtEdit.BringToFront()
                txtEdit.Focus()
                txtEdit.SelectionStart = 0
                txtEdit.SelectionLength = 0
                txtEdit.Select()
            Case "lblBeginn"
                ' The date picker is placed 2 px higher and 8 px narrower than the label it
                ' covers.
                dtpEdit.Top = panScrollAnzeige.Top + panZeile(intIndex).Top + lblBeginn(intIndex).Top - 2
                dtpEdit.Left = lblBeginn(intIndex).Left
                dtpEdit.Width = lblBeginn(intIndex).Width - 8
                dtpEdit.Height = lblBeginn(intIndex).Height
                dtpEdit.Value = Standortverteilung(intIndex).Beginn
                dtpEdit.Visible = True
                dtpEdit.ZusatzInfo = "lblBeginn"
                dtpEdit.Index = intIndex
                dtpEdit.BringToFront()
            Case "lblEnde"
                dtpEdit.Top = panScrollAnzeige.Top + panZeile(intIndex).Top + lblEnde(intIndex).Top - 2
                dtpEdit.Left = lblEnde(intIndex).Left
                dtpEdit.Width = lblEnde(intIndex).Width - 8
                dtpEdit.Height = lblEnde(intIndex).Height
                dtpEdit.Value = Standortverteilung(intIndex).Ende
                dtpEdit.Visible = True
                dtpEdit.ZusatzInfo = "lblEnde"
                dtpEdit.Index = intIndex
                dtpEdit.BringToFront()
        End Select


    End Sub

    ''' <summary>
    ''' Deletes the selected entry after confirmation, using its KulturStandortID. The reload that
    ''' follows clears the selection.
    ''' </summary>
    Private Sub cmdEintragLoeschen_Click(sender As System.Object, e As System.EventArgs) _
        Handles cmdEintragLoeschen.Click

        Dim Antwort As MsgBoxResult
        Dim strSQL As String


        If intAusgewaehlteZeile = 0 Then Exit Sub

        Antwort = MsgBox(My.Resources.TexteAllgemein.strLoeschenStandortverteilung,
                         MsgBoxStyle.OkCancel + MsgBoxStyle.Question, My.Resources.TexteAllgemein.strLoeschen)
        If Antwort = MsgBoxResult.Ok Then

            strSQL = "Delete from kulturstandorte " _
                & "Where KulturStandortID = " & Standortverteilung(intAusgewaehlteZeile).KulturStandortID

            ' On failure an error is shown, and the list is not reloaded.
            If Not DB_Connection.SQLCommand(strSQL) Then
                MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Exit Sub
            End If


            StandortverteilungEinlesen()

        End If

    End Sub


    ''' <summary>
    ''' Handles a click in the location tree. Only keys starting with "E" add an entry; the next
    ''' four characters are parsed as StandortID, so "E0012" gives 12. A shorter or non-numeric key
    ''' makes Substring or CInt throw.
    ''' </summary>
    Private Sub DatenStandorte_StandortVerteilungsKlick(strKey As String) Handles DatenStandorte.StandortVerteilungsKlick
        Dim strSQL As String
        Dim strID As String
        If strKey.Substring(0, 1) <> "E" Then Exit Sub
        Dim intStandortID As Integer

        intStandortID = CInt(strKey.Substring(1, 4))

        ' A new entry gets area 0, the full culture period as its dates, a generated ID and the
        ' current time as LetzteAenderung.
        strID = Zusatzfunktionen.ErstelleID()
        strSQL = "INSERT INTO kulturstandorte (KulturID,StandortID,Flaeche,Beginn,Ende,ID,LetzteAenderung) " _
            & "VALUES (" & intKey & "," _
            & intStandortID & ",0,'" _
            & Zusatzfunktionen.MySQLDate(datKulturbeginn) & "','" _
            & Zusatzfunktionen.MySQLDate(datKulturende) & "','" _
            & strID & "','" _
            & Zusatzfunktionen.MySQLDateTime(Now) & "')"
        If Not DB_Connection.SQLCommand(strSQL) Then
            MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Exit Sub
        End If

        ' Reloads without clamping; the new dates already equal the culture bounds.
        StandortverteilungEinlesen()
    End Sub

    ''' <summary>
    ''' Saves an open area edit. When ZusatzInfo is not "lblFlaeche" it only hides the editor. The
    ''' reset at the end turns repeated calls from LostFocus, scrolling and row clicks into no-ops.
    ''' </summary>
    Private Sub txtEdit_Abschluss()
        Dim strSQL As String = ""

        Select Case txtEdit.ZusatzInfo

            Case "lblFlaeche"

                ' The label shows the typed text unchanged. The array and database get the value
                ' converted by CSng2, passed through PunktAusKomma for the SQL literal.
                lblFlaeche(txtEdit.Index).Text = txtEdit.Text & " m²"
                Standortverteilung(txtEdit.Index).Flaeche = Zusatzfunktionen.CSng2(txtEdit.Text)
                strSQL = "Update kulturstandorte Set Flaeche = " & Zusatzfunktionen.PunktAusKomma(Standortverteilung(txtEdit.Index).Flaeche) _
                    & " Where KulturStandortID = " & Standortverteilung(txtEdit.Index).KulturStandortID
                ' If the update fails, the message appears but the label and array keep the new
                ' value.
                If Not DB_Connection.SQLCommand(strSQL) Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If
        End Select

        txtEdit.ZusatzInfo = ""
        txtEdit.Index = 0
        txtEdit.Visible = False

    End Sub

    ''' <summary>
    ''' Saves an open date edit, clamping it to the culture period, then hides and resets the
    ''' picker.
    ''' </summary>
    Private Sub dtpEdit_Abschluss()


        Dim strSQL As String = ""

        Select Case dtpEdit.ZusatzInfo

            Case "lblBeginn"
                ' Test, ob eingetragener Beginn größer als KulturBeginn sein kann
                If dtpEdit.Value < datKulturbeginn Then dtpEdit.Value = datKulturbeginn
                ' A Beginn earlier than Kulturbeginn has just been raised to Kulturbeginn, so the
                ' label, array and database all receive the clamped value.
                lblBeginn(dtpEdit.Index).Text = Zusatzfunktionen.LaenderspezifischesDatum(dtpEdit.Value)
                Standortverteilung(dtpEdit.Index).Beginn = dtpEdit.Value
                strSQL = "Update kulturstandorte Set Beginn = '" & Zusatzfunktionen.MySQLDate(Standortverteilung(dtpEdit.Index).Beginn) _
                    & "' Where KulturStandortID = " & Standortverteilung(dtpEdit.Index).KulturStandortID
                If Not DB_Connection.SQLCommand(strSQL) Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If
            Case "lblEnde"
                ' Test, ob eingetragenes Ende größer als KulturEnde sein kann
                If dtpEdit.Value > datKulturende Then dtpEdit.Value = datKulturende
                ' An Ende later than Kulturende has just been lowered to Kulturende before being
                ' shown and stored.
                lblEnde(dtpEdit.Index).Text = Zusatzfunktionen.LaenderspezifischesDatum(dtpEdit.Value)
                Standortverteilung(dtpEdit.Index).Ende = dtpEdit.Value
                strSQL = "Update kulturstandorte Set Ende = '" & Zusatzfunktionen.MySQLDate(Standortverteilung(dtpEdit.Index).Ende) _
                    & "' Where KulturStandortID = " & Standortverteilung(dtpEdit.Index).KulturStandortID
                If Not DB_Connection.SQLCommand(strSQL) Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If

        End Select

        ' Clearing ZusatzInfo and Index makes later calls do nothing until a label is clicked
        ' again.
        dtpEdit.ZusatzInfo = ""
        dtpEdit.Index = 0
        dtpEdit.Visible = False
    End Sub

    ''' <summary>
    ''' Leaving the date picker commits its value.
    ''' </summary>
    Private Sub dtpEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEdit.LostFocus
        dtpEdit_Abschluss()
    End Sub

    ''' <summary>
    ''' Raises every loaded Beginn below Kulturbeginn and lowers every Ende above Kulturende, with
    ''' one UPDATE per changed date. It changes only the array and the database, not the labels, so
    ''' the list must be redrawn afterwards, as StandortverteilungEinlesen does. A failed update
    ''' shows a message, but the array keeps the clamped value.
    ''' </summary>
    Public Sub AbgleichKulturbeginnKulturende()
        Dim i As Integer
        Dim strSQL As String = ""

        For i = 1 To Standortverteilung.GetUpperBound(0)
            If Standortverteilung(i).Beginn < datKulturbeginn Then
                Standortverteilung(i).Beginn = datKulturbeginn
                ' Datum der Datenbank neu schreiben
                strSQL = "Update kulturstandorte Set Beginn = '" & Zusatzfunktionen.MySQLDate(datKulturbeginn) _
                    & "' Where KulturStandortID = " & Standortverteilung(i).KulturStandortID
                If Not DB_Connection.SQLCommand(strSQL) Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If

            End If
            If Standortverteilung(i).Ende > datKulturende Then
                Standortverteilung(i).Ende = datKulturende
                ' Datum der Datenbank neu schreiben
                strSQL = "Update kulturstandorte Set Ende = '" & Zusatzfunktionen.MySQLDate(datKulturende) _
                    & "' Where KulturStandortID = " & Standortverteilung(i).KulturStandortID
                If Not DB_Connection.SQLCommand(strSQL) Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Leaving the text box commits the typed area.
    ''' </summary>
    Private Sub txtEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdit.LostFocus
        txtEdit_Abschluss()
    End Sub

End Class
