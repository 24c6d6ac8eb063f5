Imports System.IO
Imports System.Reflection
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Xunit
Imports BeTa7
Imports Texte = BeTa7.My.Resources.TexteAllgemein

''' <summary>
''' 001 BeTa7, Menü Programm: Betrieb neu, öffnen, schließen, löschen, Informationen, sichern,
''' wiederherstellen, kopieren, aus BeTa6 übernehmen und Barcodes drucken. Jeder Test bedient das
''' Hauptfenster und die echten Dialoge gegen die Testdatenbank; Meldungen (MsgBox) und die
''' Dateiauswahl beantwortet ein Timer wie ein Benutzer.
''' </summary>
Public Class BetriebDruckTests
    Implements IDisposable

    Private Meldungen As New List(Of String)
    Private Datenbanken As New List(Of String)
    Private strOrdner As String = Path.Combine(Path.GetTempPath(), "t_betrieb_" & Guid.NewGuid().ToString("N"))

#Region "Umgebung"
    Public Sub New()
        Directory.CreateDirectory(strOrdner)
        ProgrammVerbindungsdaten("")
        strProgrammPfad = strOrdner : strProgrammVersion = "7.0.0"
        lngZentralHoehe = 600 : lngZentralBreite = 800 : lngZentralLinks = 0 : lngZentralOben = 0 : lngZentralStatus = 0
        Zentralform = New frmZentral
        Zentralform.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        'die Dateiauswahl des Konverters sonst erst im Finalizer nach dem Ende von GDI+ (Mono stürzt dann ab)
        If KonverterEinstellungen IsNot Nothing Then KonverterEinstellungen.ofdAccess.Dispose() : KonverterEinstellungen.Dispose()
        'ohne Close: FormClosing würde die Registry des Benutzers schreiben
        Zentralform.Hide()
        Zentralform.Dispose()
        Zentralform = Nothing
        DB_Schliessen()
        strDatenbank = ""
        For Each d As String In Datenbanken : TestBetriebLoeschen(d) : Next
        Directory.Delete(strOrdner, True)
    End Sub

    ''' <summary>
    ''' Führt aktion aus; solange sie läuft, beantwortet ein Timer jede Meldung mit antwort (Text in
    ''' Meldungen), gibt in einer Dateiauswahl strDatei ein und lässt jeden anderen neuen modalen
    ''' Dialog einmal von bediener bedienen (nach dem Tick, damit der Timer auch die Dialoge
    ''' bedient, die der Bediener öffnet).
    ''' </summary>
    Private Sub Bedienen(aktion As Action, antwort As DialogResult, Optional bediener As Action(Of Form) = Nothing, Optional strDatei As String = "")
        Dim erledigt As New HashSet(Of Form)
        Dim Fehler As Exception = Nothing
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If erledigt.Contains(f) OrElse Not f.Visible OrElse Not f.Modal Then Continue For
                                   erledigt.Add(f)
                                   Dim fd = If(f.GetType().Name = "DialogForm", TryCast(f.GetType().GetField("owner", flags).GetValue(f), FileDialog), Nothing)
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Meldungen.Add(Meldungstext(f))
                                       f.DialogResult = antwort
                                   ElseIf fd IsNot Nothing Then
                                       'Dateiname eintippen und Öffnen/Speichern drücken
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(fd), ComboBox).Text = strDatei
                                       CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(fd), Button).PerformClick()
                                   ElseIf bediener IsNot Nothing Then
                                       f.BeginInvoke(Sub()
                                                         Try
                                                             bediener(f)
                                                         Catch ex As Exception
                                                             Fehler = ex
                                                             f.Close()
                                                         End Try
                                                     End Sub)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            aktion()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        If Fehler IsNot Nothing Then Throw New Exception(Fehler.Message, Fehler)
    End Sub

    ''' <summary>Legt einen Testbetrieb mit je einer Zeile Stamm- und Tagebuchdaten an.</summary>
    Private Sub BetriebMitDaten(strDB As String, strName As String)
        Datenbanken.Add(strDB)
        Dim db = NeuerTestBetrieb(strDB, strName)
        db.SQLCommand("INSERT INTO personal (PersonalID,Name,Vorname,Barcode) VALUES (1001,'Huber','Anna',200001);" &
                      "INSERT INTO kulturen (KulturID,Kulturname,Barcode) VALUES (1001,'Tomaten',100001);" &
                      "INSERT INTO standorte (StandortID,Standortname,Barcode) VALUES (1001,'Haus 1',300001);" &
                      "INSERT INTO stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten,Barcode) VALUES (1001,'Ernten',400001);" &
                      "INSERT INTO units (UnitID,UnitName) VALUES (1001,'kg');" &
                      "INSERT INTO material (MaterialID,MaterialName,UnitID,Barcode) VALUES (1001,'Dünger',1001,500001);" &
                      "INSERT INTO taetigkeiten (PersonalID,KulturID,StandortID,TaetigkeitID,MaterialID,Datum,Zeitdauer,ID) VALUES (1001,1001,1001,1001,1001,'2026-05-04',2.5,'t1')")
        db.DBSchliessen()
    End Sub

    ''' <summary>Öffnet den Betrieb so, wie Betrieb öffnen es am Ende tut.</summary>
    Private Sub BetriebOeffnen(strDB As String)
        strDatenbank = strDB
        Zentralform.DatenbankVerbindungenHerstellen(True)
    End Sub

    Private Function Datenbankliste() As String()
        Dim db = NeueVerbindung("")
        Dim strListe As String = db.SQLCommand2("show databases")
        db.DBSchliessen()
        Return strListe.Split("|"c)
    End Function
#End Region

#Region "Betriebe"
    <Fact>
    Public Sub Neuer_Betrieb_verlangt_einen_Namen_legt_an_und_fragt_vor_dem_Ueberschreiben()
        Datenbanken.Add("t_neuer_betrieb")
        TestBetriebLoeschen("t_neuer_betrieb")
        'ohne Namen: Hinweis, der Dialog bleibt offen
        Bedienen(Sub() Zentralform.NeuerBetriebToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     CType(f, frmBetrieb).cmdOK.PerformClick()
                     Assert.True(f.Visible)
                     f.Close()
                 End Sub)
        Assert.Equal({Texte.strKonvBetriebsnamenFehlt}, Meldungen)
        Meldungen.Clear()
        Dim Anlegen = Sub()
                          Bedienen(Sub() Zentralform.NeuerBetriebToolStripMenuItem.PerformClick(), DialogResult.Yes,
                                   Sub(f)
                                       Dim b = CType(f, frmBetrieb)
                                       Aktivieren(b)
                                       b.txtBetriebsname.Text = "T Neuer Betrieb"
                                       Assert.Equal("t_neuer_betrieb", b.lblDatenbank.Text)
                                       b.cmdOK.PerformClick()
                                   End Sub)
                      End Sub
        Anlegen()
        Assert.Equal("t_neuer_betrieb", strDatenbank)
        Assert.Equal("BeTa7 - T Neuer Betrieb", Zentralform.Text)
        Assert.Equal("T Neuer Betrieb", Wert(strDatenbank, "Select strNameBetrieb from system Where ID = 0"))
        Assert.Empty(Meldungen)

        'derselbe Name noch einmal: Frage, Ja überschreibt den Betrieb
        Dim db = NeueVerbindung("t_neuer_betrieb")
        db.SQLCommand("INSERT INTO personal (PersonalID,Name) VALUES (1001,'Alt')")
        db.DBSchliessen()
        Anlegen()
        Assert.Equal({Texte.strDBUeberschreiben}, Meldungen)
        Assert.Equal("1", Wert("t_neuer_betrieb", "Select count(*) from personal"))
    End Sub

    <Fact>
    Public Sub Betrieb_oeffnen_listet_nur_Betriebe_und_wechselt()
        BetriebMitDaten("t_oeffnen", "T Öffnen")
        Datenbanken.Add("t_fremd")
        Dim db = NeueVerbindung("")
        db.SQLCommand("DROP DATABASE IF EXISTS t_fremd; CREATE DATABASE t_fremd; CREATE TABLE t_fremd.Sonderfunktionen (ID INT)")
        db.DBSchliessen()

        Dim Liste As String() = Nothing
        Bedienen(Sub() Zentralform.BetriebÖffnenToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     Dim b = CType(f, frmBetrieb)
                     Aktivieren(b)
                     Liste = b.cboDatenbank.Items.Cast(Of BrateLor.MyCboItem).Select(Function(i) i.ItemStrData).ToArray()
                     b.cboDatenbank.SelectedIndex = Array.IndexOf(Liste, "t_oeffnen")
                     Assert.Equal("T Öffnen", b.cboDatenbank.Text)
                     b.cmdOK.PerformClick()
                 End Sub)
        Assert.Contains("t_oeffnen", Liste)
        Assert.DoesNotContain("t_fremd", Liste)
        Assert.Equal("t_oeffnen", strDatenbank)
        Assert.Equal("BeTa7 - T Öffnen", Zentralform.Text)
        'die fremde Datenbank bleibt unberührt
        Assert.Equal("0", Wert("t_fremd", "Select count(*) from Sonderfunktionen"))
    End Sub

    <Fact>
    Public Sub Betrieb_schliessen_und_loeschen_mit_zwei_Rueckfragen()
        BetriebMitDaten("t_loeschen", "T Löschen")
        BetriebOeffnen("t_loeschen")
        Bedienen(Sub() Zentralform.BetriebSchliessenToolStripMenuItem.PerformClick(), DialogResult.OK)
        Assert.Equal("", strDatenbank)
        Assert.Equal("BeTa7", Zentralform.Text)
        Assert.Equal({Texte.HinweisBetriebGeschlossen}, Meldungen)

        'Abbrechen bei der ersten Frage lässt den Betrieb stehen
        BetriebOeffnen("t_loeschen")
        Meldungen.Clear()
        Bedienen(Sub() Zentralform.BetriebLöschenToolStripMenuItem.PerformClick(), DialogResult.Cancel)
        Assert.Equal({Texte.strMeldungBetriebLoeschen1}, Meldungen)
        Assert.Equal("t_loeschen", strDatenbank)
        Assert.Contains("t_loeschen", Datenbankliste())

        Meldungen.Clear()
        Bedienen(Sub() Zentralform.BetriebLöschenToolStripMenuItem.PerformClick(), DialogResult.OK)
        Assert.Equal({Texte.strMeldungBetriebLoeschen1, Texte.strMeldungBetriebLoeschen2,
                      Texte.HinweisBetriebGeloescht}, Meldungen)
        Assert.Equal("", strDatenbank)
        Assert.DoesNotContain("t_loeschen", Datenbankliste())
    End Sub

    <Fact>
    Public Sub Betriebsinformationen_zeigen_die_Verbindung_und_benennen_um()
        BetriebMitDaten("t_infos", "T Infos")
        BetriebOeffnen("t_infos")
        Bedienen(Sub() Zentralform.BetriebsinformationenToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     Dim b = CType(f, frmBetriebsInfos)
                     Aktivieren(b)
                     Assert.Equal({"T Infos", "t_infos", DBServer, CStr(DBPort), DBUser},
                                  {b.txtBetriebsname.Text, b.lblDBName.Text, b.lblServer.Text, b.lblPort.Text, b.lblBenutzername.Text})
                     b.txtBetriebsname.Text = "T Infos O'Neu"
                     b.cmdOK.PerformClick()
                 End Sub)
        Assert.Equal("T Infos O'Neu", Wert("t_infos", "Select strNameBetrieb from system Where ID = 0"))
        ' Titel und Name im Programm folgen, ein zweites OK schreibt nicht den alten Namen zurück
        Assert.Equal("BeTa7 - T Infos O'Neu", Zentralform.Text)
        Bedienen(Sub() Zentralform.BetriebsinformationenToolStripMenuItem.PerformClick(), DialogResult.OK, Sub(f) CType(f, frmBetriebsInfos).cmdOK.PerformClick())
        Assert.Equal("T Infos O'Neu", Wert("t_infos", "Select strNameBetrieb from system Where ID = 0"))
        ' ein Name nur aus Leerzeichen wird nicht gespeichert
        Bedienen(Sub() Zentralform.BetriebsinformationenToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     CType(f, frmBetriebsInfos).txtBetriebsname.Text = "   "
                     CType(f, frmBetriebsInfos).cmdOK.PerformClick()
                 End Sub)
        Assert.Equal("T Infos O'Neu", Wert("t_infos", "Select strNameBetrieb from system Where ID = 0"))
    End Sub

    <Fact>
    Public Sub Betrieb_sichern_und_wiederherstellen_bringt_alle_Zeilen_zurueck()
        BetriebMitDaten("t_sichern", "T Sichern")
        BetriebOeffnen("t_sichern")
        Dim strDatei As String = Path.Combine(strOrdner, "t_sichern.bbu")
        Bedienen(Sub() Zentralform.BetriebSichernToolStripMenuItem.PerformClick(), DialogResult.OK, Nothing, strDatei)
        Assert.Empty(Meldungen)
        Assert.Contains("-- TRENNUNG", File.ReadAllLines(strDatei))

        'Zeilen löschen, einen anderen Betrieb öffnen, dann die Sicherung zurückspielen
        Dim db = NeueVerbindung("t_sichern")
        db.SQLCommand("DELETE FROM personal WHERE PersonalID = 1001; DELETE FROM taetigkeiten")
        db.DBSchliessen()
        Bedienen(Sub() Zentralform.BetriebSchliessenToolStripMenuItem.PerformClick(), DialogResult.OK)
        Meldungen.Clear()
        Bedienen(Sub() Zentralform.BetriebWiederherstellenToolStripMenuItem.PerformClick(), DialogResult.Yes, Nothing, strDatei)
        Assert.Equal({Texte.strDBUeberschreibenWiederherstellen}, Meldungen)
        Assert.Equal("t_sichern", strDatenbank)
        Assert.Equal("BeTa7 - T Sichern", Zentralform.Text)
        Assert.Equal("Anna", Wert("t_sichern", "Select Vorname from personal Where PersonalID = 1001"))
        Assert.Equal("2.5", Wert("t_sichern", "Select Zeitdauer from taetigkeiten").Replace(",", "."))
        Assert.Equal("kg", Wert("t_sichern", "Select UnitName from units Where UnitID = 1001"))
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub Betrieb_kopieren_alle_Daten_oder_nur_Stammdaten(blnAlle As Boolean)
        BetriebMitDaten("t_kopie_quelle", "T Kopie Quelle")
        BetriebOeffnen("t_kopie_quelle")
        Dim strZiel As String = If(blnAlle, "t_kopie_alle", "t_kopie_stamm")
        Datenbanken.Add(strZiel)
        TestBetriebLoeschen(strZiel)
        Bedienen(Sub() Zentralform.BetriebKopierenToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     Dim k = CType(f, frmBetriebKopieren)
                     Aktivieren(k)
                     k.txtBetriebsname.Text = If(blnAlle, "T Kopie Alle", "T Kopie Stamm")
                     Assert.Equal(strZiel, k.lblDatenbank.Text)
                     k.rbuNurStammdaten.Checked = Not blnAlle
                     k.cmdKopieren.PerformClick()
                 End Sub)
        Assert.Empty(Meldungen)
        Assert.Equal(strZiel, strDatenbank)
        Assert.Equal("BeTa7 - " & If(blnAlle, "T Kopie Alle", "T Kopie Stamm"), Zentralform.Text)
        Assert.Equal("Huber", Wert(strZiel, "Select Name from personal Where PersonalID = 1001"))
        Assert.Equal(If(blnAlle, "1", "0"), Wert(strZiel, "Select count(*) from taetigkeiten"))
        Assert.Equal("1", Wert("t_kopie_quelle", "Select count(*) from taetigkeiten"))
    End Sub

    <Fact>
    Public Sub BeTa6_Uebernahme_endet_an_der_fehlenden_Access_Anbindung()
        Dim strMdb As String = Path.Combine(strOrdner, "alt.mdb")
        File.WriteAllBytes(strMdb, New Byte(15) {})
        Datenbanken.Add("t_konverter")
        Dim strMeldung As String = ""
        Bedienen(Sub() Zentralform.BetriebAusBeTa6ÜbernehmenToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     Dim k = CType(f, frmKonverterEinstellungen)
                     Assert.Equal(DBServer, k.txtServer.Text)
                     k.cmdVerbindungsTest.PerformClick()
                     Assert.Equal(Texte.strKonvBeTa7VerbindungOK, k.lblMeldung.Text)
                     k.cmdDurchsuchenB6.PerformClick()
                     Assert.Equal(strMdb, k.lblBeTa6DB.Text)
                     strMeldung = k.lblMeldung.Text
                     k.txtBetriebsname.Text = "T Konverter"
                     Assert.Equal("t_konverter", k.lblDatenbank.Text)
                     k.cmdOK.PerformClick()
                     k.Close()
                 End Sub, strMdb)
        'clsAccess meldet die Datei, der Konverter die fehlende BeTa6-Verbindung; angelegt wird nichts
        Assert.Equal(Texte.strKonvBeTa6VerbindungFehler, strMeldung)
        Assert.Equal({"Error connecting to file: " & strMdb, Texte.strKonvBeTa6VerbindungFehler}, Meldungen)
        Assert.DoesNotContain("t_konverter", Datenbankliste())
        Assert.Equal("", strDatenbank)
    End Sub
#End Region

#Region "Barcodes drucken"
    ''' <summary>Schwarze Punkte eines Bildes als [Zeile, Spalte].</summary>
    Private Function Punkte(bmp As Bitmap) As Boolean(,)
        Dim d = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim b(d.Stride * bmp.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(d.Scan0, b, 0, b.Length)
        bmp.UnlockBits(d)
        Dim p(bmp.Height - 1, bmp.Width - 1) As Boolean
        For y = 0 To bmp.Height - 1
            For x = 0 To bmp.Width - 1
                p(y, x) = b(y * d.Stride + x * 4) < 128
            Next
        Next
        Return p
    End Function

    ''' <summary>
    ''' Steht strText, in Schrift f links bei x in einem Feld der Breite b gesetzt, Punkt für Punkt
    ''' irgendwo auf der Seite? Das Muster wird wie in mdlDrucken gezeichnet.
    ''' </summary>
    Private Function Steht(Seite As Boolean(,), strText As String, f As Font, x As Integer, b As Integer) As Boolean
        Dim m(,) As Boolean
        Using bmp As New Bitmap(Seite.GetLength(1), 80), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
            g.DrawString(strText, f, Brushes.Black, New RectangleF(x, 10, b, g.MeasureString(strText, f, b).Height))
            m = Punkte(bmp)
        End Using
        Dim y0 = 80, y1 = -1, x0 = m.GetLength(1), x1 = -1
        For y = 0 To 79
            For xx = 0 To m.GetLength(1) - 1
                If m(y, xx) Then y0 = Math.Min(y0, y) : y1 = Math.Max(y1, y) : x0 = Math.Min(x0, xx) : x1 = Math.Max(x1, xx)
            Next
        Next
        For ys = 0 To Seite.GetLength(0) - (y1 - y0) - 1
            Dim gleich As Boolean = True
            For y = y0 To y1
                For xx = x0 To x1
                    If Seite(ys + y - y0, xx) <> m(y, xx) Then gleich = False : Exit For
                Next
                If Not gleich Then Exit For
            Next
            If gleich Then Return True
        Next
        Return False
    End Function

    <Fact>
    Public Sub Barcodes_drucken_jede_Kategorie_auf_eigener_Seite_mit_Seitenzahl()
        BetriebMitDaten("t_druck", "T Druck")
        Dim db = NeueVerbindung("t_druck")
        db.SQLCommand("UPDATE beta7 SET strNeuerNamePersonal = 'Mitarbeiter' WHERE ID = 0;" &
                      "INSERT INTO personal (PersonalID,Name,Vorname,Barcode) VALUES (1002,'Zorn','Bea',200002);" &
                      "INSERT INTO kulturen (KulturID,Kulturname,Barcode) VALUES (1002,'Gurken',100002)")
        db.DBSchliessen()
        BetriebOeffnen("t_druck")

        'der PrintPage-Handler des Menüs, Seite für Seite in Bilder gezeichnet wie von einem Druckercontroller
        Dim Seiten As New List(Of Boolean(,))
        Dim Rand As New Rectangle(100, 100, 650, 900)
        DruckZuruecksetzen()
        Dim e As PrintPageEventArgs
        Do
            Using bmp As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
                e = New PrintPageEventArgs(g, Rand, New Rectangle(0, 0, 850, 1100), Nothing)
                NeueSeite(Nothing, e)
                Seiten.Add(Punkte(bmp))
            End Using
        Loop While e.HasMorePages AndAlso Seiten.Count < 20

        Dim Text As New Font("Arial", 12), Kopf As New Font("Arial", 14, FontStyle.Bold), Strich As New Font("Code*3of9", 20)
        Dim Abschnitte As New List(Of Tuple(Of String, String()))
        Abschnitte.Add(Tuple.Create("Barcodes: Mitarbeiter", {"200001", "Anna Huber", "200002", "Bea Zorn"}))
        Abschnitte.Add(Tuple.Create("Barcodes: " & KategorienDaten.KulturenName, {"100002", "Gurken", "100001", "Tomaten"}))
        Abschnitte.Add(Tuple.Create("Barcodes: " & KategorienDaten.StandorteName, {"300001", "Haus 1"}))
        Abschnitte.Add(Tuple.Create("Barcodes: " & KategorienDaten.TaetigkeitenName, {"400001", "Ernten"}))
        Abschnitte.Add(Tuple.Create("Barcodes: " & KategorienDaten.MaterialName, {"500001", "Dünger"}))
        Abschnitte.Add(Tuple.Create("Barcodes: " & Texte.SonderfunktionenName,
                                    DatenSammelnSonderfunktionen().Select("SFID <> 1000").SelectMany(Function(r) {CStr(r("Barcode")), CStr(r("Sonderfunktion"))}).ToArray()))
        'Personal bis Material je eine Seite, die lange Liste der Sonderfunktionen ab Seite 6
        Assert.InRange(Seiten.Count, 7, 9)
        For i = 0 To Seiten.Count - 1
            Assert.True(Steht(Seiten(i), Texte.strDruckenSeite & " " & (i + 1), New Font("Arial", 8), 104, 642), "Seite " & (i + 1))
        Next
        For i = 0 To 5
            Dim a = Abschnitte(i)
            Assert.True(Steht(Seiten(i), a.Item1, Kopf, 100, 650), a.Item1)
            If i > 0 Then Assert.False(Steht(Seiten(i - 1), a.Item1, Kopf, 100, 650), a.Item1 & " auf der Seite davor")
            For j = 0 To a.Item2.Length - 1 Step 2
                Dim strCode = "*" & a.Item2(j) & "*", strName = a.Item2(j + 1)
                Dim Seite = If(i < 5, Seiten(i), Seiten.Skip(5).FirstOrDefault(Function(s) Steht(s, strName, Text, 100, 650)))
                Assert.True(Seite IsNot Nothing AndAlso Steht(Seite, strName, Text, 100, 650), strName)
                Assert.True(Steht(Seite, strCode, Strich, 590, 160), strCode & " als Strichcode")
                Assert.True(Steht(Seite, strCode, Text, 470, 280), strCode & " als Text")
            Next
        Next
    End Sub
#End Region

End Class
