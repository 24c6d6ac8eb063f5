Imports Xunit
Imports BeTaClassLibrary01
Imports Variablen01 = BeTaClassLibrary01.mdlVariablen

''' <summary>
''' Tätigkeitseingabe und -korrektur (BeTaClassLibrary01): die Fenster werden geöffnet wie im
''' Hauptfenster (frmZentral: Übergabe der Verbindungsdaten über clsBeTa_CL01_DatenUebergabe,
''' MDI-Kind des Hauptfensters) und arbeiten gegen einen Testbetrieb in MariaDB.
''' </summary>
Public Class EingabeKorrekturTests
    Implements IDisposable

#Region "Testumgebung"

    Private Const TestDB As String = "t_eingabe005"
    Private Verbindung As BeTa7_DB_Connector.clsDB_Connector
    Private Hauptfenster As Form

    Public Sub New()
        Verbindung = NeuerTestBetrieb(TestDB)
        Verbindung.SQLCommand("INSERT INTO personal (PersonalID,Name,Vorname,Barcode,ID) VALUES (1001,'Meier','Anna',200001,'p1'),(1002,'Huber','Paul',200002,'p2')")
        Verbindung.SQLCommand("INSERT INTO kulturen (KulturID,Kulturname,Barcode,Kulturbeginn) VALUES (1001,'Tomaten',100001,'2020-01-01'),(1002,'Gurken',100002,'2026-06-01')")
        Verbindung.SQLCommand("INSERT INTO standorte (StandortID,Standortname,Barcode) VALUES (1001,'Haus 1',300001)")
        Verbindung.SQLCommand("INSERT INTO stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten,Barcode) VALUES (1001,'Gießen',400001),(1002,'Ernten',400002)")
        Verbindung.SQLCommand("INSERT INTO units (UnitID,UnitName,UnitKuerzel) VALUES (1001,'Kilogramm','kg')")
        Verbindung.SQLCommand("INSERT INTO material (MaterialID,MaterialName,Barcode,UnitID) VALUES (1001,'Dünger',500001,1001),(1002,'Kalk',500002,1001)")

        ' wie frmZentral.DatenbankVerbindungenHerstellen
        VerbindungsdatenUebergeben(New clsBeTa_CL01_DatenUebergabe, TestDB)

        Hauptfenster = NeuesHauptfenster()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timMeldungen.Dispose()
        ' die Spaltenreihenfolge des Tagebuchs wird beim Schließen gespeichert: Grundeinstellung
        Variablen01.Einstellungen.ReihenfolgeTagebuch = New BrateLor.clsReihenfolgeTagebuch
        HauptfensterSchliessen(Hauptfenster)
        If Variablen01.blnDBVerbindungOK Then BeTaClassLibrary01.mdlDBAbfragen.DB_Schliessen()
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
    End Sub

    ''' <summary>Öffnet ein Fenster als MDI-Kind des Hauptfensters, wie frmZentral.</summary>
    Private Function Oeffnen(Of T As Form)(Fenster As T) As T
        Fenster.MdiParent = Hauptfenster
        Fenster.Visible = True
        Fenster.Top = 0
        Fenster.Left = 0
        Fenster.Height = 700
        Fenster.Width = 1150
        Application.DoEvents()
        Return Fenster
    End Function

    ''' <summary>
    ''' Antwort für das nächste Meldungsfenster (MsgBox). Ein Timer der Oberfläche läuft auch in der
    ''' modalen Schleife des Meldungsfensters und beantwortet es; ein nicht erwartetes Meldungsfenster
    ''' schließt er mit Abbrechen, damit kein Test hängen bleibt.
    ''' </summary>
    Private Antwort As DialogResult = DialogResult.None
    Private WithEvents timMeldungen As New Timer With {.Interval = 200, .Enabled = True}

    Private Sub timMeldungen_Tick(sender As Object, e As EventArgs) Handles timMeldungen.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                f.DialogResult = If(Antwort = DialogResult.None, DialogResult.Cancel, Antwort)
                Antwort = DialogResult.None
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "Eingabe mit Maus und Touchscreen, Kontrollfenster"

    ''' <summary>
    ''' Auswahl in allen sechs Masken, Speichern öffnet das Kontrollfenster, dessen
    ''' Speichern schreibt eine Zeile je Person mit IDs, Datum, Zeitanteil und Materialmenge.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitMaus_SpeichertEineZeileJeKombination()
        Dim f As BeTaDatenEingabe01 = Oeffnen(New BeTaDatenEingabe01 With {.TouchscreenModus = False})
        Assert.False(f.panDBInfo.Visible)
        Variablen01.Einstellungen.KontrollfensterZeigenMaus = True
        Variablen01.Einstellungen.KontrollfensterAutoSpeichernMaus = False

        f.DatenPersonal.Datenauswahl.Add(1001, "Anna Meier")
        f.DatenPersonal.Datenauswahl.Add(1002, "Paul Huber")
        f.DatenKulturen.Datenauswahl.Add(1001, "Tomaten")
        f.DatenStandorte.Datenauswahl.Add(1001, "Haus 1")
        f.DatenTaetigkeiten.Datenauswahl.Add(1001, "Gießen")
        f.DatenMaterialeinsatz.Datenauswahl.Add(1001, "Dünger", 10, "kg")
        f.DatenMaterialeinsatz.Datenauswahl.Add(1002, "Kalk", 4, "kg")
        f.DatenErlaeuterungen.Datenauswahl.Add(1, "Reihe 3")
        f.mocDatum.SetDate(New Date(2026, 3, 5))
        f.cboZeitdauerStunden.SelectedIndex = 2
        f.cboZeitdauerMinuten.SelectedIndex = 6

        f.cmdSpeichern.PerformClick()
        Application.DoEvents()
        Assert.True(Variablen01.KontrolleEingabe.Visible)
        Assert.Equal(0, Zeilen(Verbindung, "SELECT * FROM taetigkeiten").Rows.Count)
        ' die angezeigte Kategorie Material ist angehakt
        Assert.True(f.clbAnzeige.GetItemChecked(4))

        ' ein fehlgeschlagenes Speichern lässt Eingaben und Kontrollfenster stehen
        Verbindung.SQLCommand("RENAME TABLE taetigkeiten TO taetigkeiten_weg")
        Variablen01.KontrolleEingabe.cmdSpeichernKo.PerformClick()
        Application.DoEvents()
        Verbindung.SQLCommand("RENAME TABLE taetigkeiten_weg TO taetigkeiten")
        Assert.True(Variablen01.KontrolleEingabe.Visible)
        Assert.Equal(2, f.DatenPersonal.Datenauswahl.AnzahlDaten)

        Variablen01.KontrolleEingabe.cmdSpeichernKo.PerformClick()
        Application.DoEvents()

        Dim dt As DataTable = Zeilen(Verbindung, "SELECT PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,MaterialMenge,Bemerkung,Datum,Zeitdauer,EingabeID FROM taetigkeiten ORDER BY PersonalID,MaterialID")
        Assert.Equal(4, dt.Rows.Count)
        For i As Integer = 0 To 3
            Dim r As DataRow = dt.Rows(i)
            Assert.Equal(If(i < 2, 1001, 1002), CInt(r("PersonalID")))
            Assert.Equal(1001, CInt(r("KulturID")))
            Assert.Equal(1001, CInt(r("StandortID")))
            Assert.Equal(1001, CInt(r("TaetigkeitID")))
            Assert.Equal(If(i Mod 2 = 0, 1001, 1002), CInt(r("MaterialID")))
            ' jede Materialmenge auf die zwei Personen verteilt
            Assert.Equal(If(i Mod 2 = 0, 5.0, 2.0), CDbl(r("MaterialMenge")), 3)
            ' 2,5 h je Person, auf die zwei Materialzeilen verteilt
            Assert.Equal(1.25, CDbl(r("Zeitdauer")), 3)
            Assert.Equal(New Date(2026, 3, 5), CDate(r("Datum")))
            Assert.Equal("Reihe 3", CStr(r("Bemerkung")))
            Assert.Equal(CStr(dt.Rows(0)("EingabeID")), CStr(r("EingabeID")))
        Next
        ' AllesLoeschen hat die Eingaben geleert
        Assert.Equal(0, f.DatenPersonal.Datenauswahl.AnzahlDaten)
    End Sub

    ''' <summary>
    ''' Touchscreen-Modus mit Tag/Monat/Jahr-Feldern; ohne Kontrollfenster wird sofort
    ''' gespeichert, leere Kategorien als Standardeintrag 1000.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitTouchscreen_SpeichertSofortMitDatumAusDenFeldern()
        Dim Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' eine Kultur, deren kurzes Datum Monat/Tag/Jahr liest
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Dim f As BeTaDatenEingabe01 = Oeffnen(New BeTaDatenEingabe01 With {.TouchscreenModus = True})
            Assert.True(f.panDatumTouch.Visible)
            Assert.False(f.mocDatum.Visible)
            Variablen01.Einstellungen.KontrollfensterZeigenMaus = False

            f.cboDatumMonat.SelectedIndex = 2
            f.cboDatumJahr.SelectedIndex = 25
            f.cboDatumTag.SelectedIndex = 0
            f.cboDatumTag.Focus()
            f.cboDatumTag.SelectedIndex = 4
            ' die Kulturen werden für das Datum der Felder geladen: Gurken erst ab 1.6.2026
            Assert.Equal(0, f.DatenKulturen.DatenTabelle.Select("Kulturname = 'Gurken'").Length)
            Assert.Equal(1, f.DatenKulturen.DatenTabelle.Select("Kulturname = 'Tomaten'").Length)

            f.DatenPersonal.Datenauswahl.Add(1001, "Anna Meier")
            f.DatenKulturen.Datenauswahl.Add(1001, "Tomaten")
            f.DatenTaetigkeiten.Datenauswahl.Add(1002, "Ernten")
            f.cboZeitdauerMinuten.SelectedIndex = 3

            f.cmdSpeichern.PerformClick()
            Application.DoEvents()

            Dim dt As DataTable = Zeilen(Verbindung, "SELECT PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,MaterialMenge,Datum,Zeitdauer FROM taetigkeiten")
            Assert.Equal(1, dt.Rows.Count)
            Dim r As DataRow = dt.Rows(0)
            Assert.Equal(New Date(2026, 3, 5), CDate(r("Datum")))
            Assert.Equal(0.25, CDbl(r("Zeitdauer")), 3)
            Assert.Equal(1001, CInt(r("KulturID")))
            Assert.Equal(1000, CInt(r("StandortID")))
            Assert.Equal(1000, CInt(r("MaterialID")))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Kultur
        End Try
    End Sub

    ''' <summary>
    ''' Letztes Datum verwenden ohne gespeichertes Datum: beide Eingabefenster und die Korrektur
    ''' öffnen mit heute; mit gespeichertem Datum gelten gescannte Kulturen für dieses Datum.
    ''' </summary>
    <Fact>
    Public Sub LetztesDatumVerwenden_OeffnetMitHeuteOderDemGespeichertenDatum()
        Const strRegPfad As String = "Software\VALLELIN\BeTa7"
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(strRegPfad & "\Eingabe", False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(strRegPfad & "\Korrektur", False)
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\" & strRegPfad & "\Einstellungen", "VerwendeLetztesDatum", "True")
        Try
            Dim f As BeTaDatenEingabe01 = Oeffnen(New BeTaDatenEingabe01)
            Assert.Equal(Today, f.mocDatum.SelectionStart)
            f.Close()
            Dim b As BeTaDatenEingabe02 = Oeffnen(New BeTaDatenEingabe02)
            Assert.Equal(Today, b.mocDatum.SelectionStart)
            b.Close()
            ' Tomaten endeten vor 20 Tagen, das gespeicherte Datum liegt 30 Tage zurück
            Verbindung.SQLCommand("UPDATE kulturen SET Kulturende = '" & Today.AddDays(-20).ToString("yyyy-MM-dd") & "' WHERE KulturID = 1001")
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\" & strRegPfad & "\Eingabe", "LetztesDatum", Today.AddDays(-30).ToString("yyyy-MM-dd HH:mm:ss"))
            b = Oeffnen(New BeTaDatenEingabe02)
            Assert.Equal(Today.AddDays(-30), b.mocDatum.SelectionStart)
            Scannen(b, "100001")
            Assert.Equal(1, b.DatenauswahlKulturen.AnzahlDaten)
            b.Close()
            Dim k As BeTaDatenKorrektur01 = Oeffnen(New BeTaDatenKorrektur01 With {.Modus = 0})
            Assert.Equal({Today, Today}, {CDate(k.txtZRAnfang.Text), CDate(k.txtZREnde.Text)})
            ' ein Doppelklick auf ein vertipptes Datum öffnet den Kalender
            k.txtZRAnfang.Text = "3.13.x"
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.txtZRAnfang, {EventArgs.Empty})
            Assert.True(k.panKalender.Visible)
            k.Close()
        Finally
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(strRegPfad & "\Eingabe", False)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(strRegPfad & "\Korrektur", False)
            Using Zweig = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegPfad & "\Einstellungen", True)
                Zweig.DeleteValue("VerwendeLetztesDatum", False)
            End Using
        End Try
    End Sub

    ''' <summary>Das Kontrollfenster speichert nach der eingestellten Zeit selbst.</summary>
    <Fact>
    Public Sub Kontrollfenster_SpeichertNachAblaufDerZeitSelbst()
        Dim f As BeTaDatenEingabe01 = Oeffnen(New BeTaDatenEingabe01)
        Variablen01.Einstellungen.KontrollfensterZeigenMaus = True
        Variablen01.Einstellungen.KontrollfensterAutoSpeichernMaus = True
        Variablen01.Einstellungen.KontrollfensterAutoZeitMaus = 1
        f.DatenPersonal.Datenauswahl.Add(1001, "Anna Meier")
        f.DatenKulturen.Datenauswahl.Add(1001, "Tomaten")
        f.DatenTaetigkeiten.Datenauswahl.Add(1001, "Gießen")
        f.cboZeitdauerStunden.SelectedIndex = 1

        f.cmdSpeichern.PerformClick()
        Assert.True(Variablen01.KontrolleEingabe.Visible)
        Warten(Function() Variablen01.KontrolleEingabe.IsDisposed OrElse Not Variablen01.KontrolleEingabe.Visible, 5)

        Assert.Equal(1, Zeilen(Verbindung, "SELECT * FROM taetigkeiten WHERE PersonalID = 1001 AND Zeitdauer = 1").Rows.Count)
    End Sub

    ''' <summary>
    ''' Zurück schreibt nichts und lässt keine Standardeinträge (1000) in der Auswahl zurück,
    ''' so dass ein späteres Speichern nur die gewählten Einträge schreibt.
    ''' </summary>
    <Fact>
    Public Sub Kontrollfenster_ZurueckSchreibtNichts()
        Dim f As BeTaDatenEingabe01 = Oeffnen(New BeTaDatenEingabe01)
        Variablen01.Einstellungen.KontrollfensterZeigenMaus = True
        Variablen01.Einstellungen.KontrollfensterAutoSpeichernMaus = False
        f.DatenPersonal.Datenauswahl.Add(1001, "Anna Meier")
        f.DatenKulturen.Datenauswahl.Add(1001, "Tomaten")
        f.DatenTaetigkeiten.Datenauswahl.Add(1001, "Gießen")
        f.cboZeitdauerStunden.SelectedIndex = 1

        f.cmdSpeichern.PerformClick()
        Variablen01.KontrolleEingabe.cmdZurueck.PerformClick()
        Application.DoEvents()
        Assert.Equal(0, Zeilen(Verbindung, "SELECT * FROM taetigkeiten").Rows.Count)
        Assert.Equal(0, f.DatenStandorte.Datenauswahl.AnzahlDaten)

        f.DatenStandorte.Datenauswahl.Add(1001, "Haus 1")
        f.cmdSpeichern.PerformClick()
        Variablen01.KontrolleEingabe.cmdSpeichernKo.PerformClick()
        Application.DoEvents()
        Dim dt As DataTable = Zeilen(Verbindung, "SELECT StandortID,MaterialID FROM taetigkeiten")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(1001, CInt(dt.Rows(0)("StandortID")))

        ' ohne Kontrollfenster: Abbrechen bei der Warnung über 100 Zeilen (11 x 10) schreibt nichts
        Variablen01.Einstellungen.KontrollfensterZeigenMaus = False
        For i As Integer = 1 To 11 : f.DatenPersonal.Datenauswahl.Add(2000 + i, "P" & i) : Next
        For i As Integer = 1 To 10 : f.DatenKulturen.Datenauswahl.Add(3000 + i, "K" & i) : Next
        f.DatenTaetigkeiten.Datenauswahl.Add(1001, "Gießen")
        f.cboZeitdauerStunden.SelectedIndex = 1
        Antwort = DialogResult.Cancel
        f.cmdSpeichern.PerformClick()
        Application.DoEvents()
        Assert.Equal(1, Zeilen(Verbindung, "SELECT * FROM taetigkeiten").Rows.Count)
        Assert.Equal(11, f.DatenPersonal.Datenauswahl.AnzahlDaten)
        Assert.Equal(0, f.DatenStandorte.Datenauswahl.AnzahlDaten)
    End Sub

#End Region

#Region "Eingabe mit Barcodeleser"

    Private Sub Scannen(f As BeTaDatenEingabe02, strCode As String)
        f.txtBarcode.Text = strCode
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sechsstellige Codes wählen Person, Kultur, Standort, Tätigkeit und Material; die
    ''' Sonderfunktionen setzen Menge, Zeitdauer und Datum und speichern (ohne Kontrollfenster
    ''' sofort); 10008 löscht den letzten Stapel wieder.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitBarcodeleser_SpeichertUndLoeschtLetztenStapel()
        Dim f As BeTaDatenEingabe02 = Oeffnen(New BeTaDatenEingabe02)
        Assert.False(f.panDBInfo.Visible)
        ' das aktivierte Fenster setzt den Fokus ins Scannerfeld und meldet den Scanner bereit
        Aktivieren(f)
        Application.DoEvents()
        Assert.Equal("BeTa wartet auf eine Scannereingabe!", f.lblStatusBarcodeLeser.Text)
        Variablen01.Einstellungen.KontrollfensterZeigenBarcode = False

        For Each strCode As String In {"200001", "100001", "300001", "400001", "500001"}
            Scannen(f, strCode)
        Next
        Assert.Equal("Material: Dünger", f.lblLetzterScan.Text)
        Scannen(f, "970001")
        Scannen(f, "970002")
        Scannen(f, "999120")
        Scannen(f, "980002")
        Assert.Equal(1, f.DatenauswahlMaterial.AnzahlDaten)
        Assert.Equal(12.0F, f.DatenauswahlMaterial.Amount(1001))

        Scannen(f, "910001")
        Dim dt As DataTable = Zeilen(Verbindung, "SELECT PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,MaterialMenge,Datum,Zeitdauer FROM taetigkeiten")
        Assert.Equal(1, dt.Rows.Count)
        Dim r As DataRow = dt.Rows(0)
        Assert.Equal(1001, CInt(r("PersonalID")))
        Assert.Equal(1001, CInt(r("KulturID")))
        Assert.Equal(1001, CInt(r("StandortID")))
        Assert.Equal(1001, CInt(r("TaetigkeitID")))
        Assert.Equal(1001, CInt(r("MaterialID")))
        Assert.Equal(12.0, CDbl(r("MaterialMenge")), 3)
        Assert.Equal(2.0, CDbl(r("Zeitdauer")), 3)
        Assert.Equal(Today.AddDays(-1), CDate(r("Datum")))
        ' nach dem Speichern ist die Auswahl leer, auch das Material
        Assert.Equal(0, f.DatenauswahlMaterial.AnzahlDaten)

        Scannen(f, "910008")
        Assert.Equal(0, Zeilen(Verbindung, "SELECT * FROM taetigkeiten").Rows.Count)
    End Sub

    ''' <summary>
    ''' In der Nutzung 1 (Kulturen/Standortverteilung): nur ein Standort gescannt, die Kulturen
    ''' des Standorts kommen aus kulturstandorte; Zeit und Mengen werden auf alle Zeilen verteilt,
    ''' so dass ihre Summen den Eingaben entsprechen.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitBarcodeleser_StandortVerteiltAufSeineKulturen()
        Verbindung.SQLCommand("UPDATE system SET intBeTaBenutzung = 1 WHERE ID = 0")
        Verbindung.SQLCommand("INSERT INTO kulturstandorte (KulturID,StandortID,Beginn) VALUES (1001,1001,'2020-01-01'),(1002,1001,'2020-01-01')")
        Dim f As BeTaDatenEingabe02 = Oeffnen(New BeTaDatenEingabe02)
        Variablen01.Einstellungen.KontrollfensterZeigenBarcode = False
        For Each strCode As String In {"200001", "300001", "400001", "500001", "970004", "500002", "970002", "999120", "910001"}
            Scannen(f, strCode)
        Next

        Dim dt As DataTable = Zeilen(Verbindung, "SELECT KulturID,MaterialID,MaterialMenge,Zeitdauer FROM taetigkeiten")
        Assert.Equal(4, dt.Rows.Count)
        Assert.Equal(2.0, dt.Select().Sum(Function(r) CDbl(r("Zeitdauer"))), 3)
        Assert.Equal(4.0, dt.Select("MaterialID = 1001").Sum(Function(r) CDbl(r("MaterialMenge"))), 3)
        Assert.Equal(2.0, dt.Select("MaterialID = 1002").Sum(Function(r) CDbl(r("MaterialMenge"))), 3)
        Assert.Equal(2, dt.Select("KulturID = 1002").Length)

        ' vorgestern gehörten beide Kulturen zum Standort, Gurken nur bis gestern
        Verbindung.SQLCommand("UPDATE kulturstandorte SET Ende = '" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "' WHERE KulturID = 1002")
        For Each strCode As String In {"980003", "200001", "300001", "400001", "999120", "910001"}
            Scannen(f, strCode)
        Next
        Assert.Equal(2, Zeilen(Verbindung, "SELECT * FROM taetigkeiten WHERE Datum = '" & Today.AddDays(-2).ToString("yyyy-MM-dd") & "'").Rows.Count)

        ' eine Kultur ohne Standort: das Kontrollfenster öffnet ohne Zeilen
        Verbindung.SQLCommand("INSERT INTO kulturen (KulturID,Kulturname,Barcode,Kulturbeginn) VALUES (1003,'Salat',100003,'2020-01-01')")
        Variablen01.Einstellungen.KontrollfensterZeigenBarcode = True
        Variablen01.Einstellungen.KontrollfensterAutoSpeichernBarcode = False
        For Each strCode As String In {"200001", "100003", "400001", "999120", "910001"}
            Scannen(f, strCode)
        Next
        Assert.True(Variablen01.KontrolleEingabe.Visible)
    End Sub

    ''' <summary>Zurücksetzen, Kategorie leeren und ungültige Codes.</summary>
    <Fact>
    Public Sub EingabeMitBarcodeleser_LeerenUndUngueltigerCode()
        Dim f As BeTaDatenEingabe02 = Oeffnen(New BeTaDatenEingabe02)
        Scannen(f, "200001")
        Scannen(f, "200002")
        Scannen(f, "100001")
        Assert.Equal(2, f.DatenauswahlPersonal.AnzahlDaten)
        Scannen(f, "910003")
        Assert.Equal(0, f.DatenauswahlPersonal.AnzahlDaten)
        Assert.Equal(1, f.DatenauswahlKulturen.AnzahlDaten)

        Scannen(f, "700000")
        Assert.Equal("Ungültiger Barcode!", f.lblLetzterScan.Text)
        Scannen(f, "200999")
        Assert.Equal("Ungültiger Barcode!", f.lblLetzterScan.Text)

        Scannen(f, "500001")
        Scannen(f, "910002")
        Assert.Equal(0, f.DatenauswahlKulturen.AnzahlDaten)
        Assert.Equal(0, f.DatenauswahlMaterial.AnzahlDaten)

        ' eine Null nach dem Komma gilt nicht für das nächste Material; 0100 setzt auf ganze Zahlen zurück
        For Each strCode As String In {"500001", "970001", "970010", "970000", "500002", "970010", "970005"}
            Scannen(f, strCode)
        Next
        Assert.Equal(0.5F, f.DatenauswahlMaterial.Amount(1002))
        Scannen(f, "970100")
        Scannen(f, "970003")
        Assert.Equal(3.0F, f.DatenauswahlMaterial.Amount(1002))
    End Sub

#End Region

#Region "Korrektur"

    Private Function KorrekturOeffnen(Optional Taetigkeit As Integer = 0) As BetaDatenKorrektur01a
        Verbindung.SQLCommand("INSERT INTO taetigkeiten (PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,Datum,Zeitdauer,Bemerkung) VALUES " &
                              "(1001,1001,1001,1001,1000,'2026-03-02',1.5,'a'),(1002,1001,1001,1002,1000,'2026-03-03',2,'b'),(1001,1002,1001,1001,1000,'2026-03-04',3,'c'),(1001,1001,1001,1001,1000,'2026-04-20',4,'d')")
        Dim f As BeTaDatenKorrektur01 = Oeffnen(New BeTaDatenKorrektur01 With {.Modus = 0})
        ' Spalten in der Grundreihenfolge (Name, Kultur, Standort, Tätigkeit, Material, Datum, Bemerkung, Zeitdauer)
        Variablen01.Einstellungen.ReihenfolgeTagebuch = New BrateLor.clsReihenfolgeTagebuch
        f.txtZRAnfang.Text = Format(New Date(2026, 3, 1), "Short Date")
        f.txtZREnde.Text = Format(New Date(2026, 3, 31), "Short Date")
        If Taetigkeit <> 0 Then f.DatenTaetigkeiten.Datenauswahl.Add(Taetigkeit, "")
        f.cmdWeiter.PerformClick()
        Application.DoEvents()
        Return Variablen01.DatenKorrektur01a
    End Function

    ''' <summary>Zeitraum und Tätigkeit wählen; die Liste zeigt genau die passenden Einträge.</summary>
    <Fact>
    Public Sub Korrektur_ListeZeigtDieEintraegeDerAuswahl()
        Dim k As BetaDatenKorrektur01a = KorrekturOeffnen(1001)
        Assert.Equal(2, k.btbAnzeige.AnzahlZeilen)
    End Sub

    ''' <summary>Markierte Zeilen löschen (Rückfrage mit Ja beantwortet).</summary>
    <Fact>
    Public Sub Korrektur_LoeschtMarkierteZeilen()
        Dim k As BetaDatenKorrektur01a = KorrekturOeffnen()
        Assert.Equal(3, k.btbAnzeige.AnzahlZeilen)
        k.btbAnzeige.ClearSelection()
        k.btbAnzeige.Rows(0).Selected = True
        k.btbAnzeige.Rows(1).Selected = True
        Antwort = DialogResult.Yes
        k.cmdLoeschen.PerformClick()
        Application.DoEvents()
        Assert.Equal(2, Zeilen(Verbindung, "SELECT * FROM taetigkeiten").Rows.Count)
        Assert.Equal(1, k.btbAnzeige.AnzahlZeilen)
    End Sub

    Private Shared Function Feld(Name As String, Optional Typ As Type = Nothing) As Object
        Return If(Typ, GetType(Global.Tabelle.Tabelle)).GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function

    ''' <summary>Mausklick auf eine Zelle (Zeile 0 = Spaltenkopf), wie die Tabelle ihn erhält.</summary>
    Private Shared Sub Klicken(t As Global.Tabelle.Tabelle, intZeile As Integer, intSpalte As Integer, Taste As MouseButtons)
        Dim e As New DataGridViewCellMouseEventArgs(intSpalte - 1, intZeile - 1, 5, 5, New MouseEventArgs(Taste, 1, 5, 5, 0))
        Dim strMethode As String = If(intZeile = 0, "OnColumnHeaderMouseClick", "OnCellMouseDown")
        GetType(DataGridView).GetMethod(strMethode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {e})
    End Sub

    ''' <summary>Nach einer Spalte absteigend sortieren und eine Spalte ausblenden.</summary>
    <Fact>
    Public Sub Korrektur_SortierenUndSpalteAusblenden()
        Dim k As BetaDatenKorrektur01a = KorrekturOeffnen()
        Dim t As Global.Tabelle.Tabelle = k.btbAnzeige
        Assert.Equal(8, t.AnzahlSpalten)

        ' Zeitdauer (Spalte 8) absteigend
        Klicken(t, 0, 8, MouseButtons.Left)
        CType(Feld("cmsSortierung").GetValue(t), ContextMenuStrip).Items(1).PerformClick()
        Assert.Equal({"3", "2", "1.5"}, {t.ZellenText(1, 8), t.ZellenText(2, 8), t.ZellenText(3, 8)}.Select(Function(x) x.Replace(",", ".")).ToArray())

        ' Spalte Material (Stelle 5) ausblenden
        CType(Feld("cmsSichtbar").GetValue(t), ContextMenuStrip).Items(6).PerformClick()
        Assert.Equal(7, t.AnzahlSpalten)
        Assert.False(Variablen01.Einstellungen.ReihenfolgeTagebuch.SichtbarNachStelle(5))
    End Sub

    ''' <summary>
    ''' Rechtsklick auf eine Zelle der ersten Zeile öffnet frmBeTaEinzelKorrektur (modal); ein Timer
    ''' aktiviert das Fenster (unter Xvfb ohne Fenstermanager meldet niemand Activated), füllt die
    ''' Eingabe und bestätigt mit OK.
    ''' </summary>
    Private Sub ZelleAendern(t As Global.Tabelle.Tabelle, intSpalte As Integer, Eingabe As Action(Of frmBeTaEinzelKorrektur))
        Dim tim As New Timer With {.Interval = 100}
        AddHandler tim.Tick, Sub()
                                 If Variablen01.EinzelKorrektur IsNot Nothing AndAlso Variablen01.EinzelKorrektur.Visible Then
                                     tim.Stop()
                                     Aktivieren(Variablen01.EinzelKorrektur)
                                     Application.DoEvents()
                                     Eingabe(Variablen01.EinzelKorrektur)
                                     Variablen01.EinzelKorrektur.cmdOK.PerformClick()
                                 End If
                             End Sub
        tim.Start()
        Klicken(t, 1, intSpalte, MouseButtons.Right)
        tim.Dispose()
    End Sub

    ''' <summary>
    ''' Einzelne Zellen über frmBeTaEinzelKorrektur ändern (Person und Material aus der Liste,
    ''' Datum und Zeitdauer als Text); die Änderung steht in der Datenbank und in der Tabelle.
    ''' </summary>
    <Fact>
    Public Sub Korrektur_EinzelneZellenAendern()
        Dim Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Dim k As BetaDatenKorrektur01a = KorrekturOeffnen()
            Dim t As Global.Tabelle.Tabelle = k.btbAnzeige
            Dim intID As Integer = t.ZeilenID(1)

            ZelleAendern(t, 1, Sub(d) d.cboDaten.SelectedIndex = d.cboDaten.FindStringExact("Paul Huber"))
            ZelleAendern(t, 5, Sub(d) d.cboDaten.SelectedIndex = d.cboDaten.FindStringExact("Kalk"))
            ' das Datum so, wie der Kalender des Dialogs es schreibt; ein erneutes Aktivieren behält es
            ZelleAendern(t, 6, Sub(d)
                                   d.txtDatum.Text = Format(New Date(2026, 3, 10), "Short Date")
                                   Aktivieren(d)
                               End Sub)
            ZelleAendern(t, 8, Sub(d) d.txtZeitdauer.Text = "0,75")

            Dim r As DataRow = Zeilen(Verbindung, "SELECT PersonalID,MaterialID,Datum,Zeitdauer FROM taetigkeiten WHERE TaetigkeitenID = " & intID).Rows(0)
            Assert.Equal(1002, CInt(r("PersonalID")))
            Assert.Equal(1002, CInt(r("MaterialID")))
            Assert.Equal(New Date(2026, 3, 10), CDate(r("Datum")))
            Assert.Equal(0.75, CDbl(r("Zeitdauer")), 3)
            Assert.Equal({"Paul Huber", "Kalk"}, {t.ZellenText(1, 1), t.ZellenText(1, 5)})
            ' nur die zuletzt geklickte Zelle bleibt gelb markiert, auch in der ersten Zeile
            Assert.NotEqual(Drawing.Color.Yellow, t.Rows(0).Cells(0).Style.BackColor)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Kultur
        End Try
    End Sub

    ''' <summary>Übergabe der Liste an Excel (Platzhalter schreibt die Zellen in eine Textdatei).</summary>
    <Fact>
    Public Sub Korrektur_ExcelExport()
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Office\16.0\Excel\InstallRoot", "Path", AppDomain.CurrentDomain.BaseDirectory)
        Dim k As BetaDatenKorrektur01a = KorrekturOeffnen(1001)
        Dim altAusgabe As IO.TextWriter = Console.Out
        Dim sw As New IO.StringWriter
        Console.SetOut(sw)
        Try
            k.cmdExcel.PerformClick()
        Finally
            Console.SetOut(altAusgabe)
        End Try
        Dim strPfad As String = Text.RegularExpressions.Regex.Match(sw.ToString(), "Excel \(Platzhalter\): (.+)").Groups(1).Value.Trim()
        Dim strZeilen() As String = IO.File.ReadAllLines(strPfad)
        IO.File.Delete(strPfad)
        Assert.StartsWith("Personal" & vbTab & "Kulturen", strZeilen(0))
        Assert.Equal(2, strZeilen.Count(Function(z) z.StartsWith("Anna Meier")))
    End Sub

#End Region

#Region "Personenbezogene Eingabe"

    ''' <summary>Die beiden personenbezogenen Eingabefenster öffnen, verbinden und laden.</summary>
    <Fact>
    Public Sub PersonenbezogeneEingabe_FensterOeffnen()
        Dim dd As BeTaDatenEingabe031 = Oeffnen(New BeTaDatenEingabe031)
        Assert.False(dd.panDBInfo.Visible)
        Assert.True(dd.DatenPersonal.DatenTabelle.Rows.Count >= 2)
        dd.BeTaDatenEingabe031_ResizeEnd(Hauptfenster, EventArgs.Empty)
        dd.Close()

        Dim bl As TimeEntryForm = Oeffnen(New TimeEntryForm)
        Assert.False(bl.panDBInfo.Visible)
        Assert.True(bl.cmdSpeichern.Enabled)
        bl.cmdAbbrechen.PerformClick()
        Application.DoEvents()
        Assert.True(bl.IsDisposed)
    End Sub

#End Region

End Class
