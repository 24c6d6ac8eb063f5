Imports Xunit
Imports Microsoft.Win32
Imports BeTa_ClassLibrary02
Imports Variablen02 = BeTa_ClassLibrary02.mdlVariablen
Imports Abfragen02 = BeTa_ClassLibrary02.mdlDBAbfragen

''' <summary>
''' Auswertungen (BeTa_ClassLibrary02): das Auswahlfenster wird geöffnet wie im Hauptfenster
''' (frmZentral: Verbindungsdaten über clsBeTa_CL02_DatenUebergabe, MDI-Kind mit Modus 0 oder 1),
''' "Weiter" öffnet die Übersicht der Tagebuchdaten (01a) oder die Statistik der Tätigkeiten (01b)
''' gegen einen Testbetrieb in MariaDB. Der Registry-Zweig Auswertung wird vorher gesichert und am
''' Ende zurückgeschrieben.
''' </summary>
Public Class AuswertungTests
    Implements IDisposable

#Region "Testumgebung"

    Private Const TestDB As String = "t_auswertung007"
    Private Const strRegAuswertung As String = "Software\VALLELIN\BeTa7\Auswertung"
    Private Verbindung As BeTa7_DB_Connector.clsDB_Connector
    Private Hauptfenster As Form
    Private Gesichert As New Dictionary(Of String, Object)
    Private Meldungen As New List(Of String)

    Public Sub New()
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegAuswertung)
            If k IsNot Nothing Then
                For Each n As String In k.GetValueNames() : Gesichert(n) = k.GetValue(n) : Next
            End If
        End Using
        Registry.CurrentUser.DeleteSubKeyTree(strRegAuswertung, False)

        Verbindung = NeuerTestBetrieb(TestDB)
        Verbindung.SQLCommand("INSERT INTO personal (PersonalID,Name,Vorname) VALUES (1001,'Meier','Anna'),(1002,'Huber','Paul')")
        Verbindung.SQLCommand("INSERT INTO kulturen (KulturID,Kulturname) VALUES (1001,'Tomaten'),(1002,'Gurken')")
        Verbindung.SQLCommand("INSERT INTO standorte (StandortID,Standortname) VALUES (1001,'Haus 1')")
        Verbindung.SQLCommand("INSERT INTO stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten) VALUES (1001,'Gießen'),(1002,'Ernten')")
        Verbindung.SQLCommand("INSERT INTO material (MaterialID,MaterialName) VALUES (1001,'Dünger')")
        ' Zeitraum der Tests: 01.03.2024 bis 05.03.2024 (der 06.03. liegt außerhalb)
        Verbindung.SQLCommand("INSERT INTO taetigkeiten (PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,Datum,Zeitdauer,Bemerkung) VALUES " &
                              "(1001,1001,1001,1001,1000,'2024-03-01',2,'Reihe 1')," &
                              "(1002,1001,1001,1002,1000,'2024-03-01',1.5,'')," &
                              "(1001,1002,1001,1002,1001,'2024-03-03',0.5,'')," &
                              "(1002,1002,1001,1001,1000,'2024-03-05',3,'')," &
                              "(1001,1001,1001,1001,1000,'2024-03-06',9,'')")

        ' wie frmZentral.DatenbankVerbindungenHerstellen
        VerbindungsdatenUebergeben(New clsBeTa_CL02_DatenUebergabe, TestDB)

        Hauptfenster = NeuesHauptfenster()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        HauptfensterSchliessen(Hauptfenster)
        If Variablen02.blnDBVerbindungOK Then Abfragen02.DB_Schliessen()
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
        Registry.CurrentUser.DeleteSubKeyTree(strRegAuswertung, False)
        If Gesichert.Count > 0 Then
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegAuswertung)
                For Each w In Gesichert : k.SetValue(w.Key, w.Value) : Next
            End Using
        End If
    End Sub

    ''' <summary>Öffnet das Auswahlfenster wie frmZentral (Übersicht Tagebuchdaten: 0, Statistik Tätigkeiten: 1).</summary>
    Private Function AuswahlOeffnen(intModus As Integer) As BeTaDatenAuswertung01
        Dim f As New BeTaDatenAuswertung01
        With f
            .MdiParent = Hauptfenster
            .Name = "DatenAuswertung"
            .Modus = intModus
            .Visible = True
            .Top = 0
            .Left = 0
            .Height = 700
            .Width = 1150
        End With
        Application.DoEvents()
        f.txtZRAnfang.Text = Format(#3/1/2024#, "Short Date")
        f.txtZREnde.Text = Format(#3/5/2024#, "Short Date")
        Return f
    End Function

    ''' <summary>
    ''' Führt Aktion aus; ein Timer der Oberfläche (er läuft auch in der modalen Schleife eines
    ''' Meldungsfensters) merkt sich den Text jeder Meldung (MsgBox) und schließt sie.
    ''' </summary>
    Private Sub MitMeldungen(Aktion As Action)
        Dim Erledigt As New HashSet(Of Form)
        Dim tim As New Timer With {.Interval = 100}
        AddHandler tim.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") AndAlso Erledigt.Add(f) Then
                                         Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         Meldungen.Add(If(fld IsNot Nothing, CStr(fld.GetValue(f)), f.Text))
                                         f.DialogResult = DialogResult.OK
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tim.Start()
        Try
            Aktion()
        Finally
            tim.Stop()
            tim.Dispose()
        End Try
    End Sub

    ''' <summary>Die Zellen der Tabelle (Zeilen 1..n, Spalten 1..m) als Text, je Zeile mit | getrennt.</summary>
    Private Function Zeilen(t As Tabelle.Tabelle) As List(Of String)
        Dim Liste As New List(Of String)
        For i As Integer = 1 To t.AnzahlZeilen
            Dim z As New List(Of String)
            If t.AnzeigenZeilenUeberschrift Then z.Add(t.ZeilenUeberschriftText(i))
            For k As Integer = 1 To t.AnzahlSpalten
                z.Add(t.ZellenText(i, k))
            Next
            Liste.Add(String.Join("|", z))
        Next
        Return Liste
    End Function

    ''' <summary>Eine Zahl, wie sie die Auswertung als Text in die Tabelle schreibt.</summary>
    Private Function Zahl(dblWert As Double) As String
        Return CStr(dblWert)
    End Function

    ''' <summary>Ein Mausklick auf ein Steuerelement ohne PerformClick (z. B. PictureBox).</summary>
    Private Sub Klicken(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Klickt im Tabellen-Steuerelement auf einen Spaltenkopf und wählt einen Eintrag seines Kontextmenüs.</summary>
    Private Sub KopfMenue(t As Tabelle.Tabelle, intSpalte As Integer, Taste As MouseButtons, strMenue As String, intEintrag As Integer)
        ' ein Klick auf den Spaltenkopf, wie Monos DataGridView ihn meldet
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t,
            {New DataGridViewCellMouseEventArgs(intSpalte - 1, -1, 5, 5, New MouseEventArgs(Taste, 1, 5, 5, 0))})
        Dim cms As ContextMenuStrip = CType(GetType(Tabelle.Tabelle).GetField(strMenue, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(t), ContextMenuStrip)
        cms.Items(intEintrag).PerformClick()
        cms.Close()
        Application.DoEvents()
    End Sub

    ''' <summary>Excel-Knopf drücken; gibt die Zeilen der Datei zurück, die der Excel-Platzhalter schreibt.</summary>
    Private Function ExcelExport(Knopf As Button) As String()
        ' wie ein Installationsprogramm: Excel 2016 ist eingetragen
        Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Office\16.0\Excel\InstallRoot", "Path", AppDomain.CurrentDomain.BaseDirectory)
        Dim altAusgabe As IO.TextWriter = Console.Out
        Dim sw As New IO.StringWriter
        Console.SetOut(sw)
        Try
            MitMeldungen(Sub() Knopf.PerformClick())
        Finally
            Console.SetOut(altAusgabe)
        End Try
        Dim strPfad As String = Text.RegularExpressions.Regex.Match(sw.ToString(), "Excel \(Platzhalter\): (.+)").Groups(1).Value.Trim()
        Assert.True(strPfad <> "", "Excel-Platzhalter nicht erreicht: " & String.Join(" / ", Meldungen))
        Dim strZeilen() As String = IO.File.ReadAllLines(strPfad)
        IO.File.Delete(strPfad)
        Return strZeilen
    End Function

#End Region

#Region "Übersicht Tagebuchdaten (Modus 0)"

    ''' <summary>
    ''' Zeitraum wählen, Weiter; die Tabelle listet jeden Eintrag des Zeitraums. Danach
    ''' sortieren, Spalte ausblenden, Kategorien umstellen, aktualisieren, Excel, neue Auswahl.
    ''' </summary>
    <Fact>
    Public Sub Tagebuchuebersicht_ListetEintraegeSortiertUndExportiert()
        Dim f As BeTaDatenAuswertung01 = AuswahlOeffnen(0)
        Assert.False(f.panDBInfo.Visible)

        MitMeldungen(Sub() f.cmdWeiter.PerformClick())
        Assert.Empty(Meldungen)
        Dim a As BeTaDatenAuswertung01a = Variablen02.DatenAuswertung01a
        Assert.Same(Hauptfenster, a.MdiParent)
        Assert.Same(f, a.frmAufrufendeForm)
        Dim t As Tabelle.Tabelle = a.btbAnzeige
        Assert.True(t.Visible)

        ' Standardsortierung: Name, Kultur, Standort, Tätigkeit, Material, Datum ...
        Dim d1 As String = Format(#3/1/2024#, "Short Date")
        Dim d3 As String = Format(#3/3/2024#, "Short Date")
        Dim d5 As String = Format(#3/5/2024#, "Short Date")
        Assert.Equal(8, t.AnzahlSpalten)
        Assert.Equal({"Paul Huber|Gurken|Haus 1|Gießen|-|" & d5 & "||" & Zahl(3),
                      "Paul Huber|Tomaten|Haus 1|Ernten|-|" & d1 & "||" & Zahl(1.5),
                      "Anna Meier|Gurken|Haus 1|Ernten|Dünger|" & d3 & "||" & Zahl(0.5),
                      "Anna Meier|Tomaten|Haus 1|Gießen|-|" & d1 & "|Reihe 1|" & Zahl(2)}, Zeilen(t).Select(Function(z) z.Replace(" 00:00:00", "")).ToArray())

        ' nach Zeitdauer absteigend sortieren (Spaltenkopf links klicken, "Absteigend sortieren")
        KopfMenue(t, 8, MouseButtons.Left, "cmsSortierung", 1)
        Assert.Equal({Zahl(3), Zahl(2), Zahl(1.5), Zahl(0.5)}, Enumerable.Range(1, 4).Select(Function(i) t.ZellenText(i, 8)).ToArray())

        ' Spalte Bemerkungen ausblenden (Spaltenkopf rechts klicken, Eintrag 7 der Liste)
        KopfMenue(t, 1, MouseButtons.Right, "cmsSichtbar", 2 + 6)
        Assert.Equal(7, t.AnzahlSpalten)
        Assert.Equal(Zahl(3), t.ZellenText(1, 7))

        ' Kategorienblock Personal eine Stelle nach unten: Kulturen steht jetzt oben
        Dim intOben As Integer = a.panPersonal.Top
        Klicken(a.picPersonalRunter)
        Assert.Equal(intOben, a.panKulturen.Top)
        Assert.True(a.panPersonal.Top > intOben)
        Klicken(a.picPersonalRauf)

        ' neue Einträge erscheinen nach Aktualisieren
        Verbindung.SQLCommand("INSERT INTO taetigkeiten (PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,Datum,Zeitdauer) VALUES (1001,1001,1001,1001,1000,'2024-03-02',4)")
        MitMeldungen(Sub() a.cmdAktualisieren.PerformClick())
        Assert.Equal(5, t.AnzahlZeilen)
        Assert.Equal(Zahl(4), t.ZellenText(1, 7))

        ' Excel: Kopfzeile, Datenzeilen, danach die Auswahl
        Dim strExcel() As String = ExcelExport(a.cmdExcel)
        Assert.Equal(5, strExcel.Count(Function(z) z.Contains("Haus 1")))
        Assert.Contains(strExcel, Function(z) z.StartsWith(a.lblZeitraum.Text))

        ' Spalte wieder einblenden, neue Auswahl: die Übersicht schließt, das Auswahlfenster bleibt
        KopfMenue(t, 1, MouseButtons.Right, "cmsSichtbar", 2 + 6)
        Assert.Equal(8, t.AnzahlSpalten)
        a.cmdNeueAuswahl.PerformClick()
        Application.DoEvents()
        Assert.True(a.IsDisposed)
        Assert.False(f.IsDisposed)
    End Sub


    ''' <summary>
    ''' Tätigkeiten filtern nach taetigkeiten.TaetigkeitID (es gibt keine Spalte StdTaetigkeitID dort):
    ''' mit gewählter Tätigkeit listet die Übersicht genau deren Einträge.
    ''' </summary>
    <Fact>
    Public Sub Tagebuchuebersicht_GewaehlteTaetigkeitFiltert()
        Dim f As BeTaDatenAuswertung01 = AuswahlOeffnen(0)
        f.DatenTaetigkeiten.Datenauswahl.Add(1002, "Ernten")

        MitMeldungen(Sub() f.cmdWeiter.PerformClick())
        Assert.Empty(Meldungen)
        Dim a As BeTaDatenAuswertung01a = Variablen02.DatenAuswertung01a
        Assert.Equal({"Ernten"}, a.lstTaetigkeiten.Items.Cast(Of String)().ToArray())
        Assert.Equal(2, a.btbAnzeige.AnzahlZeilen)
        Assert.Equal({"Ernten", "Ernten"}, {a.btbAnzeige.ZellenText(1, 4), a.btbAnzeige.ZellenText(2, 4)})
    End Sub

#End Region

#Region "Statistik Tätigkeiten (Modus 1)"

    ''' <summary>Öffnet die Statistik mit der Zeilen- und Spaltenkategorie (0 Datum, 1 Personal, 2 Kultur, 3 Standort, 4 Tätigkeit, 5 Material).</summary>
    Private Function StatistikOeffnen(intZeile As Integer, intSpalte As Integer, Optional Auswahl As Action(Of BeTaDatenAuswertung01) = Nothing) As BeTaDatenAuswertung01b
        Dim f As BeTaDatenAuswertung01 = AuswahlOeffnen(1)
        If Auswahl IsNot Nothing Then Auswahl(f)
        Variablen02.Einstellungen.AuswertungSTKategorieZeile = intZeile
        Variablen02.Einstellungen.AuswertungSTKategorieSpalte = intSpalte
        MitMeldungen(Sub() f.cmdWeiter.PerformClick())
        Dim b As BeTaDatenAuswertung01b = Variablen02.DatenAuswertung01b
        Assert.Same(Hauptfenster, b.MdiParent)
        Assert.Same(f, b.frmAufrufendeForm)
        Return b
    End Function

    ''' <summary>
    ''' Zeilen Personal, Spalten Tätigkeit; jede Zelle ist die Summe der Zeitdauer, dazu
    ''' Zeilen-, Spalten- und Gesamtsummen; leere Zeilen/Spalten ("-") fallen weg; Excel-Export.
    ''' </summary>
    <Fact>
    Public Sub Statistik_KreuztabelleMitSummenUndExport()
        Dim b As BeTaDatenAuswertung01b = StatistikOeffnen(1, 4)
        Assert.Empty(Meldungen)
        Dim t As Tabelle.Tabelle = b.btbAnzeige
        Assert.True(t.Visible)
        Assert.Equal({"Ernten", "Gießen", "Summe"}, Enumerable.Range(1, t.AnzahlSpalten).Select(Function(k) t.UeberschriftText(k)).ToArray())
        Assert.Equal({"Huber Paul|" & Zahl(1.5) & "|" & Zahl(3) & "|" & Zahl(4.5),
                      "Meier Anna|" & Zahl(0.5) & "|" & Zahl(2) & "|" & Zahl(2.5),
                      "Summe|" & Zahl(2) & "|" & Zahl(5) & "|" & Zahl(7)}, Zeilen(t))

        Dim strExcel() As String = ExcelExport(b.cmdExcel)
        Assert.Contains(strExcel, Function(z) z.StartsWith("Summe" & vbTab))
        Assert.Contains(strExcel, Function(z) z.StartsWith(b.lblZeitraum.Text))
    End Sub

    ''' <summary>Gleiche Kategorie für Zeilen und Spalten wird mit ihrer Meldung abgewiesen, die Tabelle bleibt verborgen.</summary>
    <Fact>
    Public Sub Statistik_GleicheKategorieWirdAbgewiesen()
        Dim b As BeTaDatenAuswertung01b = StatistikOeffnen(1, 4)
        b.cboAnzeigeZeilen.SelectedIndex = 4
        MitMeldungen(Sub() b.cmdAktualisieren.PerformClick())
        Assert.Equal({"Für Zeilen und Spalten wurde dieselbe Kategorie gewählt. Bitte zwei verschiedene Kategorien wählen."}, Meldungen)
        Assert.False(b.btbAnzeige.Visible)
        Assert.True(b.panAnzeigeAuswahl.Enabled)
    End Sub

    ''' <summary>
    ''' Datum als Achse ohne gewählte Kultur: jeder Tag mit Einträgen wird eine Zeile (erster und
    ''' letzter Tag des Zeitraums eingeschlossen, der 06.03. nicht).
    ''' </summary>
    <Fact>
    Public Sub Statistik_DatumOhneKulturZeigtJedenTagMitEintraegen()
        Dim b As BeTaDatenAuswertung01b = StatistikOeffnen(0, 1)
        Assert.Empty(Meldungen)
        Dim t As Tabelle.Tabelle = b.btbAnzeige
        Assert.Equal({"Huber Paul", "Meier Anna", "Summe"}, Enumerable.Range(1, t.AnzahlSpalten).Select(Function(k) t.UeberschriftText(k)).ToArray())
        Assert.Equal({Format(#3/1/2024#, "Short Date") & "|" & Zahl(1.5) & "|" & Zahl(2) & "|" & Zahl(3.5),
                      Format(#3/3/2024#, "Short Date") & "|" & Zahl(0) & "|" & Zahl(0.5) & "|" & Zahl(0.5),
                      Format(#3/5/2024#, "Short Date") & "|" & Zahl(3) & "|" & Zahl(0) & "|" & Zahl(3),
                      "Summe|" & Zahl(4.5) & "|" & Zahl(2.5) & "|" & Zahl(7)}, Zeilen(t))
    End Sub

    ''' <summary>
    ''' Datum als Achse mit gewählter Kultur: der Zeitraum wird auf deren Einträge eingegrenzt, ein
    ''' Eintrag am ersten Tag des Zeitraums zählt dazu.
    ''' </summary>
    <Fact>
    Public Sub Statistik_DatumMitKulturSchliesstErstenTagEin()
        Dim b As BeTaDatenAuswertung01b = StatistikOeffnen(0, 1, Sub(f) f.DatenKulturen.Datenauswahl.Add(1001, "Tomaten"))
        Assert.Empty(Meldungen)
        Assert.Equal({Format(#3/1/2024#, "Short Date") & "|" & Zahl(1.5) & "|" & Zahl(2) & "|" & Zahl(3.5),
                      "Summe|" & Zahl(1.5) & "|" & Zahl(2) & "|" & Zahl(3.5)}, Zeilen(b.btbAnzeige))
    End Sub

#End Region

End Class
