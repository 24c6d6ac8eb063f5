Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports Xunit
Imports BeTaClassLibrary01
Imports BeTa_DD_DatenEingabe

''' <summary>
''' ProdIS-Modus (Einstellungen > Datenbanksystem > ProdIS): das Programm startet wie beim Benutzer
''' (frmStart, Hauptfenster frmZentral, das die Verbindung und ProdisModus über
''' clsBeTa_CL01_DatenUebergabe an die Eingabefenster gibt) gegen eine Datenbank aus dem Stand-in
''' stubs/prodis/prodis.sql auf diesem Rechner. Die Eingaben landen in der Tabelle Work.
''' Die Registry-Werte, die der Test setzt, werden am Ende zurückgeschrieben.
''' </summary>
Public Class ProdisTests
    Implements IDisposable

#Region "Testumgebung"

    Private Const strRegPfad As String = "Software\VALLELIN\BeTa7"
    Private Const TestDB As String = "t_prodis"
    Private Verbindung As BeTa7_DB_Connector.clsDB_Connector
    ''' <summary>Alte Registry-Werte (Zweig, Name, Wert oder Nothing, wenn es keinen gab).</summary>
    Private Gesichert As New List(Of Tuple(Of String, String, Object))

    Public Sub New()
        ' ProdIS-Datenbank aus dem Stand-in anlegen
        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung("")
        db.SQLCommand("DROP DATABASE IF EXISTS `" & TestDB & "`")
        db.SQLCommand("CREATE DATABASE `" & TestDB & "`")
        db.DBSchliessen()
        Verbindung = NeueVerbindung(TestDB)
        Assert.True(Verbindung.SQLCommand(File.ReadAllText(StandInSkript())), "prodis.sql")

        Verbindung.SQLCommand("INSERT INTO Staff (PK,Name,Barcode) VALUES (1001,'Meier',200001),(1002,'Huber',200002)")
        Verbindung.SQLCommand("INSERT INTO Staff (PK,Name,IsActive) VALUES (1003,'Ausgeschieden',0)")
        Verbindung.SQLCommand("INSERT INTO OCultures (PK,Name) VALUES (1,'Tomaten')")
        Verbindung.SQLCommand("INSERT INTO ICultures (PK,FK_OCultures,Name,Barcode) VALUES (1011,1,'Tomaten Satz 1',100011),(1012,1,'Tomaten Satz 2',100012)")
        Verbindung.SQLCommand("INSERT INTO Jobs (PK,Name,Barcode) VALUES (1021,'Ernten',400021)")
        Verbindung.SQLCommand("INSERT INTO Resources (PK,Name,UnitKuerzel,Barcode) VALUES (1031,'Dünger','kg',500031)")

        ' gespeicherte Einstellungen des Benutzers: ProdIS-Modus, Verbindung zu diesem Rechner
        RegistrySetzen("Einstellungen", "ProdisModus", "True")
        RegistrySetzen("Einstellungen", "Programmstart", "0")
        ' ohne Kontrollfenster: Speichern schreibt sofort
        RegistrySetzen("Einstellungen", "KontrollfensterZeigenMaus", "False")
        RegistrySetzen("Einstellungen", "KontrollfensterZeigenBarcode", "False")
        RegistrySetzen("Datenbank", "intDBArt", "1")
        RegistrySetzen("Datenbank", "strServer", DBServer)
        RegistrySetzen("Datenbank", "strPort", CStr(DBPort))
        RegistrySetzen("Datenbank", "strUser", DBUser)
        RegistrySetzen("Datenbank", "strPasswort", DBPasswort)
        RegistrySetzen("Datenbank", "strDatenbank", TestDB)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If BeTa7.Zentralform IsNot Nothing AndAlso Not BeTa7.Zentralform.IsDisposed Then
            HauptfensterSchliessen(BeTa7.Zentralform)
        End If
        BeTa7.Zentralform = Nothing
        ' die Teile wieder im BeTa7-Modus, wie nach einem Start ohne ProdIS
        BeTa7.BeTaEinstellungen.ProdisModus = False
        BeTa7.BCL01_DatenUebergabe.ProdisModus = False
        BeTa7.BCL02_DatenUebergabe.ProdisModus = False
        BeTa7.BCL03_DatenUebergabe.ProdisModus = False
        BeTa7.DB_Schliessen()
        If BeTaClassLibrary01.blnDBVerbindungOK Then BeTaClassLibrary01.DB_Schliessen()
        For Each w In Gesichert
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\" & w.Item1)
                If w.Item3 Is Nothing Then k.DeleteValue(w.Item2, False) Else k.SetValue(w.Item2, w.Item3)
            End Using
        Next
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
    End Sub

    ''' <summary>stubs/prodis/prodis.sql, gesucht von der Test-Assembly aufwärts bis zur Wurzel des Projekts.</summary>
    Private Function StandInSkript() As String
        Dim strOrdner As String = Path.GetDirectoryName(GetType(ProdisTests).Assembly.Location)
        Do Until strOrdner Is Nothing OrElse File.Exists(Path.Combine(strOrdner, "stubs", "prodis", "prodis.sql"))
            strOrdner = Path.GetDirectoryName(strOrdner)
        Loop
        Assert.NotNull(strOrdner)
        Return Path.Combine(strOrdner, "stubs", "prodis", "prodis.sql")
    End Function

    Private Sub RegistrySetzen(strZweig As String, strName As String, strWert As String)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\" & strZweig)
            Gesichert.Add(Tuple.Create(strZweig, strName, k.GetValue(strName)))
            k.SetValue(strName, strWert)
        End Using
    End Sub

    ''' <summary>Startet das Programm über das Startbild (Klick), wie der Benutzer.</summary>
    Private Function ProgrammStarten() As BeTa7.frmZentral
        Dim Start As New BeTa7.frmStart
        Start.Show()
        Application.DoEvents()
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Start.picCover, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
        Application.DoEvents()
        Assert.NotNull(BeTa7.Zentralform)
        Return BeTa7.Zentralform
    End Function

    ''' <summary>Namen aller Knoten des Baums (auch eingeklappter), z.B. "G0001,E1011".</summary>
    Private Function Knoten(uco As ucoBeTa_DD_DatenEingabe) As String
        Dim Liste As New List(Of String)
        Dim Sammeln As Action(Of TreeNodeCollection) = Sub(n)
                                                            For Each k As TreeNode In n
                                                                Liste.Add(k.Name)
                                                                Sammeln(k.Nodes)
                                                            Next
                                                        End Sub
        Sammeln(uco.tvwDaten.Nodes)
        Return String.Join(",", Liste)
    End Function

    Private Function WorkZeilen() As DataTable
        Dim dt As New DataTable
        Assert.True(Verbindung.SQLSelect("SELECT FK_Staff,FK_ICultures,FK_Jobs,Notes,Timestamp,Duration,FK_Resources,ResourcesAmount FROM Work ORDER BY FK_Staff", dt))
        Return dt
    End Function

#End Region

    ''' <summary>
    ''' Hauptfenster im ProdIS-Modus: Arbeitszeiten, Stammdaten und Auswertungen sind aus. Die
    ''' Eingabe mit Maus listet Staff, OCultures/ICultures, Jobs und Resources (ohne Standorte) und
    ''' schreibt je Person eine Zeile in Work mit den Schlüsseln, dem Datum, der Dauer und dem
    ''' Mengenanteil.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitMaus_SchreibtWorkZeilen()
        Dim Haupt As BeTa7.frmZentral = ProgrammStarten()
        Assert.False(Haupt.ArbeitszeiterfassungToolStripMenuItem.Enabled)
        Assert.False(Haupt.AnzeigeKorrekturVonArbeitszeitenToolStripMenuItem.Enabled)
        Assert.False(Haupt.StammdatenverwaltungToolStripMenuItem.Enabled)
        Assert.False(Haupt.AuswertungenToolStripMenuItem.Enabled)
        Assert.True(Haupt.TätigkeitseingabeMitMaus.Enabled)

        Haupt.TätigkeitseingabeMitMaus.PerformClick()
        Application.DoEvents()
        Dim f As BeTaDatenEingabe01 = Haupt.MdiChildren.OfType(Of BeTaDatenEingabe01)().Single()
        Assert.False(f.panDBInfo.Visible)

        ' die ProdIS-Listen; keine Standorte
        Assert.Equal("E1002,E1001", Knoten(f.DatenPersonal))
        Assert.Equal("G0001,E1011,E1012", Knoten(f.DatenKulturen))
        Assert.Equal("E1021", Knoten(f.DatenTaetigkeiten))
        Assert.Equal("E1031", Knoten(f.DatenMaterialeinsatz))
        Assert.Equal(5, f.clbAnzeige.Items.Count)
        Assert.False(f.DatenStandorte.Visible)

        KnotenAnklicken(f.DatenPersonal, "E1001")
        KnotenAnklicken(f.DatenPersonal, "E1002")
        KnotenAnklicken(f.DatenKulturen, "E1012")
        KnotenAnklicken(f.DatenTaetigkeiten, "E1021")
        KnotenAnklicken(f.DatenMaterialeinsatz, "E1031")
        f.DatenMaterialeinsatz.panMaterial.Controls("txtMenge1031").Text = "6"
        f.mocDatum.SetDate(New Date(2026, 3, 5))
        f.cboZeitdauerStunden.SelectedIndex = 2
        f.cboZeitdauerMinuten.SelectedIndex = 6

        f.cmdSpeichern.PerformClick()
        Application.DoEvents()

        Dim dt As DataTable = WorkZeilen()
        Assert.Equal(2, dt.Rows.Count)
        For i As Integer = 0 To 1
            Dim r As DataRow = dt.Rows(i)
            Assert.Equal(1001 + i, CInt(r("FK_Staff")))
            Assert.Equal(1012, CInt(r("FK_ICultures")))
            Assert.Equal(1021, CInt(r("FK_Jobs")))
            Assert.Equal(New Date(2026, 3, 5), CDate(r("Timestamp")))
            ' 2 h 30 min je Person; die 6 kg auf die zwei Zeilen verteilt
            Assert.Equal(2.5, CDbl(r("Duration")), 3)
            Assert.Equal(1031, CInt(r("FK_Resources")))
            Assert.Equal(3.0, CDbl(r("ResourcesAmount")), 3)
            Assert.Equal("", CStr(r("Notes")))
        Next
    End Sub

    ''' <summary>
    ''' Eingabe mit Barcodeleser im ProdIS-Modus: die gescannte Kultur ist ein ICultures-Eintrag, Work
    ''' bekommt dessen Schlüssel (nicht den der OCultures-Gruppe); Menge und Dauer aus den
    ''' Sonderfunktions-Barcodes, Speichern per Barcode.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitBarcode_SchreibtWorkZeileMitICultures()
        Dim Haupt As BeTa7.frmZentral = ProgrammStarten()
        Haupt.TätigkeitseingabeMitBarcodeleserToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim f As BeTaDatenEingabe02 = Haupt.MdiChildren.OfType(Of BeTaDatenEingabe02)().Single()
        f.mocDatum.SetDate(New Date(2026, 3, 5))

        ' Meldungen (fehlende Eingaben) nicht hängen lassen, sondern mitschreiben
        Dim Meldungen As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each m As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If m.Modal AndAlso m.GetType().Name.Contains("MessageBox") Then
                                           Meldungen.Add(m.Text)
                                           m.DialogResult = DialogResult.OK
                                       End If
                                   Next
                               End Sub
            t.Start()
            For Each strCode As String In {"200002", "100012", "400021", "500031", "970004", "999120", "910001"}
                f.txtBarcode.Text = strCode
                Application.DoEvents()
            Next
        End Using

        Assert.Empty(Meldungen)
        Dim dt As DataTable = WorkZeilen()
        Assert.Equal(1, dt.Rows.Count)
        Dim r As DataRow = dt.Rows(0)
        Assert.Equal(1002, CInt(r("FK_Staff")))
        Assert.Equal(1012, CInt(r("FK_ICultures")))
        Assert.Equal(1021, CInt(r("FK_Jobs")))
        Assert.Equal(New Date(2026, 3, 5), CDate(r("Timestamp")))
        Assert.Equal(2.0, CDbl(r("Duration")), 3)
        Assert.Equal(1031, CInt(r("FK_Resources")))
        Assert.Equal(4.0, CDbl(r("ResourcesAmount")), 3)
    End Sub

End Class
