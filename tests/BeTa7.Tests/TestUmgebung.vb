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

End Module
