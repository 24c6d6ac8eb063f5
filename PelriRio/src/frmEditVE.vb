' Lists the packaging units from the database, lets the user edit their name and abbreviation in
' place, and lets the user add and delete entries. VE_Einlesen loads and sorts the rows into the
' 1-based VE array, and AnzeigenVE then rebuilds one panel with two labels per entry inside a
' scrollable panel. Clicking a label moves the single shared txtEdit over that cell.
' txtEdit_Abschluss writes the edited value back to VE, the label and the units table when another
' row is clicked or the box loses focus. Unit 1000 can be highlighted but is never edited or
' deleted, and rows in material that point to a deleted unit are moved to it.
#Region "Imports und Optionen"
Option Explicit On

Imports BrateLor
#End Region

Public Class frmEditVE
#Region "Eigene Datentyp-Strukturen"
    ''' <summary>
    ''' One row of the units table: numeric key, display name and abbreviation.
    ''' </summary>
    Private Structure VETyp
        Dim UnitID As Integer
        Dim UnitName As String
        Dim UnitKuerzel As String
    End Structure
#End Region

#Region "Variablen"
    ''' <summary>
    ''' Die Klasse Zusatzfunktionen beinhaltet Funktionen für
    ''' </summary>
    ''' <remarks>
    ''' CInt2; 
    ''' AuslesenRows;
    ''' ErstelleID;
    ''' MySQLDateTime
    ''' </remarks>
    Private Zusatzfunktionen As New clsZusatz

    ''' <summary>
    ''' Slot 0 is never filled; entries use indices 1 to n, and those same indices are used for
    ''' panZeile, lblUnitName, lblUnitKuerzel and picTrenner. An upper bound of 0 means the list is
    ''' empty.
    ''' </summary>
    Private VE(0) As VETyp

    ''' <summary>
    ''' Each row panel also stores its VE index in its Index property, so the shared MouseDown
    ''' handler can find the row from the sender.
    ''' </summary>
    Private panZeile(0) As PanelIndex

    ''' <summary>
    ''' Column headers, rebuilt on each AnzeigenVE call; slot 0 stays unused.
    ''' </summary>
    Private lblAnzeigeUeberschrift(0) As Label
    Private lblUnitName(0) As LabelIndex
    Private lblUnitKuerzel(0) As LabelIndex

    ''' <summary>
    ''' One-pixel separator per row, placed inside that row's panel.
    ''' </summary>
    Private picTrenner(0) As PictureBox

    ''' <summary>
    ''' VE index of the highlighted row; 0 means nothing is selected, and cmdEintragLoeschen_Click
    ''' relies on that.
    ''' </summary>
    Private intAusgewaehlteZeile As Integer = 0
#End Region

    Private Sub cmdSchliessen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub

    Private Sub frmEditVE_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmEditVE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VE_Einlesen()
    End Sub


    ''' <summary>
    ''' Reloads all units sorted by UnitName and stores row k of the result in VE(k+1). If
    ''' strAuswahl matches a name, that entry is selected after the redraw. If Select throws, the
    ''' method returns without redrawing, so the old list stays on screen.
    ''' </summary>
    Private Sub VE_Einlesen(Optional ByVal strAuswahl As String = "")
        Dim tabTabelle As DataTable = New DataTable
        Dim strFilter As String
        Dim strSortierung As String

        Dim tabRows As DataRow()

        Dim Zeile As Integer = 0

        Dim intMaxZeile As Integer
        Dim intAuswahl As Integer = -1


        mdlDBAbfragen.DatenSammelnVerpackungseinheiten(tabTabelle)

        strFilter = ""
        strSortierung = "UnitName ASC"

        Try
            tabRows = tabTabelle.Select(strFilter, strSortierung)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Row count from the upper bound: 3 rows give an upper bound of 2, so intMaxZeile is 3 and
        ' VE is resized to 0..3. An empty result gives -1, so the count is 0 and only VE(0)
        ' remains.
        intMaxZeile = tabRows.GetUpperBound(0) + 1

        ReDim VE(intMaxZeile)

        If intMaxZeile > 0 Then
            For Zeile = 0 To intMaxZeile - 1
                VE(Zeile + 1).UnitID = (Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(tabRows, Zeile, "UnitID")))
                VE(Zeile + 1).UnitName = (Zusatzfunktionen.AuslesenRows(tabRows, Zeile, "UnitName"))
                VE(Zeile + 1).UnitKuerzel = (Zusatzfunktionen.AuslesenRows(tabRows, Zeile, "UnitKuerzel"))


                ' When several entries share the searched name, the last match in sorted order is
                ' selected.
                If strAuswahl <> "" And strAuswahl = VE(Zeile + 1).UnitName Then
                    intAuswahl = Zeile + 1
                End If

            Next
        End If
        AnzeigenVE(intAuswahl)
    End Sub

    ''' <summary>
    ''' Throws away and recreates every header, row panel and label from the current VE contents.
    ''' intWeitergabe is the VE index to highlight afterwards, or -1 for none.
    ''' </summary>
    Private Sub AnzeigenVE(Optional ByVal intWeitergabe As Integer = -1)
        Dim Zeile As Integer
        Dim ZeilenHoehe As Integer = 24
        Dim insgesHoehe As Integer = 0


        Dim intBereichGrenze(0) As Integer
        Dim intAnzBereich As Integer = 0
        Dim Spalte As Integer

        Dim fntAuswahl As Font


        '--------------------------------
        ' Ermitteln ob Scrollbar benötigt
        insgesHoehe = ZeilenHoehe * (VE.GetUpperBound(0))

        If insgesHoehe > panHauptAnzeige.Height Then

            panScrollAnzeige.Width = panHauptAnzeige.Width - vscKontrollAnzeige.Width
            vscKontrollAnzeige.Left = panHauptAnzeige.Width - vscKontrollAnzeige.Width

            vscKontrollAnzeige.Height = panHauptAnzeige.Height

            ' Twice the entry count; vscKontrollAnzeige_ValueChanged divides by a value derived
            ' from this Maximum.
            vscKontrollAnzeige.Maximum = (VE.GetUpperBound(0) * 2)
            vscKontrollAnzeige.Visible = True
        Else
            panScrollAnzeige.Width = (panHauptAnzeige.Width)
            ' If the bar was scrolled, resetting Value raises ValueChanged, which moves the list
            ' back to Top 0.
            vscKontrollAnzeige.Value = 0
            vscKontrollAnzeige.Visible = False
        End If


        ' ---------------------------------------
        ' Festlegen der Bereich für die Darstellung
        For Zeile = 1 To 2

            ' Grows the array to indices 0..2; indices 1 and 2 hold the left edges of the two
            ' columns.
            ReDim Preserve intBereichGrenze(Zeile)

        Next

        'Punkt an denen die Spalten beginnen
        intBereichGrenze(1) = 0
        ' The name column gets two thirds of the width: a 300 px panel gives 199.8, which becomes
        ' 200 when stored in the Integer.
        intBereichGrenze(2) = panScrollAnzeige.Width * 0.666

        fntAuswahl = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold)

        ' -------------------------------
        ' Erstellen des Kopfes für die Darstellung
        For Spalte = 1 To lblAnzeigeUeberschrift.GetUpperBound(0)
            ' Both headers share one bold font, which is disposed together with the labels here
            ' before new ones are made.
            If lblAnzeigeUeberschrift(Spalte) IsNot Nothing Then
                Dim fntAlt As Font = lblAnzeigeUeberschrift(Spalte).Font
                lblAnzeigeUeberschrift(Spalte).Dispose()
                fntAlt.Dispose()
            End If
        Next
        ReDim lblAnzeigeUeberschrift(0)

        Spalte = 0


        Spalte = Spalte + 1
        ReDim Preserve lblAnzeigeUeberschrift(Spalte)
        lblAnzeigeUeberschrift(Spalte) = New Label
        ' Headers are added to panHintergrund, not to the scrolling panel, so they stay in place
        ' while the list scrolls; that is why panHauptAnzeige.Left is added to their position.
        panHintergrund.Controls.Add(lblAnzeigeUeberschrift(Spalte))

        With lblAnzeigeUeberschrift(Spalte)

            .TextAlign = ContentAlignment.TopLeft
            .Font = fntAuswahl
            .Visible = True
            .AutoSize = False
            .AutoEllipsis = True
            .Top = 6
            .Left = panHauptAnzeige.Left + intBereichGrenze(Spalte)
            .Width = intBereichGrenze(Spalte + 1) - intBereichGrenze(Spalte)
            .Height = ZeilenHoehe
            .Text = My.Resources.TexteAllgemein.strVerpackungseinheit
        End With

        Spalte = Spalte + 1
        ReDim Preserve lblAnzeigeUeberschrift(Spalte)
        lblAnzeigeUeberschrift(Spalte) = New Label
        panHintergrund.Controls.Add(lblAnzeigeUeberschrift(Spalte))

        With lblAnzeigeUeberschrift(Spalte)

            .TextAlign = ContentAlignment.TopLeft
            .Font = fntAuswahl
            .Visible = True
            .AutoSize = False
            .AutoEllipsis = True
            .Top = 6
            .Left = panHauptAnzeige.Left + intBereichGrenze(Spalte)
            ' The last column runs to the right edge of the scroll panel.
            .Width = panScrollAnzeige.Width - intBereichGrenze(Spalte)
            .Height = ZeilenHoehe
            .Text = My.Resources.TexteAllgemein.strKuerzel
        End With

        '---------------------------------------------
        ' Lösche die angezeigten Datenzeilen
        For Zeile = 1 To panZeile.GetUpperBound(0)
            lblUnitName(Zeile).Dispose()
            lblUnitKuerzel(Zeile).Dispose()

            panZeile(Zeile).Dispose()
        Next

        ReDim lblUnitName(0)
        ReDim lblUnitKuerzel(0)

        ReDim panZeile(0)

        '-------------------------------
        ' Einlesen der Daten in die Darstellung

        For Zeile = 1 To VE.GetUpperBound(0)

            ReDim Preserve panZeile(Zeile)

            panZeile(Zeile) = New PanelIndex
            panScrollAnzeige.Controls.Add(panZeile(Zeile))
            panZeile(Zeile).Index = Zeile

            ' The same handler is wired to the panel and to both labels, so a click anywhere on
            ' the row highlights it. The sender's Name then decides which cell, if any, opens for
            ' editing.
            AddHandler panZeile(Zeile).MouseDown, AddressOf Eintrag_MouseDown

            With panZeile(Zeile)
                .Visible = True
                .Left = 0
                .Height = ZeilenHoehe
                .Width = panScrollAnzeige.Width
                .BackColor = panScrollAnzeige.BackColor
                If Zeile = 1 Then
                    .Top = 0
                Else
                    ' Rows are stacked directly: row 3 sits at 24 + 24 = 48.
                    .Top = panZeile(Zeile - 1).Top + panZeile(Zeile - 1).Height
                End If
            End With

            ' ----------------------------
            ' Einlesen des Namen für das
            Spalte = 0


            Spalte = Spalte + 1
            ReDim Preserve lblUnitName(Zeile)
            lblUnitName(Zeile) = New LabelIndex
            panZeile(Zeile).Controls.Add(lblUnitName(Zeile))

            lblUnitName(Zeile).Name = "lblUnitName"
            lblUnitName(Zeile).Index = Zeile

            AddHandler lblUnitName(Zeile).MouseDown, AddressOf Eintrag_MouseDown


            With lblUnitName(Zeile)


                .TextAlign = ContentAlignment.TopLeft
                .Visible = True
                .AutoSize = False
                .AutoEllipsis = True
                .Top = 3
                .Left = intBereichGrenze(Spalte)
                .Width = intBereichGrenze(Spalte + 1) - intBereichGrenze(Spalte)
                .Height = ZeilenHoehe
                .Text = VE(Zeile).UnitName
                ' The tooltip shows the full name when AutoEllipsis cuts it off.
                ttiKompletteAnzeige.SetToolTip(lblUnitName(Zeile), .Text)

            End With


            ' ------------------------------------------------------------------------------------------
            ' Einlesen das Kürzel der Unit
            Spalte = Spalte + 1
            ReDim Preserve lblUnitKuerzel(Zeile)
            lblUnitKuerzel(Zeile) = New LabelIndex
            panZeile(Zeile).Controls.Add(lblUnitKuerzel(Zeile))

            lblUnitKuerzel(Zeile).Name = "lblUnitKuerzel"
            lblUnitKuerzel(Zeile).Index = Zeile

            AddHandler lblUnitKuerzel(Zeile).MouseDown, AddressOf Eintrag_MouseDown


            With lblUnitKuerzel(Zeile)

                .TextAlign = ContentAlignment.TopLeft
                .Visible = True
                .AutoSize = False
                .AutoEllipsis = True
                .Top = 3
                .Left = intBereichGrenze(Spalte)
                .Width = panScrollAnzeige.Width - intBereichGrenze(Spalte)
                .Height = ZeilenHoehe
                .Text = VE(Zeile).UnitKuerzel

            End With


            '------------------------------------
            ' Zeilentrenner erstellen
            ReDim Preserve picTrenner(Zeile)
            picTrenner(Zeile) = New PictureBox
            panZeile(Zeile).Controls.Add(picTrenner(Zeile))
            picTrenner(Zeile).BackColor = Color.LightGray
            picTrenner(Zeile).Visible = True
            ' The separator is drawn along the bottom pixel of the row, 5 px short of its width.
            picTrenner(Zeile).Top = panZeile(Zeile).Height - 1
            picTrenner(Zeile).Left = 0
            picTrenner(Zeile).Width = panZeile(Zeile).Width - 5
            picTrenner(Zeile).Height = 1
            picTrenner(Zeile).BringToFront()

        Next

        ' After the loop Zeile is one past the last entry, so Zeile - 1 is the last row and the
        ' panel height becomes its bottom edge. This is skipped when the list is empty, because
        ' panZeile(0) holds nothing.
        If VE.GetUpperBound(0) <> 0 Then
            panScrollAnzeige.Height = (panZeile(Zeile - 1).Top + panZeile(Zeile - 1).Height)
        End If

        panHauptAnzeige.Visible = True

        ' Passing the row panel as sender highlights that row without opening the editor, because
        ' the panel's Name matches neither case. The event args are not used, so Nothing is
        ' accepted.
        If intWeitergabe <> -1 And intWeitergabe <= panZeile.GetUpperBound(0) Then
            Eintrag_MouseDown(panZeile(intWeitergabe), Nothing)
        Else
            intAusgewaehlteZeile = 0
        End If

    End Sub

    ''' <summary>
    ''' Reads Index and Name from the sender by late binding, so the sender must be a PanelIndex or
    ''' a LabelIndex.
    ''' </summary>
    Private Sub Eintrag_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Integer
        Dim Zeile As Integer

        Index = sender.index


        For Zeile = 1 To panZeile.GetUpperBound(0)
            panZeile(Zeile).BackColor = panScrollAnzeige.BackColor
        Next


        panZeile(Index).BackColor = Color.LightGray
        intAusgewaehlteZeile = Index

        ' Saves any edit that is still open before switching rows, so the previous cell is written
        ' first. If no edit is open, this call only hides the box.
        txtEdit_Abschluss()

        ' Unit 1000 can be highlighted but never opens for editing.
        If VE(Index).UnitID = 1000 Then
            Exit Sub
        End If


        Select Case sender.name
            Case "lblUnitName"
                '-------------------------------
                ' Setzen des Fokus auf das Name-Edit-Fld für die WV

                txtEdit.Top = panScrollAnzeige.Top + panZeile(Index).Top + lblUnitName(Index).Top + 1
                txtEdit.Left = lblUnitName(Index).Left + 2
                txtEdit.Width = lblUnitName(Index).Width - 4
                txtEdit.Height = lblUnitName(Index).Height
                txtEdit.Text = VE(Index).UnitName
                txtEdit.Visible = True

                ' ZusatzInfo and Index tell txtEdit_Abschluss which field of which VE entry to
                ' save.
                txtEdit.ZusatzInfo = "lblUnitName"
                txtEdit.Index = Index

                txtEdit.BringToFront()
                txtEdit.Focus()

                Me.txtEdit.SelectionStart = 0
                Me.txtEdit.SelectionLength = 0
                Me.txtEdit.Select()


            Case "lblUnitKuerzel"
                '-------------------------------
                'Setzen des Fokus auf das Kürzel-Edit-Fld
                txtEdit.Top = panScrollAnzeige.Top + panZeile(Index).Top + lblUnitKuerzel(Index).Top + 1
                txtEdit.Left = lblUnitKuerzel(Index).Left + 2
                txtEdit.Width = lblUnitKuerzel(Index).Width - 4
                txtEdit.Height = lblUnitKuerzel(Index).Height
                txtEdit.Text = VE(Index).UnitKuerzel
                txtEdit.Visible = True

                txtEdit.ZusatzInfo = "lblUnitKuerzel"
                txtEdit.Index = Index

                txtEdit.BringToFront()
                txtEdit.Focus()

                Me.txtEdit.SelectionStart = 0
                Me.txtEdit.SelectionLength = 0
                Me.txtEdit.Select()

        End Select
    End Sub

    ''' <summary>
    ''' Bereitet einen Text für die Verwendung als SQL-Zeichenkette vor
    ''' </summary>
    Private Function SQLText(ByVal strWert As String) As String
        ' Doubles backslashes and single quotes for use inside a quoted SQL literal, e.g.
        ' Karton's\A becomes Karton''s\\A; Nothing becomes an empty string.
        If strWert Is Nothing Then
            Return ""
        End If
        Return strWert.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Saves the open edit to the label, VE and the database, then hides the box. If the database
    ''' write fails, a message is shown, but the new text stays in the list and in VE.
    ''' </summary>
    Private Sub txtEdit_Abschluss()
        Dim strSQL As String = ""

        Select Case txtEdit.ZusatzInfo
            Case "lblUnitName"
                ' An empty name is replaced by the caption of cmdNeu; an empty abbreviation is
                ' stored as it is.
                If txtEdit.Text = "" Then
                    txtEdit.Text = cmdNeu.Text
                End If

                lblUnitName(txtEdit.Index).Text = txtEdit.Text
                VE(txtEdit.Index).UnitName = txtEdit.Text

                strSQL = "Update units Set UnitName = '" & SQLText(VE(txtEdit.Index).UnitName) & "' Where UnitID = " & VE(txtEdit.Index).UnitID

                If mdlVariablen.DB_Connection.SQLCommand(strSQL) = False Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If


            Case "lblUnitKuerzel"
                lblUnitKuerzel(txtEdit.Index).Text = txtEdit.Text
                VE(txtEdit.Index).UnitKuerzel = txtEdit.Text

                strSQL = "Update units Set UnitKuerzel = '" & SQLText(VE(txtEdit.Index).UnitKuerzel) & "' Where UnitID = " & VE(txtEdit.Index).UnitID

                If mdlVariablen.DB_Connection.SQLCommand(strSQL) = False Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                End If

        End Select

        ' Clearing these makes a second call, such as LostFocus after a MouseDown already saved,
        ' do nothing but hide the box.
        txtEdit.ZusatzInfo = ""
        txtEdit.Index = 0

        txtEdit.Visible = False
    End Sub

    ''' <summary>
    ''' Creates a new unit whose ID is the current highest UnitID plus 1, e.g. 1000 gives 1001. Its
    ''' name is the button caption and its abbreviation is empty. Nothing is inserted while the
    ''' table is empty. After a successful insert the list reloads with the new entry selected by
    ''' name.
    ''' </summary>
    Private Sub cmdNeu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNeu.Click
        Dim strSQL As String
        Dim intID As Integer
        Dim strSID As String

        Dim tabTabelle As DataTable = New DataTable
        Dim strFilter, strSortierung As String
        Dim tabRows As DataRow()
        Dim Zeile As Integer = 0

        Dim intMaxZeile As Integer


        mdlDBAbfragen.DatenSammelnVerpackungseinheiten(tabTabelle)
        strFilter = ""
        strSortierung = "UnitID DESC"

        Try
            tabRows = tabTabelle.Select(strFilter, strSortierung)
        Catch ex As Exception
            Exit Sub
        End Try


        intMaxZeile = tabRows.GetUpperBound(0) + 1


        If intMaxZeile > 0 Then

            ' Because the rows are sorted by UnitID descending, row 0 holds the largest ID.
            intID = (Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(tabRows, Zeile, "UnitID"))) + 1

            strSID = Zusatzfunktionen.ErstelleID()

            ' The ID column gets the value from ErstelleID, and LetzteAenderung gets the current
            ' time as formatted by MySQLDateTime.
            strSQL = "INSERT INTO units (UnitID,UnitName,UnitKuerzel,ID,LetzteAenderung) VALUES (" & intID & ",'" & SQLText(cmdNeu.Text) & "','','" & strSID & "','" & Zusatzfunktionen.MySQLDateTime(Now) & "')"

            If mdlVariablen.DB_Connection.SQLCommand(strSQL) = False Then
                MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
            Else
                VE_Einlesen(cmdNeu.Text)
            End If
        End If

    End Sub

    Private Sub vscKontrollAnzeige_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vscKontrollAnzeige.ValueChanged
        ' Maps the scroll value onto the hidden part of the list. A VScrollBar can reach at most
        ' Maximum - LargeChange + 1. Example: 20 entries make 480 px against a 200 px view, so 280
        ' px are hidden. With Maximum 40, LargeChange 10 and SmallChange 1 the divisor is 31, and
        ' Value 31 gives Top -280.
        panScrollAnzeige.Top = ((-(panScrollAnzeige.Height - panHauptAnzeige.Height)) * vscKontrollAnzeige.Value) / (vscKontrollAnzeige.Maximum - vscKontrollAnzeige.LargeChange + vscKontrollAnzeige.SmallChange)
    End Sub

    Private Sub cmdEintragLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEintragLoeschen.Click
        Dim antwort As MsgBoxResult
        Dim strSQL As String

        ' Requires a highlighted row that is not unit 1000. Index 0 is valid in VE, so the check
        ' also works when nothing is selected.
        If intAusgewaehlteZeile <> 0 And Not VE(intAusgewaehlteZeile).UnitID = 1000 Then

            antwort = MsgBox(My.Resources.TexteAllgemein.strLoeschenVE, _
                             MsgBoxStyle.OkCancel + MsgBoxStyle.Question, _
                             My.Resources.TexteAllgemein.strLoeschen)

            If antwort = MsgBoxResult.Ok Then
                strSQL = "Delete From units Where UnitID = " & VE(intAusgewaehlteZeile).UnitID
                If mdlVariablen.DB_Connection.SQLCommand(strSQL) = False Then
                    MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                Else
                    ' Materials that used the deleted unit are reassigned to unit 1000, but only
                    ' after the delete succeeded. The reload passes no name, so the selection is
                    ' cleared.
                    strSQL = "Update material Set UnitID = 1000 Where UnitID = " & VE(intAusgewaehlteZeile).UnitID
                    If mdlVariablen.DB_Connection.SQLCommand(strSQL) = False Then
                        MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
                    End If

                    VE_Einlesen()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the edit box saves its contents.
    ''' </summary>
    Private Sub txtEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdit.LostFocus
        txtEdit_Abschluss()
    End Sub
End Class
