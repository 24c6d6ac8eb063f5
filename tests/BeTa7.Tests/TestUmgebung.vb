Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Where the tests find the MariaDB server that .ci/run starts (127.0.0.1:3306, user beta7).
''' BETA7_DB_SERVER, BETA7_DB_PORT, BETA7_DB_USER and BETA7_DB_PASSWORT override it.
''' </summary>
Public Module TestUmgebung

    Public ReadOnly Property DBServer As String
        Get
            Return If(Environment.GetEnvironmentVariable("BETA7_DB_SERVER"), "127.0.0.1")
        End Get
    End Property

    Public ReadOnly Property DBPort As Integer
        Get
            Return CInt(If(Environment.GetEnvironmentVariable("BETA7_DB_PORT"), "3306"))
        End Get
    End Property

    Public ReadOnly Property DBUser As String
        Get
            Return If(Environment.GetEnvironmentVariable("BETA7_DB_USER"), "beta7")
        End Get
    End Property

    Public ReadOnly Property DBPasswort As String
        Get
            Return If(Environment.GetEnvironmentVariable("BETA7_DB_PASSWORT"), "beta7")
        End Get
    End Property

    ''' <summary>A connector with DBArt 1 (MySQL) on the test server, loaded with the given database ("" for none).</summary>
    Public Function NeueVerbindung(Datenbank As String) As BeTa7_DB_Connector.clsDB_Connector
        Dim db As New BeTa7_DB_Connector.clsDB_Connector
        db.DBArt = 1
        db.Server = DBServer
        db.Port = DBPort
        db.User = DBUser
        db.Passwort = DBPasswort
        db.Datenbank = Datenbank
        If Not db.DBLaden() Then Throw New InvalidOperationException("Keine Verbindung zur Testdatenbank")
        Return db
    End Function

    ''' <summary>
    ''' Creates (or overwrites) the business database Datenbank from the program's own creation script
    ''' beta7_db with the business name Betriebsname, and returns a connector loaded with it.
    ''' </summary>
    Public Function NeuerTestBetrieb(Datenbank As String, Optional Betriebsname As String = "Testbetrieb") As BeTa7_DB_Connector.clsDB_Connector
        Dim strSkript As String = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(TestUmgebung).Assembly.Location), "beta7_db.sql"))
        strSkript = strSkript.Replace("<BETA7DBPLATZHALTER>", Datenbank).Replace("<BETA7BETRIEBSNAMEPLATZHALTER>", Betriebsname)
        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung("")
        If Not db.SQLCommand(strSkript) Then Throw New InvalidOperationException("Betriebsdatenbank nicht angelegt")
        db.DBSchliessen()
        Return NeueVerbindung(Datenbank)
    End Function

    ''' <summary>Drops a test database; errors are ignored.</summary>
    Public Sub TestBetriebLoeschen(Datenbank As String)
        Dim db As BeTa7_DB_Connector.clsDB_Connector = NeueVerbindung("")
        db.SQLCommand("DROP DATABASE IF EXISTS `" & Datenbank & "`")
        db.DBSchliessen()
    End Sub

    ''' <summary>
    ''' Füllt eine Übergabe der Verbindungsdaten (clsBeTa_CL01/02/03_DatenUebergabe, spät gebunden) wie
    ''' frmZentral.DatenbankVerbindungenHerstellen: DBArt 1, der Testserver, Betrieb Datenbank, ohne ProdIS.
    ''' </summary>
    Public Sub VerbindungsdatenUebergeben(Uebergabe As Object, Datenbank As String)
        Uebergabe.DBArt = 1
        Uebergabe.Server = DBServer
        Uebergabe.Port = CStr(DBPort)
        Uebergabe.User = DBUser
        Uebergabe.Passwort = DBPasswort
        Uebergabe.Datenbank = Datenbank
        Uebergabe.ProdisModus = False
    End Sub

    ''' <summary>Die Verbindungsdaten des Hauptprogramms (BeTa7.mdlVariablen), wie mdlRegistry sie liest: der Testserver, Betrieb Datenbank.</summary>
    Public Sub ProgrammVerbindungsdaten(Datenbank As String)
        BeTa7.mdlVariablen.intDBArt = 1
        BeTa7.mdlVariablen.strServer = DBServer
        BeTa7.mdlVariablen.strPort = CStr(DBPort)
        BeTa7.mdlVariablen.strUser = DBUser
        BeTa7.mdlVariablen.strPasswort = DBPasswort
        BeTa7.mdlVariablen.strDatenbank = Datenbank
    End Sub

    ''' <summary>Ein sichtbares MDI-Hauptfenster (1200 x 800) als Stellvertreter für frmZentral.</summary>
    Public Function NeuesHauptfenster() As Form
        Dim Hauptfenster As New Form With {.IsMdiContainer = True, .Width = 1200, .Height = 800}
        Hauptfenster.Show()
        Application.DoEvents()
        Return Hauptfenster
    End Function

    ''' <summary>Schließt erst jedes MDI-Kind, dann das Hauptfenster, und lässt die Oberfläche laufen.</summary>
    Public Sub HauptfensterSchliessen(Hauptfenster As Form)
        For Each f As Form In Hauptfenster.MdiChildren
            f.Close()
        Next
        Hauptfenster.Close()
        Application.DoEvents()
    End Sub

    ''' <summary>Öffnet ein Fenster als MDI-Kind des Hauptfensters (SetBounds 0, 0, 1150, 700).</summary>
    Public Function MdiKindOeffnen(Of T As Form)(Hauptfenster As Form, Fenster As T) As T
        Fenster.MdiParent = Hauptfenster
        Fenster.Visible = True
        Fenster.SetBounds(0, 0, 1150, 700)
        Application.DoEvents()
        Return Fenster
    End Function

    ''' <summary>
    ''' Wartet, bis Bedingung erfüllt ist (höchstens Sekunden), und lässt die Oberfläche laufen; gibt
    ''' zurück, ob Bedingung danach erfüllt ist.
    ''' </summary>
    Public Function Warten(Bedingung As Func(Of Boolean), Sekunden As Integer) As Boolean
        Dim Ende As Date = Now.AddSeconds(Sekunden)
        Do Until Bedingung() OrElse Now > Ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Bedingung()
    End Function

    ''' <summary>Der erste Wert, den strSQL in der Datenbank liefert, als Text (über eine eigene Verbindung).</summary>
    Public Function Wert(Datenbank As String, strSQL As String) As String
        Dim db = NeueVerbindung(Datenbank)
        Dim dt As New DataTable
        db.SQLSelect(strSQL, dt)
        db.DBSchliessen()
        Return CStr(dt.Rows(0)(0))
    End Function

    ''' <summary>Die Zeilen, die strSQL über die Verbindung db liefert; ein Fehler der Abfrage lässt den Test scheitern.</summary>
    Public Function Zeilen(db As BeTa7_DB_Connector.clsDB_Connector, strSQL As String) As DataTable
        Dim dt As New DataTable
        Assert.True(db.SQLSelect(strSQL, dt), strSQL)
        Return dt
    End Function

    ''' <summary>Ein privates Feld eines Objekts (WithEvents-Felder tragen einen Unterstrich).</summary>
    Public Function Privat(Of T)(obj As Object, strName As String) As T
        Dim Feld As Reflection.FieldInfo = obj.GetType().GetField(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If Feld Is Nothing Then Feld = obj.GetType().GetField("_" & strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return CType(Feld.GetValue(obj), T)
    End Function

    ''' <summary>Linksklick auf den Knoten strKnoten des Baums (alle Knoten aufgeklappt), wie ihn der Baum meldet.</summary>
    Public Sub KnotenAnklicken(uco As BeTa_DD_DatenEingabe.ucoBeTa_DD_DatenEingabe, strKnoten As String)
        uco.tvwDaten.ExpandAll()
        Dim Knoten As TreeNode = uco.tvwDaten.Nodes.Find(strKnoten, True)(0)
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(uco.tvwDaten,
            {New TreeNodeMouseClickEventArgs(Knoten, MouseButtons.Left, 1, Knoten.Bounds.X + 4, Knoten.Bounds.Y + 2)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Meldet dem Fenster Activated, wie es ein Fenstermanager tut (Xvfb hat keinen, Mono meldet dann
    ''' kein Activated).
    ''' </summary>
    Public Sub Aktivieren(f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    ''' <summary>Der Text eines Meldungsfensters von Mono (MessageBoxForm).</summary>
    Public Function Meldungstext(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Function

End Module
