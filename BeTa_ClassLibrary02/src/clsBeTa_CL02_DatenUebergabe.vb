''' <summary>
''' Verbindungsdaten, die das Hauptprogramm an die BeTaClassLibrary02 übergibt
''' (Methode: Daten haben wir bereits...).
''' </summary>
Public Class clsBeTa_CL02_DatenUebergabe

#Region " Eigenschaften - Allgemeine Datenbankparameter übergeben "

    ''' <summary>
    ''' Datenbankart (1 = MySQL)
    ''' </summary>
    Public Property DBArt() As Integer
        Get
            DBArt = intDBArt
        End Get
        Set(ByVal intValue As Integer)
            intDBArt = intValue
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
    ''' Datenbank (Betrieb) für Datenbankabfrage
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
    ''' ProdIS-Tabellen statt der BeTa7-Tabellen lesen. Keine Verbindungsangabe, daher kein DBNeu.
    ''' </summary>
    Public Property ProdisModus() As Boolean
        Get
            ProdisModus = blnProdisModus
        End Get
        Set(ByVal blnValue As Boolean)
            blnProdisModus = blnValue
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Eine offene Verbindung wird geschlossen, damit die nächste Auswertung mit den neuen Daten verbindet.
    ''' </summary>
    Private Sub DBNeu()
        If blnDBVerbindungOK = True Then Call DB_Schliessen()
    End Sub

End Class
