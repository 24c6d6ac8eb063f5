#Region " Imports "

Imports System
Imports ADODB
Imports System.Data

#End Region

''' <summary>
''' Klasse welche alle DB Verbindungen zusammenfast <br></br>
''' Als Zugriffsklassen sind zur Zeit MySQL und Microsoft Access vorgesehen
''' </summary>
''' <remarks></remarks>
Public Class clsDB_Connector

#Region " Globale Variabeln "

    ''' <summary>
    ''' Only the one matching DBArt is created in DBLaden. The other stays Nothing, so every call
    ''' below depends on DBArt keeping the value it had when DBLaden ran.
    ''' </summary>
    Private MySQL As clsMySQL
    Private Access As clsAccess

    '***** dbBeTa Spezifischr Parameter
    Public intDBArt As Integer = 0

    '***** MySQL Parameter
    Public strServer As String = ""
    Public strPort As String = ""
    Public strUser As String = ""
    Public strPasswort As String = ""
    Public strDatenbank As String = ""

    '***** Microsoft Acces Parameter
    Public strProvider As String = ""
    Public strDatei As String = ""
    Public cmeMode As ADODB.ConnectModeEnum = ConnectModeEnum.adModeReadWrite

#End Region

    Public Property DBArt() As Integer
        Get
            Return Me.intDBArt
        End Get
        Set(ByVal value As Integer)
            Me.intDBArt = value
        End Set
    End Property

    Public Property Server() As String
        Get
            Return Me.strServer
        End Get
        Set(ByVal value As String)
            Me.strServer = value
        End Set
    End Property

    Public Property Port() As String
        Get
            Return Me.strPort
        End Get
        Set(ByVal value As String)
            Me.strPort = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return Me.strUser
        End Get
        Set(ByVal value As String)
            Me.strUser = value
        End Set
    End Property

    Public Property Passwort() As String
        Get
            Return Me.strPasswort
        End Get
        Set(ByVal value As String)
            Me.strPasswort = value
        End Set
    End Property

    Public Property Datenbank() As String
        Get
            Return Me.strDatenbank
        End Get
        Set(ByVal value As String)
            Me.strDatenbank = value
        End Set
    End Property

    Public Property Provider() As String
        Get
            Return Me.strProvider
        End Get
        Set(ByVal value As String)
            Me.strProvider = value
        End Set
    End Property

    Public Property Datei() As String
        Get
            Return Me.strDatei
        End Get
        Set(ByVal value As String)
            Me.strDatei = value
        End Set
    End Property

    Public Property Mode() As ADODB.ConnectModeEnum
        Get
            Return Me.cmeMode
        End Get
        Set(ByVal value As ADODB.ConnectModeEnum)
            Me.cmeMode = value
        End Set
    End Property

    ''' <summary>
    ''' Datenbank laden
    ''' </summary>
    ''' <returns>Wahr (True) oder Falsch (False)</returns>
    ''' <remarks>True - wenn Verbindung gegllückt ist, False - wenn Fehler</remarks>
    Public Function DBLaden(Optional blnDebugModus As Boolean = False) As Boolean

        DBLaden = False

        ' DBArt 1 opens MySQL and 3 opens Access. 2 and any other value create nothing and return
        ' False.
        Select Case intDBArt
            Case 1
                ' A new instance on every call, built from the current field values.
                MySQL = New clsMySQL

                MySQL.Server = strServer
                MySQL.Port = strPort
                MySQL.User = strUser
                MySQL.Passwort = strPasswort
                MySQL.Datenbank = strDatenbank

                ' The debug flag only reaches the MySQL side. Access has no such setting.
                MySQL.DebugModus = blnDebugModus

                DBLaden = MySQL.DBLaden
            Case 2

            Case 3
                ' strProvider is not passed on, so clsAccess connects with its own default
                ' provider.
                Access = New clsAccess

                Access.Datei = strDatei
                Access.Mode = cmeMode

                DBLaden = Access.DBLaden
        End Select

    End Function

    ''' <summary>
    ''' Datenbank schließen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DBSchliessen()
        ' Needs a prior DBLaden with the same DBArt, since the instance is only created there. Any
        ' other DBArt value does nothing.
        Select Case intDBArt
            Case 1
                Call MySQL.DBSchliessen()
            Case 3
                Call Access.DBSchliessen()
        End Select

    End Sub

    ''' <summary>
    ''' Keine Select SQL Befehle
    ''' </summary>
    ''' <param name="strSQL">Der SQL Befehl der ausgeführt werden soll</param>
    ''' <returns>Wahr (True) oder Falsch (False)</returns>
    ''' <remarks></remarks>
    Public Function SQLCommand(strSQL As String) As Boolean

        ' DBArt values other than 1 and 3 return False without running anything.
        SQLCommand = False

        Select Case intDBArt
            Case 1
                SQLCommand = MySQL.SQLCommand(strSQL)
            Case 3
                SQLCommand = Access.SQLCommand(strSQL)
        End Select
    End Function

    ''' <summary>
    ''' Keine Select SQL Befehle mit SErial Rückgabe
    ''' </summary>
    ''' <param name="strSQL">Der SQL Befehl der ausgeführt werden soll</param>
    ''' <returns>String = Serialy oder ""</returns>
    ''' <remarks></remarks>
    Public Function SQLCommand2(strSQL As String) As String

        ' New ids come back only from MySQL. Access and every other DBArt always get an empty
        ' string.
        SQLCommand2 = ""

        Select Case intDBArt
            Case 1
                ' The string comes straight from clsMySQL, so an empty result also stands for a
                ' failure there.
                SQLCommand2 = MySQL.SQLCommand2(strSQL)
            Case 3

        End Select
    End Function

    ''' <summary>
    ''' SELECT SQL Aufruf und Rückgabe eine Tabelle
    ''' </summary>
    ''' <param name="strSQL">Der SQL Befehl der ausgeführt werden soll</param>
    ''' <param name="datTabelle">Verweiss auf die Rückgabe Tabelle</param>
    ''' <returns>Wahr (True) oder Falsch (False)</returns>
    ''' <remarks></remarks>
    Public Function SQLSelect(
                           strSQL As String, _
                           ByRef datTabelle As DataTable _
                           ) As Boolean

        SQLSelect = False

        Select Case intDBArt
            Case 1
                ' datTabelle is passed ByRef, so the table the caller gets is the one the backend
                ' class fills.
                SQLSelect = MySQL.SQLSelect(strSQL, datTabelle)

            Case 3
                SQLSelect = Access.SQLSelect(strSQL, datTabelle)

            Case Else
                Call MsgBox(My.Resources.TexteAllgemein.strHinweisKeineDBVerbindung, MsgBoxStyle.Exclamation)
                SQLSelect = False

        End Select
    End Function


    ''' <summary>
    ''' Backup der dbBeTa Database
    ''' </summary>
    ''' <returns>Wahr (True) oder Falsch (False)</returns>
    ''' <remarks></remarks>
    Public Function DB_Backup(strBackupDatei As String, _
                              strBeTaVersion As String, _
                              Optional strDatenbankName As String = "", _
                              Optional strBetriebsName As String = "") As Boolean

        ' Only MySQL makes a backup. For Access the function keeps its default value of False, the
        ' same as the Case Else branch.
        Select Case intDBArt
            Case 1
                DB_Backup = MySQL.DB_Backup(strBackupDatei, strBeTaVersion, strDatenbankName, strBetriebsName)

            Case 3

            Case Else
                DB_Backup = False

        End Select
    End Function

    ''' <summary>
    ''' Backup der Stammdaten der dbBeTa Database
    ''' </summary>
    ''' <param name="strDatenbankName"></param>
    ''' <returns>Wahr (True) oder Falsch (False)</returns>
    ''' <remarks></remarks>
    Public Function DB_StammdatenBackup(strBackupDatei As String, _
                                        strBeTaVersion As String, _
                                        Optional strDatenbankName As String = "", _
                                        Optional strBetriebsName As String = "") As Boolean

        ' The same as DB_Backup: only MySQL makes a master-data backup, and Access and other types
        ' return False.
        Select Case intDBArt
            Case 1
                DB_StammdatenBackup = MySQL.DB_StammdatenBackup(strBackupDatei, strBeTaVersion, strDatenbankName, strBetriebsName)

            Case 3

            Case Else
                DB_StammdatenBackup = False

        End Select
    End Function


End Class
