Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Tests der Datenbankschicht 004 (clsDB_Connector mit DBArt 1 gegen MariaDB, DBArt 3 über ADODB,
''' Datensicherung) und des Tabellen-Steuerelements 006 mit der Übergabe an Excel.
''' </summary>
Public Class DatenbankTabelleTests

#Region " Datenbank (004) "

    <Fact>
    Public Sub DBArt1_LadenBefehlAuswahl()
        Const strDB As String = "t_dbtab_art1"
        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung("")
        Try
            Assert.True(db.SQLCommand("DROP DATABASE IF EXISTS `" & strDB & "`; CREATE DATABASE `" & strDB & "`"))
            Assert.Contains(strDB, db.SQLCommand2("show databases").Split("|"c))

            db.Datenbank = strDB
            Assert.True(db.DBLaden())
            Assert.True(db.SQLCommand("CREATE TABLE werte (Nr INT, Text VARCHAR(20)); INSERT INTO werte VALUES (1, 'eins'), (2, 'zwei')"))
            Dim tab As DataTable = Nothing
            Assert.True(db.SQLSelect("Select * from werte Order By Nr", tab))
            Assert.Equal(2, tab.Rows.Count)
            Assert.Equal("zwei", tab.Rows(1)("Text"))
            ' ein Lesefehler (NULL in der ersten Spalte) gibt die Verbindung wieder frei
            Assert.Equal("", db.SQLCommand2("Select NULL"))
            Assert.True(db.SQLCommand("DELETE FROM werte WHERE Nr = 1"))
            db.DBSchliessen()
        Finally
            TestBetriebLoeschen(strDB)
        End Try
    End Sub

    <Fact>
    Public Sub DBLaden_FalschesPasswort_False()
        Dim db As New BeTa7_DB_Connector.clsDB_Connector
        db.DBArt = 1
        db.Server = DBServer
        db.Port = CStr(DBPort)
        db.User = DBUser
        db.Passwort = DBPasswort & "_falsch"

        Assert.False(db.DBLaden())
    End Sub

    ''' <summary>
    ''' "Betrieb öffnen" verbindet sich mit jeder Datenbank des Servers; eine Datenbank ohne Tabelle
    ''' system ist kein Betrieb und muss bleiben wie sie ist (keine Umbenennung durch DB_Update).
    ''' </summary>
    <Fact>
    Public Sub DBLaden_FremdeDatenbank_BleibtUnveraendert()
        Const strDB As String = "t_dbtab_fremd"
        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung("")
        Try
            Assert.True(db.SQLCommand("DROP DATABASE IF EXISTS `" & strDB & "`; CREATE DATABASE `" & strDB & "`; CREATE TABLE `" & strDB & "`.`Personal` (Nr INT)"))
            db.DBSchliessen()

            db = NeueVerbindung(strDB)
            Assert.Equal("Personal", db.SQLCommand2("show tables"))
            db.DBSchliessen()
        Finally
            TestBetriebLoeschen(strDB)
        End Try
    End Sub

    ''' <summary>
    ''' Eine Sicherung (DB_Backup) eines Betriebs, eingespielt wie beim Wiederherstellen und Kopieren
    ''' (001 frmBetriebWiederherstellen/frmBetriebKopieren), bringt alle Zeilen zurück.
    ''' </summary>
    <Fact>
    Public Sub DBBackup_EingespieltSindAlleZeilenZurueck()
        Const strQuelle As String = "t_dbtab_sicherung", strZiel As String = "t_dbtab_kopie"
        Dim strDatei As String = Path.Combine(Path.GetTempPath(), "t_dbtab_sicherung.bbu")
        Dim strTabellen() As String = {"system", "beta7", "personal", "kulturen", "standorte", "stdtaetigkeiten", "material", "units", "kulturstandorte", "taetigkeiten"}
        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeuerTestBetrieb(strQuelle)
        Try
            Assert.True(db.SQLCommand(
                "UPDATE system SET strNameBetrieb = 'Gärtnerei O''Brien';" &
                "INSERT INTO personal (PersonalID, Name, Vorname, Kuerzel, ID) VALUES (1001, 'Müller', 'Anna', 'muelleran', '2026121512000000000001');" &
                "INSERT INTO kulturen (KulturID, Kulturname, Kulturbeginn, Kulturende) VALUES (1001, 'Tomaten', '2026-03-01', '2026-10-31');" &
                "INSERT INTO standorte (StandortID, Standortname, Flaeche) VALUES (1001, 'Haus 1', 250);" &
                "INSERT INTO stdtaetigkeiten (StdTaetigkeitID, Taetigkeiten) VALUES (1001, 'Ernten');" &
                "INSERT INTO units (UnitID, UnitName, UnitKuerzel) VALUES (1001, 'Kilogramm', 'kg');" &
                "INSERT INTO material (MaterialID, MaterialName, UnitID) VALUES (1001, 'Dünger', 1001);" &
                "INSERT INTO kulturstandorte (KulturID, StandortID, Flaeche, Beginn, Ende) VALUES (1001, 1001, 100, '2026-03-01', '2026-10-31');" &
                "INSERT INTO taetigkeiten (PersonalID, KulturID, StandortID, TaetigkeitID, Datum, Zeitdauer, Bemerkung) VALUES " &
                "(1001, 1001, 1001, 1001, '2026-12-14', 1.5, 'Reihe 3'), (1001, 1001, 1001, 1001, '2026-12-15', 2, 'Reihe \'4\'')"))

            ' wie "Betrieb kopieren": die Sicherung bekommt den Namen der neuen Datenbank
            Assert.True(db.DB_Backup(strDatei, "7.0", strZiel))
            db.DBSchliessen()
            Assert.Equal(strZiel, SicherungEinspielen(strDatei))

            Dim dbQuelle As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung(strQuelle)
            Dim dbZiel As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung(strZiel)
            Dim tabQuelle As DataTable = Nothing, tabZiel As DataTable = Nothing
            For Each strTabelle As String In strTabellen
                Assert.True(dbQuelle.SQLSelect("Select * from " & strTabelle, tabQuelle))
                Assert.True(dbZiel.SQLSelect("Select * from " & strTabelle, tabZiel))
                Assert.True(tabQuelle.Rows.Count = tabZiel.Rows.Count, strTabelle & ": " & tabZiel.Rows.Count & " statt " & tabQuelle.Rows.Count & " Zeilen")
            Next
            Assert.True(dbZiel.SQLSelect("Select * from taetigkeiten Order By Datum", tabZiel))
            Assert.Equal("Reihe '4'", tabZiel.Rows(1)("Bemerkung"))
            Assert.Equal(1.5, CDbl(tabZiel.Rows(0)("Zeitdauer")))
            Assert.True(dbZiel.SQLSelect("Select * from system", tabZiel))
            Assert.Equal("Gärtnerei O'Brien", tabZiel.Rows(0)("strNameBetrieb"))
            dbQuelle.DBSchliessen()
            dbZiel.DBSchliessen()
        Finally
            TestBetriebLoeschen(strQuelle)
            TestBetriebLoeschen(strZiel)
            File.Delete(strDatei)
        End Try
    End Sub

    ''' <summary>
    ''' Teilt die Datei wie frmBetriebWiederherstellen.Wiederherstellen2: alles vor "-- TRENNUNG" läuft
    ''' ohne Datenbank, der Rest in der Datenbank aus der Zeile "-- Datenbank: `name`".
    ''' </summary>
    Private Function SicherungEinspielen(strDatei As String) As String
        Dim strTeil1 As String = "", strTeil2 As String = "", strDatenbank As String = ""
        Dim blnTeil1 As Boolean = True
        For Each str As String In File.ReadAllLines(strDatei)
            If str.Length > 16 AndAlso str.Substring(0, 15) = "-- Datenbank: `" Then strDatenbank = str.Substring(15, str.Length - 16)
            If str = "-- TRENNUNG" Then blnTeil1 = False
            If blnTeil1 Then strTeil1 &= str & vbLf Else strTeil2 &= str & vbLf
        Next

        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung("")
        Assert.True(db.SQLCommand(strTeil1))
        db.DBSchliessen()
        db = NeueVerbindung(strDatenbank)
        Assert.True(db.SQLCommand(strTeil2))
        db.DBSchliessen()
        Return strDatenbank
    End Function

    ''' <summary>BeTa6-Dateien (DBArt 3) gehen über ADODB/Jet, das es hier nicht gibt: DBLaden meldet False.</summary>
    <Fact>
    Public Sub DBArt3_OhneJet_DBLadenFalse()
        Dim db As New BeTa7_DB_Connector.clsDB_Connector
        db.DBArt = 3
        db.Datei = Path.Combine(Path.GetTempPath(), "t_dbtab_beta6.mdb")

        ' clsAccess zeigt seine eigene Meldung mit MsgBox; sie wird hier geschlossen und ihr Titel gemerkt.
        Dim strTitel As String = ""
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                     strTitel = frm.Text
                                     frm.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            Assert.False(db.DBLaden())
        Finally
            tmr.Dispose()
        End Try
        Assert.Equal("Verbindungsfehler!", strTitel)
    End Sub

#End Region

#Region " Tabelle und Excel (006) "

    ''' <summary>
    ''' Klick auf einen Spaltenkopf, wie Monos DataGridView ihn meldet: als ColumnHeaderMouseClick.
    ''' </summary>
    Private Shared Sub KopfKlicken(t As Global.Tabelle.Tabelle, intSpalte As Integer, Taste As MouseButtons)
        Dim e As New DataGridViewCellMouseEventArgs(intSpalte, -1, 5, 5, New MouseEventArgs(Taste, 1, 5, 5, 0))
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(t, {e})
    End Sub

    Private Shared Function Kontextmenue(t As Global.Tabelle.Tabelle, strName As String) As ContextMenuStrip
        Return CType(GetType(Global.Tabelle.Tabelle).GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(t), ContextMenuStrip)
    End Function

    ''' <summary>Füllt die Tabelle wie die Auswertungen: Spaltenköpfe über den Standard-Indexer, dann die Zellen.</summary>
    Private Shared Sub TabelleFuellen(t As Global.Tabelle.Tabelle, dt As DataTable)
        t.AnzahlSpalten = dt.Columns.Count
        t.AnzahlZeilen = dt.Rows.Count
        t.TabelleAnzeigen()
        For k As Integer = 1 To dt.Columns.Count
            t(k) = dt.Columns(k - 1).ColumnName
            For i As Integer = 1 To dt.Rows.Count
                t.ZellenText(i, k) = CStr(dt.Rows(i - 1)(k - 1))
            Next
        Next
    End Sub

    Private Shared Function BeispielDaten() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Name")
        dt.Columns.Add("Stunden")
        dt.Rows.Add("Müller", "2")
        dt.Rows.Add("Schmidt", "3")
        Return dt
    End Function

    <Fact>
    Public Sub Tabelle_ZeigtDatenTabelleKopfUndKontextmenue()
        Using frm As New Form
            Dim t As New Global.Tabelle.Tabelle With {.Width = 419}
            frm.Controls.Add(t)
            frm.Show()
            TabelleFuellen(t, BeispielDaten())
            t.UeberschriftIndex(2) = 12

            Assert.Equal("Stunden", t(2))
            Assert.Equal("Schmidt", t.ZellenText(2, 1))
            Assert.Equal(2, t.ColumnCount)

            ' Menü "eingeblendete Spalten" wie in 005/007 aufgebaut
            For i As Integer = 1 To 8
                t.TextKontextMenueSichtbar(i) = "Spalte " & i
                t.KontextMenueSichtbar(i) = (i <= 2)
            Next
            t.CreateKontextMenuSichtbar()
            Dim intSichtbar As Integer = -1, blnAn As Boolean = True
            AddHandler t.SichtbarKlick, Sub(n, an)
                                            intSichtbar = n
                                            blnAn = an
                                        End Sub
            Dim cmsSichtbar As ContextMenuStrip = Kontextmenue(t, "cmsSichtbar")
            Assert.Equal(10, cmsSichtbar.Items.Count)
            cmsSichtbar.Items(3).PerformClick()
            Assert.Equal(2, intSichtbar)
            Assert.False(blnAn)

            ' Linksklick auf den Kopf der 2. Spalte, dann "Absteigend": gemeldet wird deren UeberschriftIndex
            Dim intSortierung As Integer = -1, blnAuf As Boolean = True
            AddHandler t.SortierungsKlick, Sub(n, auf)
                                               intSortierung = n
                                               blnAuf = auf
                                           End Sub
            KopfKlicken(t, 1, MouseButtons.Left)
            Dim cmsSortierung As ContextMenuStrip = Kontextmenue(t, "cmsSortierung")
            cmsSortierung.Items(1).PerformClick()
            cmsSortierung.Close()
            Assert.Equal(12, intSortierung)
            Assert.False(blnAuf)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelOeffnen_ZellenKommenImExcelPlatzhalterAn()
        ' wie ein Installationsprogramm: Excel 2016 ist eingetragen
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Office\16.0\Excel\InstallRoot", "Path", AppDomain.CurrentDomain.BaseDirectory)
        Using frm As New Form
            Dim t As New Global.Tabelle.Tabelle
            frm.Controls.Add(t)
            frm.Show()
            TabelleFuellen(t, BeispielDaten())
            t.Spaltenformat(2) = 1

            Dim excel As New Global.Tabelle.clsExcelUebergabe
            excel.UebergabeTabelle = t
            excel.Zusatzinfos.Add("Zeitraum", "Dezember 2026")
            Dim altAusgabe As TextWriter = Console.Out
            Dim sw As New StringWriter
            Console.SetOut(sw)
            Try
                excel.ExcelOeffnen("", "Stunden")
            Finally
                Console.SetOut(altAusgabe)
            End Try

            Dim strPfad As String = Regex.Match(sw.ToString(), "Excel \(Platzhalter\): (.+)").Groups(1).Value.Trim()
            Dim strZeilen() As String = File.ReadAllLines(strPfad)
            File.Delete(strPfad)
            Assert.Equal({"Name" & vbTab & "Stunden", "Müller" & vbTab & "2", "Schmidt" & vbTab & "3", vbTab, vbTab, "Zeitraum" & vbTab & "Dezember 2026"}, strZeilen)
        End Using
    End Sub

#End Region

End Class
