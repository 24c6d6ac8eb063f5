''' <summary>
''' Daten welche in der Anwendungsschicht durch die Verbindungsdaten abgefragt werden,
''' Methode: Daten haben wir bereits...
''' </summary>
Public Class clsBeTa_CL03_DatenUebergabe

#Region " Eigenschaften - Allgemeine Datenbankparameter abfragen "

    ''' <summary>
    ''' Datenbankart (1 = MS-Access; 2 = MS-SQL; 3 = MySQL)
    ''' </summary>
    Public Property DBArt() As Integer
        Get
            DBArt = intDBArt
        End Get
        Set(ByVal strValue As Integer)
            intDBArt = strValue
            ' Runs after the field is assigned, so the new value is already stored when the open
            ' connection is closed. The old and new values are not compared, so reassigning the
            ' same value still closes an open connection.
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Server für Datenbankabfrage 
    ''' </summary>
    Public Property Server() As String
        Get
            Server = strServer
        End Get
        Set(ByVal strValue As String)
            strServer = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Port 
    ''' </summary>
    Public Property Port() As String
        Get
            Port = strPort
        End Get
        Set(ByVal strValue As String)
            strPort = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' User für Datenbankabfrage 
    ''' </summary>
    Public Property User() As String
        Get
            User = strUser
        End Get
        Set(ByVal strValue As String)
            strUser = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Passwort für Datenbankabfrage 
    ''' </summary>
    Public Property Passwort() As String
        Get
            Passwort = strPasswort
        End Get
        Set(ByVal strValue As String)
            strPasswort = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Datenbank für Datenbankabfrage 
    ''' </summary>
    Public Property Datenbank() As String
        Get
            Datenbank = strDatenbank
        End Get
        Set(ByVal strValue As String)
            strDatenbank = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Provider zur Datenbankabfrage
    ''' </summary>
    Public Property Provider() As String
        Get
            Provider = strProvider
        End Get
        Set(ByVal strValue As String)
            strProvider = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Datei zur Datenbankabfrage 
    ''' </summary>
    Public Property Datei() As String
        Get
            Datei = strDatei
        End Get
        Set(ByVal strValue As String)
            strDatei = strValue
            Call DBNeu()
        End Set
    End Property

    ''' <summary>
    ''' Ermöglicht das Starten mit der Standorteingabe (ProdisModus).
    ''' </summary>
    Public Property ProdisModus() As Boolean
        Get
            ProdisModus = blnProdisModus
        End Get
        Set(ByVal ProdisVar As Boolean)
            ' Not a connection setting. No DBNeu call follows, so changing this switch leaves an
            ' open connection untouched.
            blnProdisModus = ProdisVar
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Called by every connection setter, never by ProdisModus. It closes only while
    ''' blnDBVerbindungOK is True, so setting values before any connection is opened closes nothing.
    ''' </summary>
    Private Sub DBNeu()
        If blnDBVerbindungOK = True Then Call DB_Schliessen()
    End Sub

End Class
