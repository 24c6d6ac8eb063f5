Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Microsoft.Win32
Imports BrateLor
Imports BeTa7
Imports Texte = BeTa7.My.Resources.TexteAllgemein

''' <summary>
''' 001 BeTa7, das Programm: Start über das Startbild ins Hauptfenster, Demo-Prüfung, Beenden,
''' F9, Sprache, Hilfe-Menü, Fenster-/Auswertungen-Menü und der Dialog Einstellungen > Optionen.
''' Jeder Test startet das Programm wie der Benutzer (frmStart) mit der Testdatenbank auf diesem
''' Rechner; die Registry-Werte unter HKCU\Software\VALLELIN\BeTa7 werden vorher gesichert und am Ende
''' zurückgeschrieben. Meldungen (MsgBox) beantwortet ein Timer, der auch die modalen Dialoge bedient.
''' </summary>
Public Class ProgrammTests
    Implements IDisposable

    Private Const strRegPfad As String = "Software\VALLELIN\BeTa7"
    Private Const strDB As String = "t_programm"
    Private Gesichert As New List(Of Tuple(Of String, String, Object))
    Private Meldungen As New List(Of String)

#Region "Umgebung"
    'im Kindprozess (eigenes HOME) bleibt die Registry, wie sie ist: sie trägt den Zustand über den Neustart
    Private blnKind As Boolean = Environment.GetEnvironmentVariable("BETA7_KINDTEST") <> ""

    Public Sub New()
        If Not blnKind Then
            RegistrySichern(strRegPfad)
            RegistryLeeren(strRegPfad)
        End If
        DB_Schliessen()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Zentralform IsNot Nothing AndAlso Not Zentralform.IsDisposed Then
            Bedienen(Sub() Zentralform.Close(), DialogResult.OK)
        End If
        Zentralform = Nothing
        DB_Schliessen()
        If blnKind Then Exit Sub
        RegistryLeeren(strRegPfad)
        For Each w In Gesichert
            Registry.CurrentUser.CreateSubKey(w.Item1).SetValue(w.Item2, w.Item3)
        Next
    End Sub

    Private Sub RegistrySichern(strPfad As String)
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(strPfad)
            If k Is Nothing Then Exit Sub
            For Each n As String In k.GetValueNames() : Gesichert.Add(Tuple.Create(strPfad, n, k.GetValue(n))) : Next
            For Each s As String In k.GetSubKeyNames() : RegistrySichern(strPfad & "\" & s) : Next
        End Using
    End Sub

    ''' <summary>Löscht alle Werte unter strPfad; die Schlüssel bleiben (Mono schreibt in gelöschte Schlüssel nicht mehr).</summary>
    Private Sub RegistryLeeren(strPfad As String)
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(strPfad, True)
            If k Is Nothing Then Exit Sub
            For Each n As String In k.GetValueNames() : k.DeleteValue(n) : Next
            For Each s As String In k.GetSubKeyNames() : RegistryLeeren(strPfad & "\" & s) : Next
        End Using
    End Sub

    ''' <summary>Die Datenbank-Einstellungen, wie mdlRegistry sie liest: der Testserver, Betrieb strDatenbank.</summary>
    Private Sub DBEinstellungen(strDatenbank As String)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Datenbank")
            k.SetValue("intDBArt", "1") : k.SetValue("strServer", DBServer) : k.SetValue("strPort", CStr(DBPort))
            k.SetValue("strUser", DBUser) : k.SetValue("strPasswort", DBPasswort) : k.SetValue("strDatenbank", strDatenbank)
        End Using
    End Sub

    ''' <summary>
    ''' Führt aktion aus. Solange sie läuft, beantwortet ein Timer jede Meldung mit antwort (der Text
    ''' landet in Meldungen) und ruft für jedes neu geöffnete modale Fenster einmal bediener auf.
    ''' </summary>
    Private Sub Bedienen(aktion As Action, antwort As DialogResult, Optional bediener As Action(Of Form) = Nothing)
        Dim erledigt As New HashSet(Of Form)
        Dim Fehler As Exception = Nothing
        'zwei Timer: der Bediener kann selbst Meldungen auslösen, die dann der erste beantwortet
        Dim tMeldung As New Timer With {.Interval = 100}
        Dim tDialog As New Timer With {.Interval = 100}
        AddHandler tMeldung.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible OrElse Not erledigt.Add(f) Then Continue For
                                          Dim strText As String = Meldungstext(f)
                                          Meldungen.Add(strText)
                                          Dim strDatei As String = Environment.GetEnvironmentVariable("BETA7_KINDAUSGABE")
                                          If strDatei <> "" Then File.AppendAllText(strDatei, strText & vbLf)
                                          f.DialogResult = antwort
                                      Next
                                  End Sub
        AddHandler tDialog.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If f.GetType().Name = "MessageBoxForm" OrElse Not f.Visible OrElse Not f.Modal OrElse bediener Is Nothing OrElse Not erledigt.Add(f) Then Continue For
                                         'ein Fehler im Bediener schließt den Dialog und kommt nach aktion zurück
                                         Try
                                             bediener(f)
                                         Catch ex As Exception
                                             If Fehler Is Nothing Then Fehler = ex
                                             f.Close()
                                         End Try
                                     Next
                                 End Sub
        tMeldung.Start()
        tDialog.Start()
        Try
            aktion()
        Finally
            tMeldung.Dispose()
            tDialog.Dispose()
        End Try
        If Fehler IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Fehler).Throw()
    End Sub

    ''' <summary>Startet das Programm über frmStart und klickt auf das Startbild; gibt das Hauptfenster zurück.</summary>
    Private Function ProgrammStarten(Optional antwort As DialogResult = DialogResult.OK) As frmZentral
        Dim Start As New frmStart
        Bedienen(Sub() Start.Show(), antwort)
        Bedienen(Sub() Klicken(Start.picCover), antwort)
        Application.DoEvents()
        Assert.True(Start.IsDisposed)
        Return Zentralform
    End Function

    Private Sub Klicken(c As Control)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
    End Sub

    ''' <summary>Öffnet Einstellungen > Optionen und ruft bediener mit dem offenen Dialog auf.</summary>
    Private Sub OptionenBedienen(bediener As Action(Of frmEinstellungen), Optional antwort As DialogResult = DialogResult.OK)
        Bedienen(Sub() Zentralform.OptionenToolStripMenuItem.PerformClick(), antwort,
                 Sub(f)
                     If TypeOf f Is frmEinstellungen Then bediener(CType(f, frmEinstellungen))
                 End Sub)
    End Sub

    ''' <summary>Fokussiert ein Steuerelement wie ein Klick des Benutzers (die Handler prüfen Focused).</summary>
    Private Sub Fokus(c As Control)
        c.Parent.BringToFront()
        c.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>Die weiße Abdeckung der Admin-Abfrage (im Code erzeugtes Panel).</summary>
    Private Function Abdeckung(d As frmEinstellungen) As Control
        Return d.Controls.Cast(Of Control).First(Function(c) c.GetType() Is GetType(Panel))
    End Function

    ''' <summary>
    ''' Derselbe Runner als eigener Prozess, nur für die Methode strMethode, mit eigenem HOME (eigene
    ''' Registry); BETA7_KINDTEST = strKind schaltet die Kind-Hälfte ein, Meldungen gehen nach strAusgabe.
    ''' </summary>
    Private Function Kindprozess(strMethode As String, strKind As String, strHome As String, strAusgabe As String) As ProcessStartInfo
        Dim psi As New ProcessStartInfo("mono", """" & Assembly.GetEntryAssembly().Location & """ """ & GetType(ProgrammTests).Assembly.Location &
                                        """ -method BeTa7.Tests.ProgrammTests." & strMethode & " -noappdomain -parallel none")
        psi.UseShellExecute = False
        psi.EnvironmentVariables("HOME") = strHome
        psi.EnvironmentVariables("BETA7_KINDTEST") = strKind
        psi.EnvironmentVariables("BETA7_KINDAUSGABE") = strAusgabe
        Return psi
    End Function
#End Region

#Region "Programmstart, Demo, Beenden"
    <Fact>
    Public Sub Start_Startbild_dann_Hauptfenster_mit_Menues_und_letzter_Groesse()
        DBEinstellungen("")
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\MDI")
            k.SetValue("Hoehe", "600") : k.SetValue("Breite", "800") : k.SetValue("Links", "20") : k.SetValue("Oben", "30") : k.SetValue("Status", "0")
        End Using
        Dim Start As New frmStart
        Bedienen(Sub() Start.Show(), DialogResult.OK)
        Assert.Equal(New Size(480, 480), Start.picCover.Image.Size)
        Assert.False(Start.Region.IsVisible(1, 1))                 'abgerundete Ecke
        Assert.Null(Zentralform)
        'nach 3 s öffnet der Timer das Hauptfenster
        Dim Ende As Date = Now.AddSeconds(6)
        While Zentralform Is Nothing AndAlso Now < Ende
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.True(Start.IsDisposed)
        Assert.True(Zentralform.IsMdiContainer And Zentralform.Visible)
        Assert.Equal("BeTa7", Zentralform.Text)
        Assert.Equal(New Rectangle(20, 30, 800, 600), Zentralform.Bounds)
        Assert.Equal({"&Programm", "&Fenster", "&Auswertungen", "&Einstellungen", "&Hilfe"},
                     Zentralform.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
        For Each m As ToolStripMenuItem In Zentralform.MenuStrip1.Items
            For Each i As ToolStripItem In m.DropDownItems
                Assert.True(TypeOf i Is ToolStripSeparator OrElse i.Text <> "", i.Name)
            Next
        Next
        'ohne Warten: ein Klick auf das Startbild
        Zentralform.Close()
        DB_Schliessen()
        Assert.NotNull(ProgrammStarten())
    End Sub

    <Fact>
    Public Sub Demo_laufender_Zeitraum_nennt_das_Ende_beim_Start()
        DBEinstellungen("")
        DemoSchreiben(Today.AddDays(-10), 30)
        ProgrammStarten()
        Dim strEnde As String = CStr(DateAdd("d", 30, Today.AddDays(-10)))
        Assert.Equal(Texte.strStartDemoTextOK & " " & strEnde & " !", Meldungen.Single())
        Assert.True(Zentralform.Visible)
        'Hilfe > Infos über BeTa zeigt dasselbe Ende
        Dim strDemo As String = ""
        Bedienen(Sub() Zentralform.InfosÜberBeTaTest3ToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     strDemo = CType(f, frmInfos).lblDemoVersion.Text
                     CType(f, frmInfos).cmdOK.PerformClick()
                 End Sub)
        Assert.Equal(Texte.strInfoDemoText & " " & strEnde & " !", strDemo)
    End Sub

    Private Sub DemoSchreiben(datDemo As Date, intDauer As Integer)
        Dim Zusatz As New clsZusatz
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Demo")
            k.SetValue("DemoModus", "True") : k.SetValue("DemoDauer", CStr(intDauer))
            k.SetValue("DemoDatum", Zusatz.DatumVerschluesseln(Zusatz.MySQLDate(datDemo), New clsBeTaEinstellungen().VSKey))
        End Using
    End Sub

    ''' <summary>
    ''' Ein abgelaufener Demo-Zeitraum beendet das Programm am Startbild (End). Das läuft in einem
    ''' eigenen Prozess (derselbe Runner, nur Kind_Demo_abgelaufen, eigenes HOME für die Registry).
    ''' </summary>
    <Fact>
    Public Sub Demo_abgelaufener_Zeitraum_beendet_das_Programm_am_Startbild()
        Dim strHome As String = Path.Combine(Path.GetTempPath(), "t_beta7_demo_" & Guid.NewGuid().ToString("N"))
        Dim strAusgabe As String = Path.Combine(strHome, "ausgabe.txt")
        Directory.CreateDirectory(strHome)
        Try
            Dim psi As ProcessStartInfo = Kindprozess("Kind_Demo_abgelaufen", "demo", strHome, strAusgabe)
            psi.RedirectStandardOutput = True
            Using p As Process = Process.Start(psi)
                Dim strLog As String = p.StandardOutput.ReadToEnd()
                Assert.True(p.WaitForExit(120000))
                Dim strMeldungen As String = File.ReadAllText(strAusgabe)
                Assert.Contains(Texte.strStartDemoTextKO, strMeldungen)
                Assert.DoesNotContain("WEITER", strMeldungen)
                Assert.DoesNotContain("Total:", strLog)             'der Runner kam nicht bis zu seiner Zusammenfassung
            End Using
        Finally
            Directory.Delete(strHome, True)
        End Try
    End Sub

    ''' <summary>Kindprozess-Hälfte des Tests oben; ohne BETA7_KINDTEST wird sie übersprungen.</summary>
    <KindFact>
    Public Sub Kind_Demo_abgelaufen()
        If Environment.GetEnvironmentVariable("BETA7_KINDTEST") <> "demo" Then Exit Sub
        DBEinstellungen("")
        DemoSchreiben(Today.AddDays(-45), 30)
        Bedienen(Sub() Call New frmStart().Show(), DialogResult.OK)
        File.AppendAllText(Environment.GetEnvironmentVariable("BETA7_KINDAUSGABE"), "WEITER" & vbLf)
    End Sub

    <Fact>
    Public Sub Beenden_speichert_Fenster_und_Datenbank_und_der_naechste_Start_stellt_sie_her()
        NeuerTestBetrieb(strDB, "Gärtnerei Test").DBSchliessen()
        Try
            DBEinstellungen(strDB)
            ProgrammStarten()
            Assert.Equal("BeTa7 - Gärtnerei Test", Zentralform.Text)
            Zentralform.Bounds = New Rectangle(40, 50, 900, 640)
            Bedienen(Sub() Zentralform.BeendenToolStripMenuItem.PerformClick(), DialogResult.OK)
            Assert.True(Zentralform.IsDisposed)
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\MDI")
                Assert.Equal({"640", "900", "40", "50", "0"}, {"Hoehe", "Breite", "Links", "Oben", "Status"}.Select(Function(n) CStr(k.GetValue(n))).ToArray())
            End Using
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Datenbank")
                Assert.Equal(strDB, k.GetValue("strDatenbank"))
                Assert.Equal(DBServer, k.GetValue("strServer"))
            End Using
            'nächster Start: gleiche Größe, gleicher Betrieb
            DB_Schliessen()
            ProgrammStarten()
            Assert.Equal(New Rectangle(40, 50, 900, 640), Zentralform.Bounds)
            Assert.Equal("BeTa7 - Gärtnerei Test", Zentralform.Text)
        Finally
            TestBetriebLoeschen(strDB)
        End Try
    End Sub

    <Fact>
    Public Sub F9_schaltet_den_Debug_Modus_mit_Meldung()
        DBEinstellungen("")
        ProgrammStarten()
        Dim Taste As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        Bedienen(Sub() Taste.Invoke(Zentralform, {New KeyEventArgs(Keys.F9)}), DialogResult.OK)
        Assert.True(BeTaEinstellungen.DebugModus)
        Bedienen(Sub() Taste.Invoke(Zentralform, {New KeyEventArgs(Keys.F9)}), DialogResult.OK)
        Assert.False(BeTaEinstellungen.DebugModus)
        Assert.Equal({"DebugMode: On", "DebugMode: Off"}, Meldungen.ToArray())
    End Sub
#End Region

#Region "Sprache, Hilfe"
    ''' <summary>
    ''' Sprache > Español fragt, speichert und startet neu (Application.Restart startet denselben Runner
    ''' noch einmal); der neue Start läuft auf Spanisch. Beides in einem eigenen Prozess mit eigenem HOME.
    ''' </summary>
    <Fact>
    Public Sub Sprache_fragt_speichert_startet_neu_und_der_neue_Start_nutzt_sie()
        DBEinstellungen("")
        ProgrammStarten()
        Bedienen(Sub() Zentralform.SpanischToolStripMenuItem.PerformClick(), DialogResult.Cancel)
        Assert.Equal(Texte.strMeldungSprachenwechsel, Meldungen.Single())
        Assert.Equal(0, BeTaEinstellungen.Sprache)
        Assert.True(Zentralform.AutomatischToolStripMenuItem.Checked)

        Dim strHome As String = Path.Combine(Path.GetTempPath(), "t_beta7_sprache_" & Guid.NewGuid().ToString("N"))
        Dim strAusgabe As String = Path.Combine(strHome, "ausgabe.txt")
        Directory.CreateDirectory(strHome)
        Try
            Process.Start(Kindprozess("Kind_Sprache", "sprache", strHome, strAusgabe)).WaitForExit(120000)
            'der neu gestartete Runner schreibt die Kultur seines Hauptfensters
            Dim Ende As Date = Now.AddSeconds(120)
            While Not (File.Exists(strAusgabe) AndAlso File.ReadAllText(strAusgabe).Contains("KULTUR")) AndAlso Now < Ende
                Threading.Thread.Sleep(500)
            End While
            Dim strText As String = File.ReadAllText(strAusgabe)
            Assert.Contains(Texte.strMeldungSprachenwechsel, strText)
            Assert.Matches("KULTUR es(-ES)? 3 True", strText)
        Finally
            Threading.Thread.Sleep(2000)
            Directory.Delete(strHome, True)
        End Try
    End Sub

    ''' <summary>Kindprozess-Hälfte des Tests oben; ohne BETA7_KINDTEST wird sie übersprungen.</summary>
    <KindFact>
    Public Sub Kind_Sprache()
        If Environment.GetEnvironmentVariable("BETA7_KINDTEST") <> "sprache" Then Exit Sub
        'höchstens ein Neustart, auch wenn die Sprache nicht gespeichert würde
        Dim strAusgabe As String = Environment.GetEnvironmentVariable("BETA7_KINDAUSGABE")
        File.AppendAllText(strAusgabe, "START" & vbLf)
        If File.ReadAllLines(strAusgabe).Count(Function(z) z = "START") > 2 Then Exit Sub
        Dim Reg As New clsBeTaRegistry
        Reg.RegLesen(False)
        If Reg.Einstellungen.Sprache <> 3 Then
            DBEinstellungen("")
            ProgrammStarten()
            'Monos Registry schreibt sonst erst nach dem Neustart auf die Platte
            AddHandler Zentralform.FormClosing, Sub()
                                                    Registry.CurrentUser.OpenSubKey(strRegPfad & "\Einstellungen").Flush()
                                                End Sub
            Bedienen(Sub() Zentralform.SpanischToolStripMenuItem.PerformClick(), DialogResult.OK)
        Else
            ProgrammStarten()
            File.AppendAllText(strAusgabe, "KULTUR " & Threading.Thread.CurrentThread.CurrentUICulture.Name & " " & BeTaEinstellungen.Sprache & " " & Zentralform.SpanischToolStripMenuItem.Checked & vbLf)
            Zentralform.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sprache Deutsch, English, Español: das Hauptmenü und je ein Text aus TexteAllgemein jedes Teils
    ''' kommen in dieser Sprache (Satellitenassemblys en/ und es/).
    ''' </summary>
    <Fact>
    Public Sub Sprache_zeigt_Menues_und_Texte_aller_Teile_in_dieser_Sprache()
        Dim Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim UIKultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Dim Erwartet As New Dictionary(Of Integer, String()) From {
            {1, {"&Programm", "&Fenster", "&Auswertungen", "&Einstellungen", "&Hilfe", "Seite", "Standorte", "Ende", "Es besteht keine Verbindung zur Datenbank.", "Anmelden", "Bitte warten ...", "Bemerkungen"}},
            {2, {"&Program", "&Window", "&Evaluations", "&Settings", "&Help", "Page", "Locations", "End", "There is no connection to the database.", "Log in", "Please wait ...", "Remarks"}},
            {3, {"&Programa", "&Ventana", "&Evaluaciones", "&Configuración", "&Ayuda", "Página", "Ubicaciones", "Fin", "No hay conexión con la base de datos.", "Iniciar sesión", "Espere, por favor ...", "Observaciones"}}}
        DBEinstellungen("")
        Try
            For Each Sprache In Erwartet
                Registry.CurrentUser.CreateSubKey(strRegPfad & "\Einstellungen").SetValue("Sprache", CStr(Sprache.Key))
                ProgrammStarten()
                Dim Gezeigt As IEnumerable(Of String) = Zentralform.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).Concat(
                    {Texte.strDruckenSeite, BrateLor.My.Resources.TexteAllgemein.StandorteName, PelriRio.My.Resources.TexteAllgemein.strEnde,
                     BeTa7_DB_Connector.My.Resources.TexteAllgemein.strHinweisKeineDBVerbindung, BeTaClassLibrary01.My.Resources.TexteAllgemein.butAdminLogIn,
                     Tabelle.My.Resources.TexteAllgemein.strBitteWarten, BeTa_ClassLibrary02.My.Resources.TexteAllgemein.BemerkungenName})
                Assert.Equal(Sprache.Value, Gezeigt.ToArray())
                Bedienen(Sub() Zentralform.Close(), DialogResult.OK)
                DB_Schliessen()
            Next
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Kultur
            Threading.Thread.CurrentThread.CurrentUICulture = UIKultur
        End Try
    End Sub

    <Fact>
    Public Sub Infos_zeigt_die_Version_und_Hilfe_Updates_nennen_ihre_Adresse()
        DBEinstellungen("")
        ProgrammStarten()
        Dim strVersion As String = Nothing, strDemo As String = Nothing
        Bedienen(Sub() Zentralform.InfosÜberBeTaTest3ToolStripMenuItem.PerformClick(), DialogResult.OK,
                 Sub(f)
                     strVersion = CType(f, frmInfos).lblVersion.Text
                     strDemo = CType(f, frmInfos).lblDemoVersion.Text
                     CType(f, frmInfos).cmdOK.PerformClick()
                 End Sub)
        'frmStart nimmt die Version aus My.Application.Info (im Test die des Runners)
        Assert.Matches("^\d+\.\d+\.\d+$", strVersion)
        Assert.Equal(strProgrammVersion, strVersion)
        Assert.Equal("", strDemo)
        'Process.Start(Adresse) gibt die Adresse an das System; unter Mono ohne Browser kommt die
        'Meldung des Programms mit der Adresse zurück
        Bedienen(Sub() Zentralform.HilfwToolStripMenuItem.PerformClick(), DialogResult.OK)
        Bedienen(Sub() Zentralform.AufUpdatesÜberprüfenToolStripMenuItem.PerformClick(), DialogResult.OK)
        Assert.Equal(2, Meldungen.Count)
        Assert.Contains("http://hilfe.example", Meldungen(0))
        Assert.Contains("http://update.example/update.html", Meldungen(1))
    End Sub
#End Region

#Region "Fenster und Auswertungen"
    <Fact>
    Public Sub Fenster_und_Auswertungen_ohne_Betrieb_melden_es_mit_Betrieb_oeffnen_sie()
        DBEinstellungen("")
        ProgrammStarten()
        Dim z As frmZentral = Zentralform
        Dim Brauchen As ToolStripMenuItem() = {z.TätigkeitseingabeMitBarcodeleserToolStripMenuItem, z.TätigkeitseingabeMitMaus,
            z.KorekturVonTätigkeitseingabenToolStripMenuItem, z.StammdatenverwaltungToolStripMenuItem,
            z.ÜbersichtTagebuchdatenToolStripMenuItem, z.StatistikTätigkeitenToolStripMenuItem}
        For Each m In Brauchen
            Bedienen(Sub() m.PerformClick(), DialogResult.OK)
        Next
        Assert.Equal(Brauchen.Length, Meldungen.Count)
        Assert.All(Meldungen, Sub(s) Assert.Equal(Texte.HinweisKeinBetriebGeoeffnet, s))
        Assert.Empty(z.MdiChildren)

        NeuerTestBetrieb(strDB).DBSchliessen()
        Try
            strDatenbank = strDB
            z.DatenbankVerbindungenHerstellen(True)
            Dim Fenster As New Dictionary(Of ToolStripMenuItem, String) From {
                {z.TätigkeitseingabeMitBarcodeleserToolStripMenuItem, "DatenEingabeBL"}, {z.TätigkeitseingabeMitMaus, "DatenEingabeDD"},
                {z.TätigkeitseingabeMitFingerTouchscreenToolStripMenuItem, "DatenEingabeDD"}, {z.MitBarcodeleserToolStripMenuItem, "DatenEingabePBL"},
                {z.PerDragDropToolStripMenuItem, "DatenEingabePDD"}, {z.KorekturVonTätigkeitseingabenToolStripMenuItem, "DatenKorrekturTK"},
                {z.StammdatenverwaltungToolStripMenuItem, "Stammdaten"}, {z.ÜbersichtTagebuchdatenToolStripMenuItem, "DatenAuswertungTB"},
                {z.StatistikTätigkeitenToolStripMenuItem, "DatenAuswertungST"}}
            For Each f In Fenster
                Bedienen(Sub() f.Key.PerformClick(), DialogResult.OK)
                Application.DoEvents()
                Dim Offen As Form() = z.MdiChildren.Where(Function(c) c.Visible).ToArray()
                Assert.True(Offen.Length = 1 AndAlso Offen(0).Name = f.Value, f.Value)
                Assert.Equal(New Size(z.intInnenBreite, z.intInnenHoehe), Offen(0).Size)
            Next
        Finally
            TestBetriebLoeschen(strDB)
        End Try
    End Sub
#End Region

#Region "Einstellungen > Optionen"
    <Fact>
    Public Sub Optionen_zeigt_die_Werte_und_Abbrechen_aendert_nichts()
        NeuerTestBetrieb(strDB).DBSchliessen()
        Try
            Dim db = NeueVerbindung(strDB)
            db.SQLCommand("UPDATE system SET intBeTaBenutzung = 3 WHERE ID = 0")
            db.SQLCommand("UPDATE beta7 SET strNeuerNameKultur = 'Sorten' WHERE ID = 0")
            db.DBSchliessen()
            DBEinstellungen(strDB)
            ProgrammStarten()
            BeTaEinstellungen.Programmstart = 2
            BeTaEinstellungen.KontrollfensterAutoZeitMaus = 5
            Dim blnGeprueft As Boolean = False
            OptionenBedienen(Sub(d)
                                 Assert.False(Abdeckung(d).Visible)                 'ohne RFID keine Admin-Abfrage
                                 Assert.True(d.rbuModus3.Checked)
                                 Assert.True(d.rbuProgrammstartMaus.Checked)
                                 Assert.Equal("Sorten", d.txtKategorie2.Text)
                                 Assert.Equal(Texte.PersonalName, d.txtKategorie1.Text)
                                 Assert.Equal("5", d.cboKontrollFensterAutoZeitMaus.Text)
                                 Assert.Equal({DBServer, CStr(DBPort), strDB, DBUser}, {d.txtMySQLServerAdresse.Text, d.txtMySQLPort.Text, d.txtMySQLDatenbank.Text, d.txtMySQLBenutzernamen.Text})
                                 Fokus(d.txtKategorie2) : d.txtKategorie2.Text = "Anders"
                                 d.rbuModus1.Checked = True
                                 d.cmdAbbrechen.PerformClick()
                                 blnGeprueft = True
                             End Sub)
            Assert.True(blnGeprueft)
            Assert.Equal(3, BeTaEinstellungen.BeTaBenutzung)
            Assert.Equal("Sorten", KategorienDaten.KulturenName)
            Assert.Equal("3", Wert(strDB, "SELECT intBeTaBenutzung FROM system WHERE ID = 0"))
            Assert.Equal("Sorten", Wert(strDB, "SELECT strNeuerNameKultur FROM beta7 WHERE ID = 0"))
        Finally
            TestBetriebLoeschen(strDB)
        End Try
    End Sub

    <Fact>
    Public Sub Optionen_OK_speichert_alle_Seiten_und_der_naechste_Start_nutzt_sie()
        NeuerTestBetrieb(strDB).DBSchliessen()
        Try
            DBEinstellungen(strDB)
            ProgrammStarten()
            OptionenBedienen(Sub(d)
                                 Fokus(d.rbuModus4) : d.rbuModus4.Checked = True
                                 d.rbuProgrammstartMaus.Checked = True
                                 Fokus(d.txtKategorie1) : d.txtKategorie1.Text = "Mitarbeiter"
                                 Fokus(d.txtKategorie3) : d.txtKategorie3.Text = "Flächen"
                                 Fokus(d.txtKategorie5) : d.txtKategorie5.Text = ""
                                 Fokus(d.chkToolTipTreeview) : d.chkToolTipTreeview.Checked = True
                                 d.chkKontrollfensterZeigenBarcode.Checked = True
                                 d.chkKontrollfensterAutoSpeichernBarcode.Checked = True
                                 d.cboKontrollFensterAutoZeitBarcode.SelectedItem = "10"
                                 d.chkKontrollfensterZeigenMaus.Checked = True
                                 d.cboKontrollFensterAutoZeitMaus.Text = "sofort"     'getippter Text
                                 d.chkDatumSpeichern.Checked = True
                                 d.cmdOK.PerformClick()
                             End Sub)
            Assert.Empty(Meldungen)                                   'keine Frage nach einer DB-Änderung
            Assert.Equal("4", Wert(strDB, "SELECT intBeTaBenutzung FROM system WHERE ID = 0"))
            Assert.Equal("Mitarbeiter", Wert(strDB, "SELECT strNeuerNamePersonal FROM beta7 WHERE ID = 0"))
            Assert.Equal("Flächen", Wert(strDB, "SELECT strNeuerNameStandorte FROM beta7 WHERE ID = 0"))
            Assert.Equal("", Wert(strDB, "SELECT strNeuerNameErlaeuterungen FROM beta7 WHERE ID = 0"))
            Assert.Equal("Mitarbeiter", KategorienDaten.PersonalName)
            Assert.Equal(Texte.BemerkungenName, KategorienDaten.BemerkungenName)

            Dim Reg As New clsBeTaRegistry
            Reg.RegLesen(False)
            Dim e As clsBeTaEinstellungen = Reg.Einstellungen
            Assert.Equal({2, 1, 1, 1, 1, 10, 0, 1}, {e.Programmstart, -CInt(e.ToolTipTreeview), -CInt(e.KontrollfensterZeigenBarcode),
                         -CInt(e.KontrollfensterAutoSpeichernBarcode), -CInt(e.KontrollfensterZeigenMaus), e.KontrollfensterAutoZeitBarcode,
                         e.KontrollfensterAutoZeitMaus, -CInt(e.VerwendeLetztesDatum)})

            'nächster Start: Tätigkeitseingabe mit Maus öffnet sich
            Bedienen(Sub() Zentralform.Close(), DialogResult.OK)
            DB_Schliessen()
            ProgrammStarten()
            Assert.Equal("DatenEingabeDD", Zentralform.MdiChildren.Single().Name)
            Assert.Equal("Mitarbeiter", KategorienDaten.PersonalName)
            Assert.Equal(4, BeTaEinstellungen.BeTaBenutzung)
        Finally
            TestBetriebLoeschen(strDB)
        End Try
    End Sub

    <Fact>
    Public Sub Optionen_MySQL_Test_Wechsel_und_Passwort_des_Datenbankbenutzers()
        NeuerTestBetrieb(strDB).DBSchliessen()
        Dim db = NeueVerbindung("")
        db.SQLCommand("DROP USER IF EXISTS 't_beta7pw'@'%'")
        db.SQLCommand("CREATE USER 't_beta7pw'@'%' IDENTIFIED BY 'alt'")
        db.SQLCommand("GRANT ALL ON `" & strDB & "`.* TO 't_beta7pw'@'%'")
        Try
            DBEinstellungen("")
            ProgrammStarten()
            Assert.Equal("BeTa7", Zentralform.Text)
            OptionenBedienen(Sub(d)
                                 d.cmdVerbindungstest.PerformClick()
                                 Fokus(d.txtMySQLBenutzernamen) : d.txtMySQLBenutzernamen.Text = "t_beta7pw"
                                 Fokus(d.txtMySQLPasswort) : d.txtMySQLPasswort.Text = "alt"
                                 Fokus(d.txtMySQLDatenbank) : d.txtMySQLDatenbank.Text = strDB
                                 d.txtPasswortNeu.Text = "neu1" : d.txtPasswortNeuWdh.Text = "neu2"
                                 d.butDBPasswortAendern.PerformClick()
                                 d.txtPasswortNeuWdh.Text = "neu1"
                                 d.butDBPasswortAendern.PerformClick()
                                 Assert.Equal("neu1", d.txtMySQLPasswort.Text)
                                 d.cmdOK.PerformClick()
                             End Sub)
            Assert.Equal({Texte.strKonvBeTa7VerbindungOK, Texte.strDBPasswortAendernUngleich,
                          Texte.strDBPasswortAendernOK, Texte.strMeldungDBAenderung}, Meldungen.ToArray())
            'neu verbunden: Benutzer mit neuem Passwort, Betrieb geöffnet
            Assert.Equal({"t_beta7pw", "neu1", strDB}, {strUser, strPasswort, strDatenbank})
            Assert.Equal("BeTa7 - Testbetrieb", Zentralform.Text)
            Assert.True(blnDBVerbindungOK)
        Finally
            db.SQLCommand("DROP USER IF EXISTS 't_beta7pw'@'%'")
            db.DBSchliessen()
            TestBetriebLoeschen(strDB)
        End Try
    End Sub

    <Fact>
    Public Sub Optionen_ProdIS_fuellt_seine_Vorgaben_und_ProdIS_Start_fragt_nicht_nach_DB_Wechsel()
        DBEinstellungen("")
        ProgrammStarten()
        OptionenBedienen(Sub(d)
                             Fokus(d.chkProdis) : d.chkProdis.Checked = True
                             Assert.Equal({"203.0.113.215", "prodis_0_0057", "root"}, {d.txtMySQLServerAdresse.Text, d.txtMySQLDatenbank.Text, d.txtMySQLBenutzernamen.Text})
                             Assert.False(d.rbuDBSMySQL.Enabled)
                             Assert.Contains("ProdIS-Plant", d.lblUeberschriftDatenbankanbindung.Text)
                             'der Lauf zeigt auf diesen Rechner
                             Fokus(d.txtMySQLServerAdresse) : d.txtMySQLServerAdresse.Text = DBServer
                             d.txtMySQLDatenbank.Text = "" : d.txtMySQLBenutzernamen.Text = DBUser : d.txtMySQLPasswort.Text = DBPasswort
                             d.cmdOK.PerformClick()
                         End Sub)
        Assert.Equal(Texte.strMeldungDBAenderung, Meldungen.Single())
        Assert.True(BeTaEinstellungen.ProdisModus)
        Assert.False(Zentralform.StammdatenverwaltungToolStripMenuItem.Enabled)
        Assert.Equal(DBServer, strServer)
        'im ProdIS-Modus öffnen und mit OK schließen: keine Frage, keine neue Verbindung
        Meldungen.Clear()
        OptionenBedienen(Sub(d) d.cmdOK.PerformClick())
        Assert.Empty(Meldungen)
        Assert.Equal(DBServer, strServer)
    End Sub

    ''' <summary>
    ''' RFID-Seite mit dem Lesegerät-Stand-in (stubs/rfid, der Chip ist die Datei in BETA7_RFID_TAG):
    ''' einschalten (Warnung mit Ja), Karte für Bernd Huber codieren, OK; danach liest der Dialog
    ''' Bernds Karte und fragt nach Admin und Passwort: ein falsches schließt ihn, das richtige gibt
    ''' ihn frei; dann RFID wieder aus.
    ''' </summary>
    <Fact>
    Public Sub Optionen_RFID_einschalten_Karte_codieren_Admin_Passwort_und_ausschalten()
        NeuerTestBetrieb(strDB).DBSchliessen()
        Dim strChip As String = Path.GetTempFileName()
        File.WriteAllBytes(strChip, {&H12, &H34, &H56, &H78})
        Environment.SetEnvironmentVariable("BETA7_RFID_TAG", strChip)
        Try
            Dim db = NeueVerbindung(strDB)
            db.SQLCommand("INSERT INTO personal (ID, PersonalID, Name, Vorname, BeTaStatus, Passwort) VALUES " &
                          "('1001000000000000', 1001, 'Admin', 'Anna', 1, 'geheim'), ('1002000000000000', 1002, 'Huber', 'Bernd', 0, '')")
            db.DBSchliessen()
            DBEinstellungen(strDB)
            ProgrammStarten()
            OptionenBedienen(Sub(d)
                                 Fokus(d.chbRFIDAktiv) : d.chbRFIDAktiv.Checked = True
                                 Assert.True(d.grbRFID.Visible)
                                 d.cboRFIDPersonal.SelectedIndex = 2
                                 Assert.Equal("Bernd Huber", d.cboRFIDPersonal.Text)
                                 d.butKarteCodieren.PerformClick()
                                 d.cmdOK.PerformClick()
                             End Sub, DialogResult.Yes)
            Assert.Equal(Texte.strRFIDWarnung, Meldungen.Single())
            Assert.Equal("1", Wert(strDB, "SELECT intRFIDModus FROM system WHERE ID = 0"))
            For Each strPasswort As String In {"falsch", "geheim"}
                Dim blnOffen As Boolean
                OptionenBedienen(Sub(d)
                                     Dim Ende As Date = Now.AddSeconds(20)
                                     While Not Abdeckung(d).Controls.OfType(Of ComboBox).Any(Function(c) c.Items.Count = 2) AndAlso Now < Ende
                                         Application.DoEvents() : Threading.Thread.Sleep(50)
                                     End While
                                     Assert.Equal("Bernd Huber", d.lblRFIDEmpfang.Text)
                                     Assert.True(Abdeckung(d).Visible)
                                     Dim Admins As ComboBox = Abdeckung(d).Controls.OfType(Of ComboBox).Single()
                                     Assert.Equal("Anna Admin", Admins.Items(1).ToString())
                                     Admins.SelectedIndex = 1
                                     Abdeckung(d).Controls.OfType(Of TextBox).Single().Text = strPasswort
                                     Abdeckung(d).Controls.OfType(Of Button).Single().PerformClick()
                                     Application.DoEvents()
                                     blnOffen = d.Visible AndAlso Not Abdeckung(d).Visible
                                     If blnOffen Then
                                         Fokus(d.chbRFIDAktiv) : d.chbRFIDAktiv.Checked = False
                                         Assert.False(d.grbRFID.Visible)
                                         d.cmdOK.PerformClick()
                                     End If
                                 End Sub)
                Assert.Equal(strPasswort = "geheim", blnOffen)
            Next
            Assert.Equal("0", Wert(strDB, "SELECT intRFIDModus FROM system WHERE ID = 0"))
            Assert.False(BeTaEinstellungen.RFIDModus)
        Finally
            Environment.SetEnvironmentVariable("BETA7_RFID_TAG", Nothing)
            File.Delete(strChip)
            TestBetriebLoeschen(strDB)
        End Try
    End Sub
#End Region

End Class

''' <summary>Ein Test, der nur im Kindprozess läuft (BETA7_KINDTEST gesetzt); sonst wird er übersprungen.</summary>
Public Class KindFactAttribute
    Inherits FactAttribute

    Public Sub New()
        If Environment.GetEnvironmentVariable("BETA7_KINDTEST") Is Nothing Then Skip = "nur im Kindprozess"
    End Sub

End Class
