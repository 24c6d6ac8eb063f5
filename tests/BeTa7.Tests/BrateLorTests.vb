Imports Xunit
Imports Microsoft.Win32
Imports BrateLor

''' <summary>
''' 002 BrateLor: Einstellungen in der Registry (clsBeTaRegistry), Texte und Sonderfunktionen aus den
''' Ressourcen, gespeicherter Demo-Zeitraum und das RFID-Lesegerät (Stand-in aus stubs/rfid).
''' Die Registry-Tests entfernen am Ende die Zweige, die sie geschrieben haben.
''' </summary>
Public Class BrateLorTests

    Private Const strRegPfad As String = "Software\VALLELIN\BeTa7"

    Private Sub RegistryAufraeumen(ParamArray strZweige() As String)
        For Each strZweig As String In strZweige
            Registry.CurrentUser.DeleteSubKeyTree(strRegPfad & "\" & strZweig, False)
        Next
    End Sub

#Region "Registry"
    <Fact>
    Public Sub RegSchreiben_kommt_mit_RegLesen_in_neuer_Instanz_zurueck()
        Dim e As New clsBeTaEinstellungen
        e.Sprache = 2
        e.BeTaBenutzung = cENUM_BeTa_Benutzung.AnzeigeStandort
        e.RFIDModus = True
        e.KontrollfensterAutoZeitMaus = 45
        e.DBVersion = New clsVersionsNummer(7, 3)
        e.LetztesDatum = New Date(2024, 5, 17, 13, 45, 10)
        e.KorrekturDatumEnde = New Date(2024, 6, 30)
        e.AuswertungSTKategorieSpalte = 4
        e.ReihenfolgeTagebuch.Rauf(3)
        e.ReihenfolgeTagebuch.Sichtbar(5) = False
        e.UCOBreite = 333
        e.PersonalTreeStatus = {New clsTreeStatus With {.Key = "1001", .Status = True}, Nothing, New clsTreeStatus With {.Key = "G|7", .Status = False}}
        Try
            Dim Speichern As New clsBeTaRegistry
            Speichern.Einstellungen = e
            Speichern.Hauptfenster = True
            Speichern.Eingabefenster = True
            Speichern.Korrekturfenster = True
            Speichern.Auswertungsfenster = True
            Speichern.RegSchreiben()

            'das Hauptfenster speichert danach nur seine eigenen Werte
            Dim Hauptfenster As New clsBeTaRegistry
            Hauptfenster.Einstellungen = New clsBeTaEinstellungen With {.Sprache = 1}
            Hauptfenster.Hauptfenster = True
            Hauptfenster.RegSchreiben()

            Dim Lesen As New clsBeTaRegistry
            Lesen.RegLesen(False)
            Dim g As clsBeTaEinstellungen = Lesen.Einstellungen
            Assert.NotSame(e, g)
            Assert.Equal(1, g.Sprache)
            Assert.Equal(2, g.BeTaBenutzung)
            Assert.False(g.RFIDModus)
            Assert.Null(g.DBVersion)
            Assert.Equal(e.LetztesDatum, g.LetztesDatum)
            Assert.Equal(e.KorrekturDatumEnde, g.KorrekturDatumEnde)
            Assert.Equal(Date.MinValue, g.KorrekturDatumAnfang)
            Assert.Equal(4, g.AuswertungSTKategorieSpalte)
            Assert.Equal({1, 3, 2, 4, 5, 6, 7, 8}, Enumerable.Range(1, 8).Select(Function(i) g.ReihenfolgeTagebuch.Stelle(i)).ToArray())
            Assert.False(g.ReihenfolgeTagebuch.Sichtbar(5))
            Assert.Equal(333, g.UCOBreite)
            Assert.Equal(450, g.UCOBreiteTouchScreen)
            Assert.Equal(3, g.PersonalTreeStatus.Length)
            Assert.Null(g.PersonalTreeStatus(1))
            Assert.Equal("G|7", g.PersonalTreeStatus(2).Key)
            Assert.True(g.PersonalTreeStatus(0).Status)
            Assert.Null(g.KulturTreeStatus)
            Assert.False(g.DemoModus)
        Finally
            RegistryAufraeumen("Einstellungen", "Eingabe", "Korrektur", "Auswertung", "Kategorien")
        End Try
    End Sub

    <Fact>
    Public Sub Abgelaufener_Demo_Zeitraum_wird_als_abgelaufen_gelesen()
        Dim Zusatz As New clsZusatz
        Dim strVSKey As String = New clsBeTaEinstellungen().VSKey
        Try
            Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Demo")
                Zweig.SetValue("DemoModus", "True")
                Zweig.SetValue("DemoDauer", "30")
                Zweig.SetValue("DemoDatum", Zusatz.DatumVerschluesseln(Zusatz.MySQLDate(Today.AddDays(-45)), strVSKey))
            End Using
            Dim Reg As New clsBeTaRegistry
            Reg.RegLesen(False)
            Assert.True(Reg.Einstellungen.DemoModus)
            Assert.Equal(Today.AddDays(-45), Reg.Einstellungen.DemoDatum)
            Assert.True(DateAdd("d", Reg.Einstellungen.DemoDauer, Reg.Einstellungen.DemoDatum) < Now)

            'ein unlesbares Datum verlängert nichts
            Registry.CurrentUser.CreateSubKey(strRegPfad & "\Demo").SetValue("DemoDatum", "2099-01-01")
            Reg.RegLesen(False)
            Assert.True(DateAdd("d", Reg.Einstellungen.DemoDauer, Reg.Einstellungen.DemoDatum) < Now)
        Finally
            RegistryAufraeumen("Demo")
        End Try
    End Sub
#End Region

#Region "Ressourcen"
    <Fact>
    Public Sub Kategorienamen_kommen_aus_den_Ressourcen()
        Dim e As New clsBeTaEinstellungen
        Assert.Equal({"Personal", "Kulturen", "Standorte", "Tätigkeiten", "Material", "Datum", "Bemerkungen", "Zeitdauer"},
                     Enumerable.Range(1, 8).Select(Function(i) e.ReihenfolgeTagebuch.NameNachStelle(i)).ToArray())
    End Sub

    ''' <summary>
    ''' Jede Sprachliste wird gelesen (auch in einer Kultur mit Dezimalpunkt) und jeder Barcode fällt
    ''' in einen Zweig von mdlBarcode.BarcodeVerarbeitung (005), der ihn so behandelt, wie er heißt.
    ''' </summary>
    <Theory>
    <InlineData("de-DE")>
    <InlineData("en-US")>
    <InlineData("es-ES")>
    Public Sub Sonderfunktionen_werden_gelesen_und_erkannt(strKultur As String)
        Dim KulturAlt As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim Liste As clsSonderfunktionen
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(strKultur)
            Liste = New clsSonderfunktionenListe().Sonderfunktionen
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = KulturAlt
        End Try

        Dim Tabelle As New DataTable
        Tabelle.Columns.Add("Barcode", GetType(String))
        Dim Arten As New List(Of String)
        For i As Integer = 1 To Liste.AnzahlSonderfunktionen
            Tabelle.Rows.Add(Liste(i).Barcode)
        Next
        For i As Integer = 1 To Liste.AnzahlSonderfunktionen
            Dim sf As clsSonderfunktion = Liste(i)
            Assert.Matches("^9\d{5}$", sf.Barcode)
            Assert.Single(Tabelle.Select("Barcode = " & CInt(sf.Barcode)))
            If sf.Barcode.StartsWith("999") Then
                'Zeitdauer in Stunden: unter 1 in Minuten (5er-Schritte), sonst ganze Stunden
                Assert.Equal(CInt(sf.Barcode.Substring(3)) / 60, sf.Zeitwert, 6)
                Assert.True(If(sf.Zeitwert < 1, CInt(60 * sf.Zeitwert) Mod 5 = 0, sf.Zeitwert = Int(sf.Zeitwert)))
                Arten.Add("Zeit")
            ElseIf sf.Barcode.StartsWith("98") Then
                Arten.Add("Datum" & Right(sf.Barcode, 2))
            ElseIf sf.Barcode.StartsWith("97") Then
                Arten.Add("Ziffer" & Right(sf.Barcode, 4))
            Else
                Arten.Add("Funktion" & Right(sf.Barcode, 5))
            End If
        Next
        'jeder Code, den mdlBarcode kennt, genau einmal (Zeitdauern: 15/30/45 Minuten, 1 bis 10 Stunden)
        Dim Erwartet As New List(Of String)(Enumerable.Repeat("Zeit", 13))
        Erwartet.AddRange(Enumerable.Range(1, 5).Select(Function(n) "Datum0" & n))
        Erwartet.AddRange(Enumerable.Range(0, 15).Concat({100}).Select(Function(n) "Ziffer" & n.ToString("0000")))
        Erwartet.AddRange(Enumerable.Range(10001, 8).Select(Function(n) "Funktion" & n))
        Erwartet.Sort()
        Arten.Sort()
        Assert.Equal(Erwartet, Arten)
    End Sub
#End Region

#Region "RFID"
    ''' <summary>
    ''' Schreibt eine Personal-ID auf die Karte (Datei des Stand-ins) und liest sie über den
    ''' Hintergrundprozess von clsRFID_GIS wieder, wie die Eingabefenster es tun.
    ''' </summary>
    <Fact>
    Public Sub RFID_Schreiben_und_Lesen_ueber_den_Hintergrundprozess()
        Dim strTag As String = IO.Path.GetTempFileName()
        Dim KontextAlt As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        IO.File.WriteAllBytes(strTag, {&H12, &H34, &H56, &H78})
        Environment.SetEnvironmentVariable("BETA7_RFID_TAG", strTag)
        Try
            Dim RFID As New clsRFID_GIS
            Assert.True(RFID.RFID_Schreiben("2024051712345678"))

            Dim strGelesen As String = Nothing
            Dim Fertig As New Threading.ManualResetEvent(False)
            AddHandler RFID.received, Sub(e As clsRecieveEventArgs)
                                          strGelesen = e.ReceivedText
                                          Fertig.Set()
                                      End Sub
            AddHandler RFID.Abbruch, Sub() Fertig.Set()
            'Ereignisse des Hintergrundprozesses auf dem Threadpool, nicht auf diesem (wartenden) Thread
            Threading.SynchronizationContext.SetSynchronizationContext(New Threading.SynchronizationContext)
            RFID.Auto_Lesen_Starten(False)
            Assert.True(Fertig.WaitOne(15000))
            Assert.Equal("2024051712345678", strGelesen.Trim())
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(KontextAlt)
            Environment.SetEnvironmentVariable("BETA7_RFID_TAG", Nothing)
            IO.File.Delete(strTag)
        End Try
    End Sub
#End Region

End Class
