' Extends the WinForms DataGridView into a table addressed by 1-based row and column numbers,
' optionally with a frozen first grid column of row headings that the public column numbers skip.
' Callers set the counts, fonts and mode flags first and then call TabelleAnzeigen, whose
' ZellenEinrichten creates the columns, rows and per-row and per-column arrays that the indexed
' properties read and write. Mouse-downs on column headers open a visibility menu (right button)
' or a sort menu (left button). In correction mode a right click on a cell marks it yellow and
' raises ZellenKlick. Menu choices are only reported, through SichtbarKlick and SortierungsKlick.
Imports System.Drawing
Imports System.Windows.Forms

Public Class Tabelle
    Inherits DataGridView

    Dim intAnzahlZeilen As Integer
    Dim intAnzahlSpalten As Integer
    ''' <summary>
    ''' Real grid column count: AnzahlSpalten plus one when the row-heading column is shown. Both
    ''' the AnzahlSpalten and AnzeigenZeilenUeberschrift setters recompute it.
    ''' </summary>
    Dim intAnzahlTabellenSpalten As Integer
    Dim blnKorrekturModus As Boolean
    Dim blnAnzeigenZeilenUeberschrift As Boolean
    Dim intZeilenUeberschriftBreite As Integer
    Dim blnModusFesteSpaltenBreite As Boolean
    Dim intFesteSpaltenBreite As Integer
    Dim blnKontextMenuesAn As Boolean

    Dim m_SelectedStyle As DataGridViewCellStyle, m_SelectedRow As Integer

    ''' <summary>
    ''' Indexed by public column number 1..AnzahlSpalten; the value stored for a column is what
    ''' SortierungsKlick reports for it.
    ''' </summary>
    Dim intIndexUeberschrift() As Integer
    Dim fonUeberschrift As Font
    Dim fonZeilenUeberschrift As Font
    Dim fonZellen As Font
    Dim intSpaltenformat() As Integer
    Dim strTextKontextMenueSichtbar() As String
    Dim blnKontextMenueSichtbar() As Boolean
    ''' <summary>
    ''' Public column number of the last left-clicked header, kept until the user picks an entry in
    ''' the sort menu.
    ''' </summary>
    Dim intKlickStelleSortierung As Integer
    ''' <summary>
    ''' Indexed by public row number 1..AnzahlZeilen; element 0 is not filled by the row properties.
    ''' </summary>
    Dim intZeilenID() As Integer
    ''' <summary>
    ''' X is the grid column index and Y is the grid row index plus 1, so the default Point (0,0)
    ''' stands for no marked cell.
    ''' </summary>
    Dim poiLetzteMarkierteZelle As Point
    Dim eziZusatzinfos As ExcelZusatzInfos


    'Kontextmenüs
    Dim cmsSortierung As System.Windows.Forms.ContextMenuStrip
    Dim cmsSichtbar As System.Windows.Forms.ContextMenuStrip
    Private WithEvents tsmAbsteigend As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmAufsteigend As System.Windows.Forms.ToolStripMenuItem

    Public Sub New()
        MyBase.New()
        ' Legt die Kontextmenüs und die Felder an, die CreateKontextMenuSichtbar, die
        ' Kontextmenü-Properties und die Klicks auf die Spaltenköpfe voraussetzen.
        ReDim strTextKontextMenueSichtbar(0)
        ReDim blnKontextMenueSichtbar(0)
        cmsSichtbar = New System.Windows.Forms.ContextMenuStrip
        cmsSortierung = New System.Windows.Forms.ContextMenuStrip
        tsmAufsteigend = New System.Windows.Forms.ToolStripMenuItem("Aufsteigend sortieren")
        tsmAbsteigend = New System.Windows.Forms.ToolStripMenuItem("Absteigend sortieren")
        ' These two items are declared WithEvents, so their clicks reach tsmAufsteigend_Click and
        ' tsmAbsteigend_Click.
        cmsSortierung.Items.Add(tsmAufsteigend)
        cmsSortierung.Items.Add(tsmAbsteigend)
    End Sub

    'Kontextmenüs
    Public Sub CreateKontextMenuSichtbar()
        Dim i As Integer
        i = 0
        Dim mi(8) As clsToolStripMenuItemIndex

        ' Clearing first keeps repeated calls from appending a second set of items.
        cmsSichtbar.Items.Clear()

        ' The title item is also wired to ContextMenu_Click and keeps Index 0, so clicking it
        ' toggles its check and reports number 0.
        mi(0) = CreateMenuItem("eingeblendete Spalten")

        For i = 1 To 8 ' max. Anzahl von Kontextmenüs.
            ' Creating items
            mi(i) = CreateMenuItem(TextKontextMenueSichtbar(i))
            mi(i).Index = i
            mi(i).Checked = KontextMenueSichtbar(i)
        Next i

        cmsSichtbar.Items.Add(mi(0))
        cmsSichtbar.Items.Add(New ToolStripSeparator)
        For i = 1 To 8
            cmsSichtbar.Items.Add(mi(i))
        Next

    End Sub


    Private Function CreateMenuItem(ByVal text As String, Optional ByVal name As String = "") As clsToolStripMenuItemIndex
        Dim item As New clsToolStripMenuItemIndex
        item.Text = text
        AddHandler item.Click, AddressOf ContextMenu_Click
        Return item
    End Function

    ''' <summary>
    ''' Once an item owns a drop-down, its click handler is detached, so opening the submenu neither
    ''' toggles it nor raises SichtbarKlick.
    ''' </summary>
    Private Sub AddSubItem(ByVal owner As clsToolStripMenuItemIndex, ByVal item As clsToolStripMenuItemIndex)
        owner.DropDownItems.Add(item)
        RemoveHandler owner.Click, AddressOf ContextMenu_Click
    End Sub

    Public Property AnzahlZeilen() As Integer
        Get
            AnzahlZeilen = intAnzahlZeilen
        End Get
        Set(ByVal Value As Integer)
            intAnzahlZeilen = Value
        End Set
    End Property

    Public Property FesteSpaltenBreite() As Integer
        Get
            FesteSpaltenBreite = intFesteSpaltenBreite
        End Get
        Set(ByVal Value As Integer)
            intFesteSpaltenBreite = Value
        End Set
    End Property

    Public Property AnzahlSpalten() As Integer
        Get
            AnzahlSpalten = intAnzahlSpalten

        End Get
        Set(ByVal Value As Integer)
            ' Example: with row headings shown, setting 5 gives 6 grid columns. The result does
            ' not depend on which of the two setters runs first.
            intAnzahlSpalten = Value
            If blnAnzeigenZeilenUeberschrift Then
                intAnzahlTabellenSpalten = intAnzahlSpalten + 1
            Else
                intAnzahlTabellenSpalten = intAnzahlSpalten
            End If
        End Set
    End Property

    Public Property ZeilenUeberschriftBreite() As Integer
        Get
            ZeilenUeberschriftBreite = intZeilenUeberschriftBreite
        End Get
        Set(ByVal Value As Integer)
            intZeilenUeberschriftBreite = Value
        End Set
    End Property
    Public Property KorrekturModus() As Boolean
        Get
            KorrekturModus = blnKorrekturModus
        End Get
        Set(ByVal Value As Boolean)
            blnKorrekturModus = Value
        End Set
    End Property
    Public Property ModusFesteSpaltenBreite() As Boolean
        Get
            ModusFesteSpaltenBreite = blnModusFesteSpaltenBreite
        End Get
        Set(ByVal Value As Boolean)
            blnModusFesteSpaltenBreite = Value
        End Set
    End Property
    Public Property KontextMenuesAn() As Boolean
        Get
            KontextMenuesAn = blnKontextMenuesAn
        End Get
        Set(ByVal Value As Boolean)
            blnKontextMenuesAn = Value
        End Set
    End Property

    Public Property AnzeigenZeilenUeberschrift() As Boolean
        Get
            AnzeigenZeilenUeberschrift = blnAnzeigenZeilenUeberschrift
        End Get
        Set(ByVal Value As Boolean)
            blnAnzeigenZeilenUeberschrift = Value
            If blnAnzeigenZeilenUeberschrift Then
                intAnzahlTabellenSpalten = intAnzahlSpalten + 1
            Else
                intAnzahlTabellenSpalten = intAnzahlSpalten
            End If
        End Set
    End Property
    ''' <summary>
    ''' Default property, so tabelle(3) reads or writes the column's Name. Numbers above
    ''' AnzahlSpalten read as "" and writes to them are ignored.
    ''' </summary>
    Default Public Property UeberschriftText(ByVal Spalte As Integer) As String
        Get
            If Spalte <= intAnzahlSpalten Then
                UeberschriftText = Columns(InterneTabellenSpalte(Spalte)).Name
            Else
                UeberschriftText = ""
            End If
        End Get
        Set(ByVal Value As String)
            If Spalte <= intAnzahlSpalten Then
                Dim intTabellenspalte As Integer = InterneTabellenSpalte(Spalte)
                Columns(intTabellenspalte).Name = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The array exists only after ZellenEinrichten has run, and the values it holds are reset to 0
    ''' on every rebuild.
    ''' </summary>
    Public Property UeberschriftIndex(ByVal Spalte As Integer) As Integer
        Get
            If Spalte <= intAnzahlSpalten Then
                UeberschriftIndex = intIndexUeberschrift(Spalte)
            Else
                UeberschriftIndex = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If Spalte <= intAnzahlSpalten Then
                intIndexUeberschrift(Spalte) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The value is only stored and returned here; nothing in this class applies it to the cells.
    ''' </summary>
    Public Property Spaltenformat(ByVal Spalte As Integer) As Integer
        Get
            If Spalte <= intAnzahlSpalten Then
                Spaltenformat = intSpaltenformat(Spalte)
            Else
                Spaltenformat = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If Spalte <= intAnzahlSpalten Then
                intSpaltenformat(Spalte) = Value
            End If
        End Set
    End Property
    Public Property ZeilenUeberschriftText(ByVal Zeile As Integer) As String
        Get
            If Zeile <= intAnzahlZeilen Then
                ' Public row 1 is grid row 0, and cell 0 is the row-heading column when
                ' AnzeigenZeilenUeberschrift is on.
                ZeilenUeberschriftText = Rows(InterneTabellenZeile(Zeile)).Cells(0).Value
            Else
                ZeilenUeberschriftText = ""

            End If
        End Get
        Set(ByVal Value As String)
            If Zeile <= intAnzahlZeilen Then
                Rows(InterneTabellenZeile(Zeile)).Cells(0).Value = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' An ID the caller attaches to a row. ZellenKlick reports it, and MarkierungenIDs collects it
    ''' for the selected rows.
    ''' </summary>
    Public Property ZeilenID(ByVal Zeile As Integer) As Integer
        Get
            If Zeile <= intAnzahlZeilen Then
                ZeilenID = intZeilenID(Zeile)
            Else
                ZeilenID = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If Zeile <= intAnzahlZeilen Then
                intZeilenID(Zeile) = Value
            End If
        End Set
    End Property
    Public Property ZellenText(ByVal Zeile As Integer, ByVal Spalte As Integer) As String
        Get
            If Zeile <= intAnzahlZeilen And Spalte <= intAnzahlSpalten Then
                ' Example without row headings: ZellenText(2, 1) reads grid row 1, grid column 0.
                ZellenText = Rows(InterneTabellenZeile(Zeile)).Cells(InterneTabellenSpalte(Spalte)).Value
            Else
                ZellenText = ""
            End If
        End Get
        Set(ByVal Value As String)
            If Zeile <= intAnzahlZeilen And Spalte <= intAnzahlSpalten Then
                Rows(InterneTabellenZeile(Zeile)).Cells(InterneTabellenSpalte(Spalte)).Value = Value
            End If
        End Set
    End Property
    Public Property TextKontextMenueSichtbar(ByVal Nummer As Integer) As String
        Get
            If Nummer <= strTextKontextMenueSichtbar.GetUpperBound(0) Then
                TextKontextMenueSichtbar = strTextKontextMenueSichtbar(Nummer)
            Else
                TextKontextMenueSichtbar = ""
            End If
        End Get
        Set(ByVal Value As String)
            ' Writing past the end grows the array with ReDim Preserve, so numbers can be set in
            ' any order. For example, setting number 8 first leaves numbers 1 to 7 as Nothing.
            If Nummer > strTextKontextMenueSichtbar.GetUpperBound(0) Then
                ReDim Preserve strTextKontextMenueSichtbar(Nummer)
                strTextKontextMenueSichtbar(Nummer) = Value
            Else
                strTextKontextMenueSichtbar(Nummer) = Value
            End If
        End Set
    End Property
    Public Property KontextMenueSichtbar(ByVal Nummer As Integer) As Boolean
        Get
            If Nummer <= blnKontextMenueSichtbar.GetUpperBound(0) Then
                KontextMenueSichtbar = blnKontextMenueSichtbar(Nummer)
            Else
                KontextMenueSichtbar = False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Grows like the text array; the gaps read as False.
            If Nummer > blnKontextMenueSichtbar.GetUpperBound(0) Then
                ReDim Preserve blnKontextMenueSichtbar(Nummer)
                blnKontextMenueSichtbar(Nummer) = Value
            Else
                blnKontextMenueSichtbar(Nummer) = Value
            End If
        End Set
    End Property
    Public Property AnzahlMarkierterZeilen() As Integer
        Get
            AnzahlMarkierterZeilen = Me.SelectedRows.Count
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property
    ''' <summary>
    ''' The fonts take effect only when ZellenEinrichten runs, so set them before TabelleAnzeigen.
    ''' </summary>
    Public Property Schriftart_Ueberschrift() As Font
        Get
            Schriftart_Ueberschrift = fonUeberschrift
        End Get
        Set(ByVal value As Font)
            fonUeberschrift = value
        End Set
    End Property
    Public Property Schriftart_ZeilenUeberschrift() As Font
        Get
            Schriftart_ZeilenUeberschrift = fonZeilenUeberschrift
        End Get
        Set(ByVal value As Font)
            fonZeilenUeberschrift = value
        End Set
    End Property
    Public Property Schriftart_Zellen() As Font
        Get
            Schriftart_Zellen = fonZellen
        End Get
        Set(ByVal value As Font)
            fonZellen = value
        End Set
    End Property
    Public Property Zusatzinfos() As ExcelZusatzInfos
        Get
            Zusatzinfos = eziZusatzinfos
        End Get
        Set(ByVal Value As ExcelZusatzInfos)
            eziZusatzinfos = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the grid and fills it with placeholder texts for callers to overwrite. Calling it
    ''' again clears every text, ID, heading index and format.
    ''' </summary>
    Public Sub TabelleAnzeigen()
        ZellenEinrichten()
        TabelleMitDummysFuellen()
    End Sub
    ''' <summary>
    ''' Counts, flags and arrays survive, so a later TabelleAnzeigen rebuilds the same layout.
    ''' </summary>
    Public Sub TabelleLeeren()
        Me.Rows.Clear()
        Me.ColumnCount = 0
    End Sub
    Private Function InterneTabellenSpalte(ByVal Spalte As Integer) As Integer
        ' Example: without row headings public column 1 is grid column 0. With row headings grid
        ' column 0 holds the headings, so public column 1 stays grid column 1.
        If Not blnAnzeigenZeilenUeberschrift Then
            InterneTabellenSpalte = Spalte - 1
        Else
            InterneTabellenSpalte = Spalte
        End If
    End Function
    Private Function InterneTabellenZeile(ByVal Zeile As Integer) As Integer
        InterneTabellenZeile = Zeile - 1
    End Function

    Private Sub ZellenEinrichten()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle
        Dim k As Integer
        Dim fensterhoehe As Integer
        fensterhoehe = 24 'damit die Scrollleiste verschwindet.
        k = 0 'Tabulatorstop
        Dim f(0) As Integer

        Me.Rows.Clear()
        ' When either count is zero, the method returns with the rows cleared and the previous
        ' columns left in place.
        If intAnzahlZeilen = 0 Or intAnzahlSpalten = 0 Then Exit Sub
        ' Columns must exist before rows can be added to a DataGridView.
        Me.ColumnCount = intAnzahlTabellenSpalten
        Me.Rows.Add(intAnzahlZeilen)
        ' Sizing each array to count+1 lets indices 1..count match the public numbers. ReDim
        ' without Preserve resets every entry to 0.
        ReDim intZeilenID(intAnzahlZeilen)
        ReDim intIndexUeberschrift(intAnzahlSpalten)
        ReDim intSpaltenformat(intAnzahlSpalten)

        DataGridViewCellStyle1 = New DataGridViewCellStyle
        DataGridViewCellStyle1.BackColor = Color.FromKnownColor(KnownColor.Control)
        DataGridViewCellStyle1.Font = fonUeberschrift
        ' Header visual styles must be off for the custom header background and font to show.
        Me.EnableHeadersVisualStyles = False
        Me.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1

        ' Correction mode gets a visible gray selection and multi-row selection. Otherwise the
        ' selection background is transparent and only one row can be selected.
        If blnKorrekturModus Then
            Me.RowsDefaultCellStyle.SelectionBackColor = Color.LightGray
            Me.RowsDefaultCellStyle.SelectionForeColor = Color.Black
            Me.MultiSelect = True
        Else
            Me.RowsDefaultCellStyle.SelectionBackColor = Color.Transparent
            Me.RowsDefaultCellStyle.SelectionForeColor = Color.Black
            Me.MultiSelect = False
        End If

        Me.RowsDefaultCellStyle.Font = fonZellen

        If blnAnzeigenZeilenUeberschrift = False Then
            For k = 0 To intAnzahlSpalten - 1
                If blnModusFesteSpaltenBreite Then
                    Me.Columns(k).Width = intFesteSpaltenBreite
                Else
                    ' Example: Width 419 and 4 columns give (419-19)/4 = 100 pixels each; CInt
                    ' rounds fractional results.
                    Me.Columns(k).Width = CInt((Me.Width - 19) / intAnzahlSpalten)
                End If
            Next k
        Else
            Me.Columns(0).Width = intZeilenUeberschriftBreite
            For k = 1 To intAnzahlTabellenSpalten - 1
                If blnModusFesteSpaltenBreite Then
                    Me.Columns(k).Width = intFesteSpaltenBreite
                Else
                    ' Example: Width 520, heading column 100 and 4 data columns give
                    ' (520-20-100)/4 = 100 pixels each.
                    Me.Columns(k).Width = CInt((Me.Width - 20 - Me.Columns(0).Width) / (intAnzahlTabellenSpalten - 1))
                End If
            Next k

            ' The heading column uses the Control background with the row-heading font. Freezing
            ' it keeps it in view while scrolling sideways.
            DataGridViewCellStyle1.Font = fonZeilenUeberschrift
            Me.Columns(0).DefaultCellStyle = DataGridViewCellStyle1
            Me.Columns(0).Frozen = True
        End If

        ' Clears the first row's selection after the rows are added.
        Me.Rows(0).Selected = False

    End Sub
    Public Sub TabelleMitDummysFuellen()
        Dim i As Integer
        Dim k As Integer
        For k = 1 To intAnzahlSpalten
            Me.Columns(InterneTabellenSpalte(k)).Name = "TestÜbs " & k.ToString()
        Next k
        ' The grid has a separate column 0 for row headings only in this mode.
        If blnAnzeigenZeilenUeberschrift Then
            For i = 1 To intAnzahlZeilen
                Me.Rows(InterneTabellenZeile(i)).Cells(0).Value = "ZeilÜbs (" & i & ")"
            Next i
        End If

        For i = 1 To intAnzahlZeilen
            For k = 1 To intAnzahlSpalten
                Me.Rows(InterneTabellenZeile(i)).Cells(InterneTabellenSpalte(k)).Value = "Zelle (" & i & "," & k & ")"
            Next k
        Next i

    End Sub
    Public Sub LoeschenEinzelMarkierung()
        ' Y holds the grid row plus 1; a Y of 0 is treated as "no marked cell".
        If Me.poiLetzteMarkierteZelle.Y > 0 Then
            Me.Rows(Me.poiLetzteMarkierteZelle.Y - 1).Cells(Me.poiLetzteMarkierteZelle.X).Style.BackColor = Me.DefaultCellStyle.BackColor
            Me.poiLetzteMarkierteZelle.X = 0
            Me.poiLetzteMarkierteZelle.Y = 0
        End If
    End Sub
    ''' <summary>
    ''' Returns a new array of SelectedRows.Count+1 elements through the ByRef parameter. Element 0
    ''' stays 0, and elements 1..n hold the ZeilenID of each selected row in SelectedRows order.
    ''' With nothing selected the result is the single element {0}.
    ''' </summary>
    Public Sub MarkierungenIDs(ByRef intUebergabe() As Integer)
        Dim i As Integer
        Dim f(Me.SelectedRows.Count) As Integer
        For i = 0 To Me.SelectedRows.Count - 1
            f(i + 1) = Me.ZeilenID(Me.SelectedRows(i).Index + 1)
        Next i
        intUebergabe = f
    End Sub

    ' Mono's grid raises CellMouseDown for cells only; a click on a column header arrives here, so it
    ' is handed on to the same handler there (.NET raises CellMouseDown with RowIndex -1 itself).
    Private Sub Tabelle_V2_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Me.ColumnHeaderMouseClick
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Tabelle_V2_CellMouseDown(sender, e)
    End Sub

    Private Sub Tabelle_V2_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Me.CellMouseDown
        Dim intabX As Integer
        Dim intabY As Integer
        Dim k As Integer
        Dim i As Integer
        i = e.RowIndex
        k = e.ColumnIndex
        ' Cell rectangle origin plus the mouse offset within the cell gives the click point in
        ' control coordinates, where the menus are opened.
        intabX = Me.GetCellDisplayRectangle(k, i, True).Location.X + e.X
        intabY = Me.GetCellDisplayRectangle(k, i, True).Location.Y + e.Y
        Dim poiHier As Point
        poiHier = New Point(intabX, intabY)
        ' Converts to public numbers. Example without row headings: grid cell (row 2, column 0)
        ' becomes row 3, column 1.
        i = i + 1
        If Not blnAnzeigenZeilenUeberschrift Then k = k + 1

        ' Every mouse-down, with any button, first resets the previously marked cell to the
        ' default background.
        If Me.poiLetzteMarkierteZelle.Y > 0 Then
            Me.Rows(Me.poiLetzteMarkierteZelle.Y - 1).Cells(Me.poiLetzteMarkierteZelle.X).Style.BackColor = Me.DefaultCellStyle.BackColor
        End If

        If e.Button = MouseButtons.Right Then
            ' RowIndex -1 means the click was on a column header.
            If e.RowIndex = -1 Then
                Me.cmsSichtbar.Show(Me, poiHier)
            ElseIf blnKorrekturModus Then
                Me.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.Yellow
                Me.poiLetzteMarkierteZelle.X = e.ColumnIndex
                Me.poiLetzteMarkierteZelle.Y = e.RowIndex + 1
                ' Reports the row's ID, the public row and column numbers, the cell text and the
                ' column's Name.
                RaiseEvent ZellenKlick(intZeilenID(i), i, k, Me.Rows(InterneTabellenZeile(i)).Cells(InterneTabellenSpalte(k)).Value, Me.Columns(InterneTabellenSpalte(k)).Name)
            End If

        End If
        If e.Button = MouseButtons.Left AndAlso e.RowIndex = -1 Then
            ' With row headings shown, a click on the heading column's header stores 0 here.
            intKlickStelleSortierung = k
            Me.cmsSortierung.Show(Me, poiHier)
        End If
    End Sub

    '''''Kontextmenüs

    Public Event SichtbarKlick(ByVal intNummer As Integer, ByVal blnAn As Boolean)
    ''' <summary>
    ''' intNummer is the UeberschriftIndex value of the clicked column, and blnAuf is True for
    ''' ascending order.
    ''' </summary>
    Public Event SortierungsKlick(ByVal intNummer As Integer, ByVal blnAuf As Boolean)
    Public Event ZellenKlick(ByVal intID As Integer, ByVal intZeile As Integer, ByVal intSpalte As Integer, ByVal strText As String, ByVal strUeberschrift As String)

    ''' <summary>
    ''' Toggles the checkmark itself and reports the item's Index with its new state. Hiding or
    ''' showing columns is left to the event's handler.
    ''' </summary>
    Private Sub ContextMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As clsToolStripMenuItemIndex = DirectCast(sender, clsToolStripMenuItemIndex)
        If item.Checked Then
            item.Checked = False
        Else
            item.Checked = True
        End If
        RaiseEvent SichtbarKlick(item.Index, item.Checked)
    End Sub

    Private Sub tsmAufsteigend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAufsteigend.Click
        ' Looks up the stored heading index of the column saved by the last left click on a
        ' header.
        RaiseEvent SortierungsKlick(intIndexUeberschrift(intKlickStelleSortierung), True)
    End Sub

    Private Sub tsmAbsteigend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAbsteigend.Click
        RaiseEvent SortierungsKlick(intIndexUeberschrift(intKlickStelleSortierung), False)
    End Sub

End Class

''' <summary>
''' Menu item with an integer Index, set to 1..8 by CreateKontextMenuSichtbar and reported by
''' SichtbarKlick, plus a free-text ZusatzInfo.
''' </summary>
Public Class clsToolStripMenuItemIndex
    'Klasse für das Erweitern des Menüs um Indexwert.
    Inherits System.Windows.Forms.ToolStripMenuItem

    Dim intIndex As Integer
    Dim strZusatzInfo As String
    Public Property ZusatzInfo() As String
        Get
            ZusatzInfo = strZusatzInfo
        End Get
        Set(ByVal Value As String)
            strZusatzInfo = Value
        End Set
    End Property
    Public Property Index() As Integer
        Get
            Index = intIndex
        End Get
        Set(ByVal Value As Integer)
            intIndex = Value
        End Set
    End Property
End Class
