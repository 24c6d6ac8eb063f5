Imports BrateLor

''' <summary>
''' Eingabemaske für eine Kategorie (Personal, Kulturen, Standorte, Tätigkeiten, Material, Erläuterungen).
''' Zeigt die Zeilen der DatenTabelle als Baum: Zeilen mit Gliederungspunkt = 1 sind Gruppen, UeberID
''' verweist auf die übergeordnete Gruppe, Key 1000 ist der Eintrag "keine Angabe" und wird nicht
''' angezeigt. Was der Benutzer wählt, steht in Datenauswahl.
''' Knotennamen: "G" + 4 Ziffern für Gruppen, "E" + 4 Ziffern für Einträge (frmEditStandortverteilung
''' liest die ID aus dem Namen).
''' </summary>
Public Class ucoBeTa_DD_DatenEingabe

#Region "Typendefinition"
    ''' <summary>
    ''' Tabellen, die die Maske anzeigen kann (Wert von DatenTabellenArt).
    ''' </summary>
    Public Enum Datentabellen
        Erlaeuterungen = 0
        Personal = 1
        Kulturen = 2
        Standorte = 3
        Taetigkeiten = 4
        Material = 5
    End Enum

    ''' <summary>
    ''' Daten eines Baumknotens (im Tag des Knotens).
    ''' </summary>
    Private Class KnotenDaten
        Public Key As Integer
        Public Text As String = ""
        Public Gruppe As Boolean
        Public UeberID As Integer
        Public Aktuell As Boolean = True
        Public VE As String = ""
        Public Bemerkung As String = ""
    End Class
#End Region

#Region "Ereignisse"
    ''' <summary>Der Benutzer hat die Breite der Maske geändert.</summary>
    Public Event BreitenAenderung(ByVal intNeueBreite As Integer)
    ''' <summary>Die Auswahl ist leer geworden.</summary>
    Public Event KeineAusgewaehltenDaten()
    ''' <summary>Kulturauswahl geändert (nur BeTaBenutzung 1): Standorte nach Kultur filtern. blnKlick = durch Benutzerklick.</summary>
    Public Event StandorteNachKulturAnzeigen(ByVal blnKlick As Boolean)
    ''' <summary>Standortauswahl geändert (nur BeTaBenutzung 1): Kulturen nach Standort filtern. blnKlick = durch Benutzerklick.</summary>
    Public Event KulturenNachStandortAnzeigen(ByVal blnKlick As Boolean)
    ''' <summary>StammdatenModus: AenderungsArt 11 neuer Eintrag, 12 neue Gruppe (Key = übergeordnete Gruppe), 2 bearbeiten, 3 löschen (Key = Knoten).</summary>
    Public Event EditStammdaten(ByVal intKategorie As Integer, ByVal intKey As Integer, ByVal blnGruppe As Boolean, ByVal intAenderungsArt As Integer)
    ''' <summary>StammdatenModus: ein Knoten wurde per Drag and Drop in eine andere Gruppe gezogen.</summary>
    Public Event EditStammdatenVerschieben(ByVal intKategorie As Integer, ByVal intKey As Integer, ByVal intNeueGruppe As Integer)
    ''' <summary>StammdatenModus: ein Drag and Drop beginnt.</summary>
    Public Event DragDropInProcess()
    ''' <summary>StandortverteilungsModus: Klick auf einen Knoten, strKey = Knotenname ("E0012" / "G0012").</summary>
    Public Event StandortVerteilungsKlick(ByVal strKey As String)
#End Region

#Region "Modul-Variable"
    Private blnAktiv As Boolean = False
    Private blnAllesAnzeigen As Boolean = False
    Private intAnzeigeArt As Integer = 1
    Private datAnzeigeDatum As Date = Now
    Private sngAnzeigeFontSize As Single = 10
    Private blnAutoAuswahl As Boolean = False
    Private intBeTaBenutzung As Integer = 2
    Private bytDatenAnzeigeArt As Byte = 1
    Private dtDatenTabelle As DataTable = Nothing
    Private dtDatenTabelle2 As DataTable = Nothing
    Private intDatenTabellenArt As Integer = 0
    Private blnDragDropSperre As Boolean = True
    Private intLinksSchub As Integer = 0
    Private intRechtsSchub As Integer = 0
    Private blnLinksStop As Boolean = False
    Private blnProdisModus As Boolean = False
    Private blnStammdatenModus As Boolean = False
    Private blnStandortverteilungsModus As Boolean = False
    Private blnToolTipTextImTreeview As Boolean = False
    Private blnTouchscreenModus As Boolean = False
    Private strUeberschrift As String = ""
    Private intVerschiebeUCONummer As Integer = 0
    Private KnotenStatus() As clsTreeStatus = Nothing
    Private ReadOnly AuswahlDaten As New clsDatenAuswahl

    ' Verschieben der Maske über die Überschrift und Ändern der Breite über den rechten Rand
    Private blnMaskeSchieben As Boolean = False
    Private intMausStartX As Integer
    Private blnBreiteAendern As Boolean = False
    Private intBreiteStart As Integer

    ' Während die Anzeige aus Datenauswahl gefüllt wird, werden Eingaben nicht übernommen
    Private blnAnzeigeFuellen As Boolean = False
#End Region

#Region "Konstruktor"
    Public Sub New()
        InitializeComponent()
        AnzeigeAufbauen()
    End Sub
#End Region

#Region "Eigenschaften"
    ''' <summary>Maske ist eingeschaltet (Kategorie wird angezeigt); vom Formular gesetzt und gelesen.</summary>
    Public Property Aktiv As Boolean
        Get
            Return blnAktiv
        End Get
        Set(value As Boolean)
            blnAktiv = value
        End Set
    End Property

    ''' <summary>Auch Einträge mit Aktuell = 0 anzeigen.</summary>
    Public Property AllesAnzeigen As Boolean
        Get
            Return blnAllesAnzeigen
        End Get
        Set(value As Boolean)
            blnAllesAnzeigen = value
        End Set
    End Property

    ''' <summary>1 = Auswahlliste, 2 = Bemerkungstext, 3 = Material mit Mengen.</summary>
    Public Property AnzeigeArt As Integer
        Get
            Return intAnzeigeArt
        End Get
        Set(value As Integer)
            intAnzeigeArt = value
            AnzeigeAufbauen()
        End Set
    End Property

    ''' <summary>Datum, zu dem Kulturen/Standorte gelten (BeTaBenutzung 1, Beginn/Ende in DatenTabelle2).</summary>
    Public Property AnzeigeDatum As Date
        Get
            Return datAnzeigeDatum
        End Get
        Set(value As Date)
            datAnzeigeDatum = value
        End Set
    End Property

    ''' <summary>Schriftgröße des Baums und der Eingabefelder.</summary>
    Public Property AnzeigeFontSize As Single
        Get
            Return sngAnzeigeFontSize
        End Get
        Set(value As Single)
            If value <= 0 Then value = 10
            sngAnzeigeFontSize = value
            AnzeigeAufbauen()
        End Set
    End Property

    ''' <summary>Nach TreeviewDatenAnzeigen alle angezeigten Einträge auswählen.</summary>
    Public Property AutoAuswahl As Boolean
        Get
            Return blnAutoAuswahl
        End Get
        Set(value As Boolean)
            blnAutoAuswahl = value
        End Set
    End Property

    ''' <summary>Nutzungsart (Einstellungen.BeTaBenutzung). Bei 1 filtern sich Kulturen und Standorte gegenseitig.</summary>
    Public Property BeTaBenutzung As Integer
        Get
            Return intBeTaBenutzung
        End Get
        Set(value As Integer)
            intBeTaBenutzung = value
        End Set
    End Property

    ''' <summary>Darstellungsform der Daten; die Formulare setzen nur 1 (Baum).</summary>
    Public Property DatenAnzeigeArt As Byte
        Get
            Return bytDatenAnzeigeArt
        End Get
        Set(value As Byte)
            bytDatenAnzeigeArt = value
        End Set
    End Property

    ''' <summary>Die anzuzeigenden Zeilen; TreeviewDatenAnzeigen baut daraus den Baum.</summary>
    Public Property DatenTabelle As DataTable
        Get
            Return dtDatenTabelle
        End Get
        Set(value As DataTable)
            dtDatenTabelle = value
        End Set
    End Property

    ''' <summary>Zusatztabelle: Einheiten (Material), Kulturen/Standorte mit Belegung am AnzeigeDatum (BeTaBenutzung 1).</summary>
    Public Property DatenTabelle2 As DataTable
        Get
            Return dtDatenTabelle2
        End Get
        Set(value As DataTable)
            dtDatenTabelle2 = value
        End Set
    End Property

    ''' <summary>0 Erläuterungen, 1 Personal, 2 Kulturen, 3 Standorte, 4 Tätigkeiten, 5 Material (Datentabellen).</summary>
    Public Property DatenTabellenArt As Integer
        Get
            Return intDatenTabellenArt
        End Get
        Set(value As Integer)
            intDatenTabellenArt = value
        End Set
    End Property

    ''' <summary>Gesperrt: die Maske nimmt keine abgelegten Knoten an.</summary>
    Public Property DragDropSperre As Boolean
        Get
            Return blnDragDropSperre
        End Get
        Set(value As Boolean)
            blnDragDropSperre = value
        End Set
    End Property

    ''' <summary>Verschiebenummer der Maske, die links geschoben wird (vom Formular gesetzt).</summary>
    Public Property LinksSchub As Integer
        Get
            Return intLinksSchub
        End Get
        Set(value As Integer)
            intLinksSchub = value
        End Set
    End Property

    ''' <summary>Verschiebenummer der Maske, die rechts geschoben wird (vom Formular gesetzt).</summary>
    Public Property RechtsSchub As Integer
        Get
            Return intRechtsSchub
        End Get
        Set(value As Integer)
            intRechtsSchub = value
        End Set
    End Property

    ''' <summary>Die Maske steht am linken Rand und wird nicht weiter nach links geschoben (vom Formular gesetzt).</summary>
    Public Property LinksStop As Boolean
        Get
            Return blnLinksStop
        End Get
        Set(value As Boolean)
            blnLinksStop = value
        End Set
    End Property

    ''' <summary>Position der Maske im Formular (= Location).</summary>
    Public Property Position As Point
        Get
            Return Me.Location
        End Get
        Set(value As Point)
            Me.Location = value
        End Set
    End Property

    ''' <summary>ProdIS-Datenbank: Schlüssel PK, Text Name; Kulturen aus DatenTabelle2 (ICultures) unter OCultures.</summary>
    Public Property ProdisModus As Boolean
        Get
            Return blnProdisModus
        End Get
        Set(value As Boolean)
            blnProdisModus = value
        End Set
    End Property

    ''' <summary>Stammdatenverwaltung: Kontextmenü zum Anlegen/Bearbeiten/Löschen, Verschieben per Drag and Drop.</summary>
    Public Property StammdatenModus As Boolean
        Get
            Return blnStammdatenModus
        End Get
        Set(value As Boolean)
            blnStammdatenModus = value
            AnzeigeAufbauen()
        End Set
    End Property

    ''' <summary>Standortverteilung: ein Klick auf einen Knoten löst StandortVerteilungsKlick aus.</summary>
    Public Property StandortverteilungsModus As Boolean
        Get
            Return blnStandortverteilungsModus
        End Get
        Set(value As Boolean)
            blnStandortverteilungsModus = value
        End Set
    End Property

    ''' <summary>Bemerkungen der Einträge als ToolTip im Baum zeigen.</summary>
    Public Property ToolTipTextImTreeview As Boolean
        Get
            Return blnToolTipTextImTreeview
        End Get
        Set(value As Boolean)
            blnToolTipTextImTreeview = value
            tvwDaten.ShowNodeToolTips = value
        End Set
    End Property

    ''' <summary>Größere, fingerfreundliche Darstellung.</summary>
    Public Property TouchscreenModus As Boolean
        Get
            Return blnTouchscreenModus
        End Get
        Set(value As Boolean)
            blnTouchscreenModus = value
            AnzeigeAufbauen()
        End Set
    End Property

    ''' <summary>Überschrift der Maske.</summary>
    Public Property Ueberschrift As String
        Get
            Return strUeberschrift
        End Get
        Set(value As String)
            strUeberschrift = value
            lblUeberschrift.Text = value
        End Set
    End Property

    ''' <summary>Index der Maske im Verschiebe-Array des Formulars.</summary>
    Public Property VerschiebeUCONummer As Integer
        Get
            Return intVerschiebeUCONummer
        End Get
        Set(value As Integer)
            intVerschiebeUCONummer = value
        End Set
    End Property

    ''' <summary>Geöffnete Gruppen (Key = Knotenname, Status = aufgeklappt); KnotenStatusSpeichern füllt es.</summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TreeStatus As clsTreeStatus()
        Get
            Return KnotenStatus
        End Get
        Set(value As clsTreeStatus())
            KnotenStatus = value
        End Set
    End Property

    ''' <summary>Die ausgewählten Einträge (Key, Text, Menge, VE).</summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Datenauswahl As clsDatenAuswahl
        Get
            Return AuswahlDaten
        End Get
    End Property
#End Region

#Region "Methoden"
    ''' <summary>
    ''' Baut den Baum aus DatenTabelle neu auf. Gespeicherter Knotenstatus wird übernommen, nicht mehr
    ''' angezeigte Einträge fallen aus der Auswahl, bei AutoAuswahl wird alles Angezeigte gewählt.
    ''' </summary>
    Public Sub TreeviewDatenAnzeigen()
        Dim Knoten As New Dictionary(Of Integer, TreeNode)
        Dim Gruppen As New Dictionary(Of Integer, TreeNode)
        Dim Belegt As HashSet(Of Integer) = Nothing

        AnzeigeAufbauen()
        tvwDaten.BeginUpdate()
        tvwDaten.Nodes.Clear()

        If intAnzeigeArt <> 2 AndAlso dtDatenTabelle IsNot Nothing Then
            ' Bei Nutzungsart 1 nur Kulturen/Standorte, die am AnzeigeDatum belegt sind (DatenTabelle2)
            If intBeTaBenutzung = 1 AndAlso Not blnProdisModus AndAlso dtDatenTabelle2 IsNot Nothing AndAlso
               (intDatenTabellenArt = Datentabellen.Kulturen Or intDatenTabellenArt = Datentabellen.Standorte) Then
                Belegt = BelegteKeys()
            End If

            For Each Daten As KnotenDaten In ZeilenLesen()
                If Daten.Key = 1000 Then Continue For
                If Not Daten.Aktuell And Not (blnAllesAnzeigen Or blnStammdatenModus) Then Continue For
                If Belegt IsNot Nothing AndAlso Not Daten.Gruppe AndAlso Not Belegt.Contains(Daten.Key) Then Continue For
                If Knoten.ContainsKey(If(Daten.Gruppe, -Daten.Key, Daten.Key)) Then Continue For

                Dim Knoten1 As New TreeNode(Daten.Text)
                Knoten1.Name = If(Daten.Gruppe, "G", "E") & Format(Daten.Key, "0000")
                Knoten1.Tag = Daten
                If Not Daten.Aktuell Then Knoten1.ForeColor = SystemColors.GrayText
                If blnToolTipTextImTreeview Then
                    Knoten1.ToolTipText = If(Daten.Bemerkung <> "", Daten.Bemerkung, Daten.Text)
                End If
                If Daten.Gruppe Then
                    Gruppen(Daten.Key) = Knoten1
                    Knoten(-Daten.Key) = Knoten1
                Else
                    Knoten(Daten.Key) = Knoten1
                End If
            Next

            ' Einhängen: unter die Gruppe UeberID, sonst (0, 1000, unbekannt, Zirkel) oben
            Dim Liste As New List(Of TreeNode)(Knoten.Values)
            Liste.Sort(AddressOf KnotenVergleichen)
            For Each Knoten1 As TreeNode In Liste
                Dim Daten As KnotenDaten = CType(Knoten1.Tag, KnotenDaten)
                Dim Eltern As TreeNode = Nothing
                If Gruppen.ContainsKey(Daten.UeberID) AndAlso Not ZirkelBezug(Daten, Gruppen) Then
                    Eltern = Gruppen(Daten.UeberID)
                End If
                If Eltern Is Nothing Then
                    tvwDaten.Nodes.Add(Knoten1)
                Else
                    Eltern.Nodes.Add(Knoten1)
                End If
            Next

            ' Außerhalb der Stammdaten bleiben Gruppen ohne Einträge weg
            If Not blnStammdatenModus Then LeereGruppenEntfernen(tvwDaten.Nodes)

            ' Gespeicherten Knotenstatus übernehmen
            If KnotenStatus IsNot Nothing Then
                For Each Status As clsTreeStatus In KnotenStatus
                    If Status Is Nothing OrElse Not Status.Status OrElse String.IsNullOrEmpty(Status.Key) Then Continue For
                    Dim Gefunden() As TreeNode = tvwDaten.Nodes.Find(Status.Key, True)
                    If Gefunden.Length > 0 Then Gefunden(0).Expand()
                Next
            End If
        End If
        tvwDaten.EndUpdate()

        ' Auswahl an die neue Anzeige anpassen
        If intAnzeigeArt <> 2 Then
            Dim Angezeigt As HashSet(Of Integer) = AngezeigteKeys()
            For i As Integer = AuswahlDaten.AnzahlDaten To 1 Step -1
                If Not Angezeigt.Contains(AuswahlDaten(i).Key) Then AuswahlDaten.Delete(AuswahlDaten(i).Key)
            Next
            If blnAutoAuswahl Then AlleBlaetterAuswaehlen(tvwDaten.Nodes)
        End If
        AusfuellenAnzeigeDatenauswahl()
    End Sub

    ''' <summary>
    ''' Merkt sich, welche Gruppen gerade aufgeklappt sind (TreeStatus); TreeviewDatenAnzeigen stellt sie wieder her.
    ''' </summary>
    Public Sub KnotenStatusSpeichern()
        Dim Liste As New List(Of clsTreeStatus)
        ' Ohne Baum (noch nicht aufgebaut) bleibt der bisherige Status erhalten
        If tvwDaten.Nodes.Count = 0 Then Exit Sub
        KnotenStatusSammeln(tvwDaten.Nodes, Liste)
        ' Gruppen, die gerade nicht angezeigt sind (z.B. Kulturen nach Standort gefiltert), behalten ihren Status
        If KnotenStatus IsNot Nothing Then
            For Each Status As clsTreeStatus In KnotenStatus
                If Status IsNot Nothing AndAlso Not Liste.Exists(Function(n) n.Key = Status.Key) Then Liste.Add(Status)
            Next
        End If
        KnotenStatus = Liste.ToArray()
    End Sub

    ''' <summary>
    ''' Leert die Auswahl (auch den Bemerkungstext) und meldet die Änderung. Wie clsDatenAuswahl.Clear
    ''' auch bei gesperrter Auswahl (unbekannte RFID-Karte: alle Eingaben leeren).
    ''' </summary>
    Public Sub AuswahldatenLoeschen()
        Dim intVorher As Integer = AuswahlDaten.AnzahlDaten
        AuswahlDaten.Clear()
        blnAnzeigeFuellen = True
        txtBemerkung.Text = ""
        blnAnzeigeFuellen = False
        AusfuellenAnzeigeDatenauswahl()
        If intVorher > 0 Then AuswahlGeaendert(False)
    End Sub

    ''' <summary>Wählt alle angezeigten Einträge (ohne Gruppen und Key 1000) aus.</summary>
    Public Sub AlleAngezeigtenDatenAuswaehlen()
        Dim intVorher As Integer = AuswahlDaten.AnzahlDaten
        AlleBlaetterAuswaehlen(tvwDaten.Nodes)
        AusfuellenAnzeigeDatenauswahl()
        If AuswahlDaten.AnzahlDaten <> intVorher Then AuswahlGeaendert(False)
    End Sub

    ''' <summary>
    ''' Zeigt die Datenauswahl an: markiert die gewählten Knoten, füllt bei Material die Mengenzeilen
    ''' und bei Erläuterungen das Textfeld.
    ''' </summary>
    Public Sub AusfuellenAnzeigeDatenauswahl()
        blnAnzeigeFuellen = True
        Try
            If intAnzeigeArt = 2 Then
                Dim strText As String = ""
                If AuswahlDaten.AnzahlDaten > 0 Then strText = AuswahlDaten(1).Text
                If txtBemerkung.Text <> strText Then txtBemerkung.Text = strText
                Exit Sub
            End If

            KnotenMarkieren(tvwDaten.Nodes)

            If intAnzeigeArt = 3 Then MaterialZeilenAufbauen()
        Finally
            blnAnzeigeFuellen = False
        End Try
    End Sub
#End Region

#Region "Baum aufbauen"
    ''' <summary>Liest die Zeilen der DatenTabelle je nach Tabellenart und Modus.</summary>
    Private Function ZeilenLesen() As List(Of KnotenDaten)
        Dim Liste As New List(Of KnotenDaten)
        Dim strKey As String = KeySpalte()
        Dim dt As DataTable = dtDatenTabelle

        If blnProdisModus AndAlso intDatenTabellenArt = Datentabellen.Kulturen Then
            ' ProdIS: OCultures (DatenTabelle) sind Gruppen, ICultures (DatenTabelle2) ihre Einträge
            If Not dt.Columns.Contains("PK") Then Return Liste
            For Each Zeile As DataRow In dt.Rows
                Dim Daten As KnotenDaten = ZeileLesen(Zeile, "PK")
                Daten.Gruppe = True
                Daten.UeberID = 0
                Liste.Add(Daten)
            Next
            If dtDatenTabelle2 IsNot Nothing AndAlso dtDatenTabelle2.Columns.Contains("FK_OCultures") AndAlso dtDatenTabelle2.Columns.Contains("PK") Then
                For Each Zeile As DataRow In dtDatenTabelle2.Rows
                    Dim Daten As KnotenDaten = ZeileLesen(Zeile, "PK")
                    Daten.Gruppe = False
                    Daten.UeberID = WertInt(Zeile("FK_OCultures"))
                    Liste.Add(Daten)
                Next
            End If
            Return Liste
        End If

        If Not dt.Columns.Contains(strKey) Then Return Liste
        For Each Zeile As DataRow In dt.Rows
            If Zeile.RowState = DataRowState.Deleted Then Continue For
            If IsDBNull(Zeile(strKey)) Then Continue For
            Liste.Add(ZeileLesen(Zeile, strKey))
        Next
        Return Liste
    End Function

    Private Function ZeileLesen(Zeile As DataRow, strKey As String) As KnotenDaten
        Dim Daten As New KnotenDaten
        Daten.Key = WertInt(Feld(Zeile, strKey))
        Daten.Text = ZeilenText(Zeile)
        Daten.Gruppe = (WertInt(Feld(Zeile, "Gliederungspunkt")) = 1)
        Daten.UeberID = WertInt(Feld(Zeile, "UeberID"))
        ' Ohne Spalte Aktuell oder mit NULL gilt der Eintrag als aktuell
        Dim Aktuell As Object = Feld(Zeile, "Aktuell")
        If Aktuell IsNot Nothing AndAlso Not IsDBNull(Aktuell) Then Daten.Aktuell = (WertInt(Aktuell) <> 0)
        Daten.Bemerkung = WertText(Feld(Zeile, "Bemerkungen"))
        If intDatenTabellenArt = Datentabellen.Material Then Daten.VE = EinheitLesen(Zeile)
        Return Daten
    End Function

    ''' <summary>Schlüsselspalte der Tabelle.</summary>
    Private Function KeySpalte() As String
        If blnProdisModus Then Return "PK"
        Select Case intDatenTabellenArt
            Case Datentabellen.Personal : Return "PersonalID"
            Case Datentabellen.Kulturen : Return "KulturID"
            Case Datentabellen.Standorte : Return "StandortID"
            Case Datentabellen.Taetigkeiten : Return "StdTaetigkeitID"
            Case Datentabellen.Material : Return "MaterialID"
        End Select
        Return "ID"
    End Function

    ''' <summary>Anzeigetext einer Zeile (Personal: Vorname Name).</summary>
    Private Function ZeilenText(Zeile As DataRow) As String
        If blnProdisModus Then Return WertText(Feld(Zeile, "Name"))
        Select Case intDatenTabellenArt
            Case Datentabellen.Personal
                Return (WertText(Feld(Zeile, "Vorname")) & " " & WertText(Feld(Zeile, "Name"))).Trim()
            Case Datentabellen.Kulturen : Return WertText(Feld(Zeile, "Kulturname"))
            Case Datentabellen.Standorte : Return WertText(Feld(Zeile, "Standortname"))
            Case Datentabellen.Taetigkeiten : Return WertText(Feld(Zeile, "Taetigkeiten"))
            Case Datentabellen.Material : Return WertText(Feld(Zeile, "MaterialName"))
        End Select
        Return ""
    End Function

    ''' <summary>Einheit (VE) eines Materials: UnitKuerzel aus DatenTabelle2 über UnitID, sonst aus der Zeile.</summary>
    Private Function EinheitLesen(Zeile As DataRow) As String
        Dim Unit As Object = Feld(Zeile, "UnitID")
        If dtDatenTabelle2 IsNot Nothing AndAlso Unit IsNot Nothing AndAlso
           dtDatenTabelle2.Columns.Contains("UnitID") AndAlso dtDatenTabelle2.Columns.Contains("UnitKuerzel") Then
            For Each Einheit As DataRow In dtDatenTabelle2.Rows
                If WertInt(Einheit("UnitID")) = WertInt(Unit) Then Return WertText(Einheit("UnitKuerzel"))
            Next
        End If
        Return WertText(Feld(Zeile, "UnitKuerzel"))
    End Function

    ''' <summary>Keys aus DatenTabelle2, deren Beginn/Ende das AnzeigeDatum einschließt.</summary>
    Private Function BelegteKeys() As HashSet(Of Integer)
        Dim Keys As New HashSet(Of Integer)
        Dim strKey As String = KeySpalte()
        If Not dtDatenTabelle2.Columns.Contains(strKey) Then Return Nothing
        Dim blnBeginn As Boolean = dtDatenTabelle2.Columns.Contains("Beginn")
        Dim blnEnde As Boolean = dtDatenTabelle2.Columns.Contains("Ende")
        For Each Zeile As DataRow In dtDatenTabelle2.Rows
            If blnBeginn AndAlso Not IsDBNull(Zeile("Beginn")) Then
                If CDate(Zeile("Beginn")).Date > datAnzeigeDatum.Date Then Continue For
            End If
            If blnEnde AndAlso Not IsDBNull(Zeile("Ende")) Then
                If CDate(Zeile("Ende")).Date < datAnzeigeDatum.Date Then Continue For
            End If
            Keys.Add(WertInt(Zeile(strKey)))
        Next
        Return Keys
    End Function

    ''' <summary>Gruppen zuerst, dann alphabetisch.</summary>
    Private Function KnotenVergleichen(a As TreeNode, b As TreeNode) As Integer
        Dim da As KnotenDaten = CType(a.Tag, KnotenDaten)
        Dim db As KnotenDaten = CType(b.Tag, KnotenDaten)
        If da.Gruppe <> db.Gruppe Then Return If(da.Gruppe, -1, 1)
        Return String.Compare(da.Text, db.Text, StringComparison.CurrentCultureIgnoreCase)
    End Function

    ''' <summary>True, wenn die Kette der UeberIDs ab diesem Knoten in einen Kreis läuft.</summary>
    Private Function ZirkelBezug(Daten As KnotenDaten, Gruppen As Dictionary(Of Integer, TreeNode)) As Boolean
        Dim Besucht As New HashSet(Of Integer)
        If Daten.Gruppe Then Besucht.Add(Daten.Key)
        Dim intID As Integer = Daten.UeberID
        Do While Gruppen.ContainsKey(intID)
            If Not Besucht.Add(intID) Then Return True
            intID = CType(Gruppen(intID).Tag, KnotenDaten).UeberID
        Loop
        Return False
    End Function

    Private Sub LeereGruppenEntfernen(Knoten As TreeNodeCollection)
        For i As Integer = Knoten.Count - 1 To 0 Step -1
            Dim Daten As KnotenDaten = CType(Knoten(i).Tag, KnotenDaten)
            If Daten.Gruppe Then
                LeereGruppenEntfernen(Knoten(i).Nodes)
                If Knoten(i).Nodes.Count = 0 Then Knoten.RemoveAt(i)
            End If
        Next
    End Sub

    Private Function AngezeigteKeys() As HashSet(Of Integer)
        Dim Keys As New HashSet(Of Integer)
        For Each Knoten1 As TreeNode In AlleKnoten(tvwDaten.Nodes)
            Dim Daten As KnotenDaten = CType(Knoten1.Tag, KnotenDaten)
            If Not Daten.Gruppe Then Keys.Add(Daten.Key)
        Next
        Return Keys
    End Function

    Private Function AlleKnoten(Knoten As TreeNodeCollection) As List(Of TreeNode)
        Dim Liste As New List(Of TreeNode)
        For Each Knoten1 As TreeNode In Knoten
            Liste.Add(Knoten1)
            Liste.AddRange(AlleKnoten(Knoten1.Nodes))
        Next
        Return Liste
    End Function

    Private Sub KnotenStatusSammeln(Knoten As TreeNodeCollection, Liste As List(Of clsTreeStatus))
        For Each Knoten1 As TreeNode In Knoten
            If Knoten1.Nodes.Count > 0 Then
                Dim Status As New clsTreeStatus
                Status.Key = Knoten1.Name
                Status.Status = Knoten1.IsExpanded
                Liste.Add(Status)
                KnotenStatusSammeln(Knoten1.Nodes, Liste)
            End If
        Next
    End Sub
#End Region

#Region "Auswahl"
    ''' <summary>Alle Einträge (Blätter) unter den Knoten in die Auswahl nehmen.</summary>
    Private Sub AlleBlaetterAuswaehlen(Knoten As TreeNodeCollection)
        For Each Knoten1 As TreeNode In AlleKnoten(Knoten)
            Dim Daten As KnotenDaten = CType(Knoten1.Tag, KnotenDaten)
            If Not Daten.Gruppe AndAlso Daten.Key <> 1000 Then
                AuswahlDaten.Add(Daten.Key, Daten.Text, 0, Daten.VE)
            End If
        Next
    End Sub

    ''' <summary>Klick auf einen Knoten: Eintrag umschalten, Gruppe: alle Einträge wählen bzw. abwählen.</summary>
    Private Sub KnotenAuswahlUmschalten(Knoten1 As TreeNode)
        Dim Daten As KnotenDaten = CType(Knoten1.Tag, KnotenDaten)
        If Daten.Gruppe Then
            Dim Blaetter As New List(Of KnotenDaten)
            For Each Unterknoten As TreeNode In AlleKnoten(Knoten1.Nodes)
                Dim UDaten As KnotenDaten = CType(Unterknoten.Tag, KnotenDaten)
                If Not UDaten.Gruppe Then Blaetter.Add(UDaten)
            Next
            Dim blnAlleGewaehlt As Boolean = Blaetter.Count > 0 AndAlso Blaetter.All(Function(b) AuswahlDaten.IContains(b.Key) > -1)
            For Each UDaten As KnotenDaten In Blaetter
                If blnAlleGewaehlt Then
                    AuswahlDaten.Delete(UDaten.Key)
                Else
                    AuswahlDaten.Add(UDaten.Key, UDaten.Text, 0, UDaten.VE)
                End If
            Next
        Else
            If AuswahlDaten.IContains(Daten.Key) > -1 Then
                AuswahlDaten.Delete(Daten.Key)
            Else
                AuswahlDaten.Add(Daten.Key, Daten.Text, 0, Daten.VE)
            End If
        End If
    End Sub

    ''' <summary>Meldet eine geänderte Auswahl an das Formular.</summary>
    Private Sub AuswahlGeaendert(blnKlick As Boolean)
        If intBeTaBenutzung = 1 Then
            If intDatenTabellenArt = Datentabellen.Kulturen Then RaiseEvent StandorteNachKulturAnzeigen(blnKlick)
            If intDatenTabellenArt = Datentabellen.Standorte Then RaiseEvent KulturenNachStandortAnzeigen(blnKlick)
        End If
        If AuswahlDaten.AnzahlDaten = 0 Then RaiseEvent KeineAusgewaehltenDaten()
    End Sub

    ''' <summary>Gewählte Einträge hervorheben.</summary>
    Private Sub KnotenMarkieren(Knoten As TreeNodeCollection)
        For Each Knoten1 As TreeNode In AlleKnoten(Knoten)
            Dim Daten As KnotenDaten = CType(Knoten1.Tag, KnotenDaten)
            If Not Daten.Gruppe AndAlso AuswahlDaten.IContains(Daten.Key) > -1 Then
                Knoten1.BackColor = SystemColors.Highlight
                Knoten1.ForeColor = SystemColors.HighlightText
            Else
                Knoten1.BackColor = Color.Empty
                Knoten1.ForeColor = If(Daten.Aktuell, Color.Empty, SystemColors.GrayText)
            End If
        Next
    End Sub

    ''' <summary>Material: je gewähltem Material eine Zeile mit Name, Menge und Einheit.</summary>
    Private Sub MaterialZeilenAufbauen()
        Dim intTop As Integer = 2
        Dim intZeilenHoehe As Integer = CInt(sngAnzeigeFontSize * 2.2) + 4
        Dim AnzeigeFont As New Font(tvwDaten.Font.FontFamily, sngAnzeigeFontSize)

        panMaterial.SuspendLayout()
        For Each Ctl As Control In panMaterial.Controls.Cast(Of Control).ToList()
            Ctl.Dispose()
        Next
        panMaterial.Controls.Clear()

        For i As Integer = 1 To AuswahlDaten.AnzahlDaten
            Dim Eintrag As clsDatenAuswahl.AuswahlDatenTyp = AuswahlDaten(i)
            Dim lblName As New Label
            Dim txtMenge As New TextBoxNumerisch
            Dim lblVE As New Label
            Dim intBreite As Integer = Math.Max(panMaterial.ClientSize.Width - 4, 60)
            Dim intMengeBreite As Integer = Math.Max(CInt(intBreite * 0.3), 30)
            Dim intVEBreite As Integer = Math.Max(CInt(intBreite * 0.2), 20)

            lblName.Font = AnzeigeFont
            lblName.AutoEllipsis = True
            lblName.Text = Eintrag.Text
            lblName.SetBounds(2, intTop, intBreite - intMengeBreite - intVEBreite - 4, intZeilenHoehe)
            lblName.TextAlign = ContentAlignment.MiddleLeft

            txtMenge.Font = AnzeigeFont
            txtMenge.Name = "txtMenge" & Eintrag.Key
            txtMenge.Tag = Eintrag.Key
            txtMenge.TextAlign = HorizontalAlignment.Right
            txtMenge.Text = If(Eintrag.Amount = 0, "", Eintrag.Amount.ToString(Globalization.CultureInfo.CurrentCulture))
            txtMenge.SetBounds(lblName.Right + 2, intTop, intMengeBreite, intZeilenHoehe)
            AddHandler txtMenge.TextChanged, AddressOf txtMenge_TextChanged

            lblVE.Font = AnzeigeFont
            lblVE.Text = Eintrag.VE
            lblVE.SetBounds(txtMenge.Right + 2, intTop, intVEBreite, intZeilenHoehe)
            lblVE.TextAlign = ContentAlignment.MiddleLeft

            panMaterial.Controls.Add(lblName)
            panMaterial.Controls.Add(txtMenge)
            panMaterial.Controls.Add(lblVE)
            intTop += intZeilenHoehe + 2
        Next
        panMaterial.ResumeLayout()
    End Sub

    ''' <summary>Eine Menge wurde eingegeben: in die Datenauswahl übernehmen (Komma oder Punkt als Dezimalzeichen).</summary>
    Private Sub txtMenge_TextChanged(sender As Object, e As EventArgs)
        If blnAnzeigeFuellen Then Exit Sub
        Dim txtMenge As TextBox = CType(sender, TextBox)
        AuswahlDaten.AddAmount(CInt(txtMenge.Tag), MengeLesen(txtMenge.Text))
    End Sub

    Private Function MengeLesen(strText As String) As Single
        Dim sngWert As Single
        If Single.TryParse(strText.Trim().Replace(" ", "").Replace(",", "."), Globalization.NumberStyles.Float,
                           Globalization.CultureInfo.InvariantCulture, sngWert) Then Return sngWert
        Return 0
    End Function

    ''' <summary>Erläuterungen: der Text ist der einzige Eintrag der Auswahl (Key 0).</summary>
    Private Sub txtBemerkung_TextChanged(sender As Object, e As EventArgs) Handles txtBemerkung.TextChanged
        If blnAnzeigeFuellen Then Exit Sub
        Dim intVorher As Integer = AuswahlDaten.AnzahlDaten
        If AuswahlDaten.Gesperrt Then Exit Sub
        AuswahlDaten.Clear()
        If txtBemerkung.Text.Trim() <> "" Then AuswahlDaten.Add(0, txtBemerkung.Text, 0, "")
        If intVorher > 0 And AuswahlDaten.AnzahlDaten = 0 Then RaiseEvent KeineAusgewaehltenDaten()
    End Sub
#End Region

#Region "Baum-Ereignisse"
    Private Sub tvwDaten_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvwDaten.NodeMouseClick
        If e.Node Is Nothing Then Exit Sub

        If e.Button = MouseButtons.Right Then
            tvwDaten.SelectedNode = e.Node
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Then Exit Sub

        ' Klick auf +/- klappt nur auf oder zu
        Dim Treffer As TreeViewHitTestInfo = tvwDaten.HitTest(e.Location)
        If Treffer IsNot Nothing AndAlso Treffer.Location = TreeViewHitTestLocations.PlusMinus Then Exit Sub

        If blnStandortverteilungsModus Then
            RaiseEvent StandortVerteilungsKlick(e.Node.Name)
            Exit Sub
        End If
        If blnStammdatenModus Then
            tvwDaten.SelectedNode = e.Node
            Exit Sub
        End If
        If intAnzeigeArt = 2 Then Exit Sub

        KnotenAuswahlUmschalten(e.Node)
        ' Auch bei gesperrter Auswahl wird die Anzeige aus Datenauswahl erneuert
        AusfuellenAnzeigeDatenauswahl()
        tvwDaten.SelectedNode = Nothing
        AuswahlGeaendert(True)
    End Sub

    ''' <summary>Rechtsklick wählt den Knoten darunter (auf freier Fläche keinen) für das Kontextmenü.</summary>
    Private Sub tvwDaten_MouseDown(sender As Object, e As MouseEventArgs) Handles tvwDaten.MouseDown
        If e.Button = MouseButtons.Right And blnStammdatenModus Then
            tvwDaten.SelectedNode = tvwDaten.GetNodeAt(e.Location)
        End If
    End Sub

    ''' <summary>StammdatenModus: einen Knoten ziehen.</summary>
    Private Sub tvwDaten_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles tvwDaten.ItemDrag
        If Not blnStammdatenModus Then Exit Sub
        Dim Knoten1 As TreeNode = TryCast(e.Item, TreeNode)
        If Knoten1 Is Nothing Then Exit Sub
        ' Das Formular sperrt alle Masken; diese Maske nimmt den gezogenen Knoten an
        RaiseEvent DragDropInProcess()
        blnDragDropSperre = False
        tvwDaten.DoDragDrop(Knoten1, DragDropEffects.Move)
    End Sub

    Private Sub tvwDaten_DragOver(sender As Object, e As DragEventArgs) Handles tvwDaten.DragOver, tvwDaten.DragEnter
        Dim Ziel As Integer
        If AblageErmitteln(e, Nothing, Ziel) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub tvwDaten_DragDrop(sender As Object, e As DragEventArgs) Handles tvwDaten.DragDrop
        Dim Knoten1 As TreeNode = Nothing
        Dim intNeueGruppe As Integer
        If Not AblageErmitteln(e, Knoten1, intNeueGruppe) Then Exit Sub
        RaiseEvent EditStammdatenVerschieben(intDatenTabellenArt, CType(Knoten1.Tag, KnotenDaten).Key, intNeueGruppe)
    End Sub

    ''' <summary>
    ''' Prüft eine Ablage: nur im StammdatenModus, ohne Sperre, nur Knoten dieses Baums, nur auf eine
    ''' Gruppe (nicht auf sich selbst oder eine eigene Untergruppe) oder auf die freie Fläche (oberste
    ''' Ebene, Key 1000), und nur wenn sich die Gruppe ändert.
    ''' </summary>
    Private Function AblageErmitteln(e As DragEventArgs, ByRef Knoten1 As TreeNode, ByRef intNeueGruppe As Integer) As Boolean
        If Not blnStammdatenModus Or blnDragDropSperre Then Return False
        If e.Data Is Nothing OrElse Not e.Data.GetDataPresent(GetType(TreeNode)) Then Return False
        Knoten1 = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
        If Knoten1 Is Nothing OrElse Knoten1.TreeView IsNot tvwDaten Then Return False

        Dim Ziel As TreeNode = tvwDaten.GetNodeAt(tvwDaten.PointToClient(New Point(e.X, e.Y)))
        If Ziel Is Nothing Then
            intNeueGruppe = 1000
        Else
            Dim ZielDaten As KnotenDaten = CType(Ziel.Tag, KnotenDaten)
            If Not ZielDaten.Gruppe Then Return False
            Dim Pruef As TreeNode = Ziel
            Do While Pruef IsNot Nothing
                If Pruef Is Knoten1 Then Return False
                Pruef = Pruef.Parent
            Loop
            intNeueGruppe = ZielDaten.Key
        End If
        If Knoten1.Parent Is Nothing Then
            If intNeueGruppe = 1000 Then Return False
        ElseIf CType(Knoten1.Parent.Tag, KnotenDaten).Key = intNeueGruppe Then
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Stammdaten-Befehle"
    Private Sub cmsStammdaten_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsStammdaten.Opening
        If Not blnStammdatenModus Then
            e.Cancel = True
            Exit Sub
        End If
        Dim blnKnoten As Boolean = tvwDaten.SelectedNode IsNot Nothing
        mnuBearbeiten.Enabled = blnKnoten
        mnuLoeschen.Enabled = blnKnoten
    End Sub

    Private Sub mnuNeuerEintrag_Click(sender As Object, e As EventArgs) Handles mnuNeuerEintrag.Click
        RaiseEvent EditStammdaten(intDatenTabellenArt, GruppeFuerNeu(), False, 11)
    End Sub

    Private Sub mnuNeueGruppe_Click(sender As Object, e As EventArgs) Handles mnuNeueGruppe.Click
        RaiseEvent EditStammdaten(intDatenTabellenArt, GruppeFuerNeu(), True, 12)
    End Sub

    Private Sub mnuBearbeiten_Click(sender As Object, e As EventArgs) Handles mnuBearbeiten.Click
        If tvwDaten.SelectedNode Is Nothing Then Exit Sub
        Dim Daten As KnotenDaten = CType(tvwDaten.SelectedNode.Tag, KnotenDaten)
        RaiseEvent EditStammdaten(intDatenTabellenArt, Daten.Key, Daten.Gruppe, 2)
    End Sub

    Private Sub mnuLoeschen_Click(sender As Object, e As EventArgs) Handles mnuLoeschen.Click
        If tvwDaten.SelectedNode Is Nothing Then Exit Sub
        Dim Daten As KnotenDaten = CType(tvwDaten.SelectedNode.Tag, KnotenDaten)
        RaiseEvent EditStammdaten(intDatenTabellenArt, Daten.Key, Daten.Gruppe, 3)
    End Sub

    ''' <summary>Gruppe für einen neuen Eintrag: die gewählte Gruppe, die Gruppe des gewählten Eintrags, sonst 1000 (oberste Ebene).</summary>
    Private Function GruppeFuerNeu() As Integer
        Dim Knoten1 As TreeNode = tvwDaten.SelectedNode
        If Knoten1 Is Nothing Then Return 1000
        Dim Daten As KnotenDaten = CType(Knoten1.Tag, KnotenDaten)
        If Daten.Gruppe Then Return Daten.Key
        If Knoten1.Parent IsNot Nothing Then Return CType(Knoten1.Parent.Tag, KnotenDaten).Key
        Return 1000
    End Function
#End Region

#Region "Verschieben und Breite"
    ''' <summary>Maske an der Überschrift waagrecht verschieben; MouseDown/MouseUp gehen an das Formular.</summary>
    Private Sub lblUeberschrift_MouseDown(sender As Object, e As MouseEventArgs) Handles lblUeberschrift.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        blnMaskeSchieben = True
        intMausStartX = e.X
        OnMouseDown(e)
    End Sub

    Private Sub lblUeberschrift_MouseMove(sender As Object, e As MouseEventArgs) Handles lblUeberschrift.MouseMove
        If Not blnMaskeSchieben Then Exit Sub
        Dim intDelta As Integer = e.X - intMausStartX
        If intDelta = 0 Then Exit Sub
        ' LinksStop, LinksSchub und RechtsSchub verwaltet das Formular in seinem LocationChanged-Handler
        Me.Left = Math.Max(0, Me.Left + intDelta)
    End Sub

    Private Sub lblUeberschrift_MouseUp(sender As Object, e As MouseEventArgs) Handles lblUeberschrift.MouseUp
        If Not blnMaskeSchieben Then Exit Sub
        blnMaskeSchieben = False
        OnMouseUp(e)
    End Sub

    ''' <summary>Breite am rechten Rand ziehen; beim Loslassen wird BreitenAenderung gemeldet.</summary>
    Private Sub panBreite_MouseDown(sender As Object, e As MouseEventArgs) Handles panBreite.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        blnBreiteAendern = True
        intMausStartX = e.X
        intBreiteStart = Me.Width
    End Sub

    Private Sub panBreite_MouseMove(sender As Object, e As MouseEventArgs) Handles panBreite.MouseMove
        If Not blnBreiteAendern Then Exit Sub
        Me.Width = Math.Max(80, Me.Width + e.X - intMausStartX)
    End Sub

    Private Sub panBreite_MouseUp(sender As Object, e As MouseEventArgs) Handles panBreite.MouseUp
        If Not blnBreiteAendern Then Exit Sub
        blnBreiteAendern = False
        If Me.Width <> intBreiteStart Then RaiseEvent BreitenAenderung(Me.Width)
    End Sub

    Private Sub ucoBeTa_DD_DatenEingabe_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If intAnzeigeArt <> 3 Then Exit Sub
        panMaterial.Height = MaterialHoehe()
        If AuswahlDaten.AnzahlDaten > 0 Then AusfuellenAnzeigeDatenauswahl()
    End Sub

    ''' <summary>Höhe der Mengenzeilen: nach Schriftgröße, höchstens 40 % der Maske.</summary>
    Private Function MaterialHoehe() As Integer
        Return Math.Max(80, Math.Min(CInt(sngAnzeigeFontSize * 12), CInt(Me.Height * 0.4)))
    End Function
#End Region

#Region "Darstellung"
    ''' <summary>Schrift, Zeilenhöhe und sichtbare Teile nach AnzeigeArt, Schriftgröße und Touchscreen-Modus.</summary>
    Private Sub AnzeigeAufbauen()
        Dim sngGroesse As Single = sngAnzeigeFontSize
        Dim AnzeigeFont As New Font(tvwDaten.Font.FontFamily, sngGroesse)
        If Not tvwDaten.Font.Size.Equals(sngGroesse) Then
            tvwDaten.Font = AnzeigeFont
            txtBemerkung.Font = AnzeigeFont
        End If
        lblUeberschrift.Font = New Font(lblUeberschrift.Font.FontFamily, sngGroesse, FontStyle.Bold)
        lblUeberschrift.Height = CInt(sngGroesse * 2.2) + If(blnTouchscreenModus, 16, 4)
        tvwDaten.ItemHeight = CInt(sngGroesse * 1.8) + If(blnTouchscreenModus, 16, 2)
        tvwDaten.Indent = If(blnTouchscreenModus, 30, 19)
        panBreite.Width = If(blnTouchscreenModus, 10, 4)

        tvwDaten.Visible = (intAnzeigeArt <> 2)
        txtBemerkung.Visible = (intAnzeigeArt = 2)
        panMaterial.Visible = (intAnzeigeArt = 3)
        panMaterial.Height = MaterialHoehe()
        tvwDaten.ContextMenuStrip = If(blnStammdatenModus, cmsStammdaten, Nothing)
        tvwDaten.AllowDrop = blnStammdatenModus
        tvwDaten.HideSelection = Not blnStammdatenModus
    End Sub
#End Region

#Region "Hilfsfunktionen"
    ''' <summary>Zahl aus einem DB-Wert (Boolean als 0/1, NULL und Unlesbares als 0).</summary>
    Private Shared Function WertInt(Wert As Object) As Integer
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return 0
        If TypeOf Wert Is Boolean Then Return If(CBool(Wert), 1, 0)
        Try
            Return CInt(Wert)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>Wert einer Spalte; Nothing, wenn die Tabelle die Spalte nicht hat.</summary>
    Private Shared Function Feld(Zeile As DataRow, strSpalte As String) As Object
        If Not Zeile.Table.Columns.Contains(strSpalte) Then Return Nothing
        Return Zeile(strSpalte)
    End Function

    Private Shared Function WertText(Wert As Object) As String
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return ""
        Return CStr(Wert)
    End Function
#End Region

End Class
