Imports Xunit
Imports System.Reflection
Imports BeTa_DD_DatenEingabe

''' <summary>
''' Das Baum-Steuerelement ucoBeTa_DD_DatenEingabe (008), so wie die Fenster es benutzen: die
''' Tätigkeitseingabe BeTaDatenEingabe01 (005) und die Stammdatenverwaltung BeTaStammdaten (003)
''' werden wie im Hauptfenster als MDI-Kind geöffnet und lesen einen Testbetrieb in MariaDB.
''' Klicks und Ablagen gehen über die Ereignis-Methoden des Baums (OnNodeMouseClick, OnDragDrop).
''' </summary>
Public Class BaumSteuerelementTests
    Implements IDisposable

#Region "Testumgebung"

    Private Const TestDB As String = "t_baum008"
    Private Verbindung As BeTa7_DB_Connector.clsDB_Connector
    Private Hauptfenster As Form

    Public Sub New()
        Verbindung = NeuerTestBetrieb(TestDB)
        ' Personal: Gruppe 1010 mit Untergruppe 1011, eine leere Gruppe 1012, Einträge darunter und oben
        Verbindung.SQLCommand("INSERT INTO personal (PersonalID,Name,Vorname,UeberID,Gliederungspunkt,Aktuell) VALUES " &
                              "(1010,'Team Nord','',0,1,1),(1011,'Gewächshaus','',1010,1,1),(1012,'Leer','',0,1,1)," &
                              "(1001,'Meier','Anna',1010,0,1),(1002,'Huber','Paul',1011,0,1),(1003,'Roth','Eva',0,0,1),(1004,'Alt','Otto',0,0,0)")
        Verbindung.SQLCommand("INSERT INTO kulturen (KulturID,Kulturname,Kulturbeginn) VALUES (1001,'Tomaten','2020-01-01'),(1002,'Gurken','2020-01-01')")
        Verbindung.SQLCommand("INSERT INTO standorte (StandortID,Standortname) VALUES (1001,'Haus 1'),(1002,'Haus 2')")
        Verbindung.SQLCommand("INSERT INTO kulturstandorte (KulturID,StandortID,Beginn,Ende) VALUES (1001,1001,'2020-01-01','2040-01-01'),(1002,1002,'2020-01-01','2040-01-01')")
        Verbindung.SQLCommand("INSERT INTO units (UnitID,UnitName,UnitKuerzel) VALUES (1001,'Kilogramm','kg')")
        Verbindung.SQLCommand("INSERT INTO material (MaterialID,MaterialName,UnitID) VALUES (1001,'Dünger',1001)")

        Hauptfenster = NeuesHauptfenster()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' schließt mit dem Hauptfenster auch die MDI-Kinder
        Hauptfenster.Close()
        Application.DoEvents()
        If BeTaClassLibrary01.mdlVariablen.blnDBVerbindungOK Then BeTaClassLibrary01.mdlDBAbfragen.DB_Schliessen()
        If PelriRio.mdlVariablen.blnDBVerbindungOK Then PelriRio.mdlVariablen.DB_Connection.DBSchliessen()
        PelriRio.mdlVariablen.blnDBVerbindungOK = False
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
    End Sub

    ''' <summary>Tätigkeitseingabe öffnen wie frmZentral (Verbindungsdaten über clsBeTa_CL01_DatenUebergabe).</summary>
    Private Function EingabeOeffnen() As BeTaClassLibrary01.BeTaDatenEingabe01
        VerbindungsdatenUebergeben(New BeTaClassLibrary01.clsBeTa_CL01_DatenUebergabe, TestDB)
        Return MdiKindOeffnen(Hauptfenster, New BeTaClassLibrary01.BeTaDatenEingabe01)
    End Function

    ''' <summary>Verbindungsdaten für PelriRio wie frmZentral (clsBeTa_CL03_DatenUebergabe).</summary>
    Private Sub StammdatenVerbindung()
        VerbindungsdatenUebergeben(New PelriRio.clsBeTa_CL03_DatenUebergabe, TestDB)
    End Sub

    ''' <summary>
    ''' Schließt die modalen Fenster (Dialoge, Meldungen), die die Stammdatenverwaltung auf ein
    ''' Ereignis hin öffnet, damit der Test nicht hängt; läuft bis Stop.
    ''' </summary>
    Private Function ModaleFensterSchliessen() As Timer
        Dim tim As New Timer With {.Interval = 200}
        AddHandler tim.Tick, Sub()
                                 For Each Fenster As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Fenster.Modal Then Fenster.Close()
                                 Next
                             End Sub
        tim.Start()
        Return tim
    End Function

    Private Function Namen(Knoten As TreeNodeCollection) As String
        Return String.Join(",", Knoten.Cast(Of TreeNode).Select(Function(k) k.Name))
    End Function

#End Region

    ''' <summary>
    ''' Gruppen (Gliederungspunkt 1) mit ihren Einträgen über UeberID; ohne Key 1000, ohne leere
    ''' Gruppe; aufgeklappte Gruppen bleiben nach dem Neuaufbau offen (KnotenStatusSpeichern).
    ''' </summary>
    <Fact>
    Public Sub Eingabe_BaumAusGruppenUndEintraegen()
        Dim f As BeTaClassLibrary01.BeTaDatenEingabe01 = EingabeOeffnen()
        Dim Baum As TreeView = f.DatenPersonal.tvwDaten

        Assert.Equal("G1010,E1003", Namen(Baum.Nodes))
        Assert.Equal("G1011,E1001", Namen(Baum.Nodes("G1010").Nodes))
        Assert.Equal("E1002", Namen(Baum.Nodes("G1010").Nodes("G1011").Nodes))
        Assert.Equal("Paul Huber", Baum.Nodes("G1010").Nodes("G1011").Nodes(0).Text)

        ' der Knotenstatus der letzten Sitzung (Registry) wird hier durch einen bekannten ersetzt
        Baum.CollapseAll()
        Baum.Nodes("G1010").Expand()
        f.DatenPersonal.KnotenStatusSpeichern()
        f.DatenPersonal.TreeviewDatenAnzeigen()
        Assert.True(f.DatenPersonal.tvwDaten.Nodes("G1010").IsExpanded)
        Assert.False(f.DatenPersonal.tvwDaten.Nodes("G1010").Nodes("G1011").IsExpanded)
    End Sub

    ''' <summary>
    ''' Klick auf einen Eintrag und auf eine Gruppe füllt Datenauswahl mit Keys und Texten, ein
    ''' zweiter Klick nimmt den Eintrag wieder heraus.
    ''' </summary>
    <Fact>
    Public Sub Eingabe_AuswahlFuelltDatenauswahl()
        Dim f As BeTaClassLibrary01.BeTaDatenEingabe01 = EingabeOeffnen()
        Dim Auswahl As BrateLor.clsDatenAuswahl = f.DatenPersonal.Datenauswahl

        KnotenAnklicken(f.DatenPersonal, "E1003")
        KnotenAnklicken(f.DatenPersonal, "G1011")
        Assert.Equal(2, Auswahl.AnzahlDaten)
        Assert.Equal(1003, Auswahl(1).Key)
        Assert.Equal("Eva Roth", Auswahl(1).Text)
        Assert.Equal(1002, Auswahl(2).Key)
        Assert.Equal("Paul Huber", Auswahl(2).Text)

        KnotenAnklicken(f.DatenPersonal, "E1003")
        Assert.Equal(1, Auswahl.AnzahlDaten)
        Assert.Equal(1002, Auswahl(1).Key)
    End Sub

    ''' <summary>
    ''' Nutzungsart 1: ein Klick auf eine Kultur zeigt nur noch ihre Standorte, das Abwählen zeigt
    ''' wieder alle (StandorteNachKulturAnzeigen / KeineAusgewaehltenDaten an BeTaDatenEingabe01).
    ''' </summary>
    <Fact>
    Public Sub Nutzungsart1_KulturFiltertStandorte()
        Verbindung.SQLCommand("UPDATE system SET intBeTaBenutzung = 1")
        Dim f As BeTaClassLibrary01.BeTaDatenEingabe01 = EingabeOeffnen()
        Assert.Equal("E1001,E1002", Namen(f.DatenStandorte.tvwDaten.Nodes))

        KnotenAnklicken(f.DatenKulturen, "E1002")
        Assert.Equal("E1002", Namen(f.DatenStandorte.tvwDaten.Nodes))

        KnotenAnklicken(f.DatenKulturen, "E1002")
        Assert.Equal("E1001,E1002", Namen(f.DatenStandorte.tvwDaten.Nodes))
        ' die Standorte dürfen nun wieder die Kulturen filtern
        KnotenAnklicken(f.DatenStandorte, "E1001")
        Assert.Equal("E1001", Namen(f.DatenKulturen.tvwDaten.Nodes))
    End Sub

    ''' <summary>Material: gewähltes Material mit Menge (Dezimalkomma) und Einheit aus der Einheitentabelle.</summary>
    <Fact>
    Public Sub Material_MengeUndEinheit()
        Dim f As BeTaClassLibrary01.BeTaDatenEingabe01 = EingabeOeffnen()
        KnotenAnklicken(f.DatenMaterialeinsatz, "E1001")
        Dim txtMenge As TextBox = CType(f.DatenMaterialeinsatz.panMaterial.Controls("txtMenge1001"), TextBox)
        txtMenge.Text = "2,5"

        Dim Auswahl As BrateLor.clsDatenAuswahl = f.DatenMaterialeinsatz.Datenauswahl
        Assert.Equal(1, Auswahl.AnzahlDaten)
        Assert.Equal("Dünger", Auswahl(1).Text)
        Assert.Equal("kg", Auswahl(1).VE)
        Assert.Equal(2.5F, Auswahl.Amount(1001))
    End Sub

    ''' <summary>
    ''' Stammdaten: einen Eintrag auf eine Gruppe ziehen meldet EditStammdatenVerschieben mit
    ''' Kategorie, Key und neuer Gruppe; auf einen Eintrag lässt er sich nicht ablegen.
    ''' </summary>
    <Fact>
    Public Sub Stammdaten_ZiehenAufGruppe()
        StammdatenVerbindung()
        Dim f As PelriRio.BeTaStammdaten = MdiKindOeffnen(Hauptfenster, New PelriRio.BeTaStammdaten)
        Dim uco As ucoBeTa_DD_DatenEingabe = f.DatenPersonal
        Dim Gemeldet As New List(Of String)
        AddHandler uco.EditStammdatenVerschieben, Sub(k As Integer, key As Integer, g As Integer) Gemeldet.Add(k & "/" & key & "/" & g)
        uco.tvwDaten.ExpandAll()
        Dim Eintrag As TreeNode = uco.tvwDaten.Nodes.Find("E1003", True)(0)
        Dim Ablegen = Sub(strZiel As String)
                          Dim Ziel As TreeNode = uco.tvwDaten.Nodes.Find(strZiel, True)(0)
                          Dim pt As Point = uco.tvwDaten.PointToScreen(New Point(Ziel.Bounds.X + 4, Ziel.Bounds.Y + 2))
                          Dim Methode As MethodInfo = GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic)
                          Methode.Invoke(uco.tvwDaten, {New DragEventArgs(New DataObject(Eintrag), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move)})
                      End Sub
        ' eine Fehlermeldung der Stammdatenverwaltung wird geschlossen
        Dim tim As Timer = ModaleFensterSchliessen()
        Ablegen("E1001")
        Ablegen("G1011")
        tim.Stop()

        Assert.Equal({"1/1003/1011"}, Gemeldet.ToArray())
    End Sub

    ''' <summary>
    ''' Stammdaten: das Kontextmenü meldet EditStammdaten; ein neuer Eintrag kommt in die Gruppe des
    ''' gewählten Eintrags, ohne Wahl nach oben (1000); Löschen meldet den Knoten selbst mit Gruppe.
    ''' </summary>
    <Fact>
    Public Sub Stammdaten_BefehleMeldenKeyUndGruppe()
        StammdatenVerbindung()
        Dim f As PelriRio.BeTaStammdaten = MdiKindOeffnen(Hauptfenster, New PelriRio.BeTaStammdaten)
        Dim uco As ucoBeTa_DD_DatenEingabe = f.DatenPersonal
        Dim Gemeldet As New List(Of String)
        AddHandler uco.EditStammdaten, Sub(k As Integer, key As Integer, g As Boolean, a As Integer) Gemeldet.Add(k & "/" & key & "/" & g & "/" & a)
        ' den Bearbeitungsdialog, den die Stammdatenverwaltung darauf öffnet, gleich wieder schließen
        Dim tim As Timer = ModaleFensterSchliessen()
        uco.tvwDaten.ExpandAll()
        uco.tvwDaten.SelectedNode = uco.tvwDaten.Nodes.Find("E1002", True)(0)
        uco.mnuNeuerEintrag.PerformClick()
        uco.tvwDaten.SelectedNode = Nothing
        uco.mnuNeueGruppe.PerformClick()
        uco.tvwDaten.SelectedNode = uco.tvwDaten.Nodes.Find("G1011", True)(0)
        uco.mnuLoeschen.PerformClick()
        tim.Stop()

        Assert.Equal({"1/1011/False/11", "1/1000/True/12", "1/1011/True/3"}, Gemeldet.ToArray())
    End Sub

    ''' <summary>
    ''' Standortverteilung: ein Klick auf einen Standort im Baum legt für die Kultur eine Verteilung an
    ''' (Schlüssel "E" + StandortID), ein Klick auf eine Gruppe nicht.
    ''' </summary>
    <Fact>
    Public Sub Standortverteilung_KlickAufStandortLegtVerteilungAn()
        Verbindung.SQLCommand("INSERT INTO standorte (StandortID,Standortname,Gliederungspunkt) VALUES (1010,'Freiland',1)")
        Verbindung.SQLCommand("UPDATE standorte SET UeberID = 1010 WHERE StandortID = 1002")
        StammdatenVerbindung()
        Assert.True(PelriRio.mdlDBAbfragen.DB_VerbindungsAufbau())
        Dim f As New PelriRio.frmEditStandortverteilung With {.Key = 1001, .Kulturbeginn = New Date(2026, 3, 1), .Kulturende = New Date(2026, 9, 30)}
        f.Show()
        Application.DoEvents()

        KnotenAnklicken(f.DatenStandorte, "G1010")
        KnotenAnklicken(f.DatenStandorte, "E1002")
        f.Close()

        Dim dt As New DataTable
        Verbindung.SQLSelect("SELECT StandortID,Beginn FROM kulturstandorte WHERE KulturID = 1001 ORDER BY StandortID", dt)
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(1002, CInt(dt.Rows(1)("StandortID")))
        Assert.Equal(New Date(2026, 3, 1), CDate(dt.Rows(1)("Beginn")))
    End Sub

End Class
