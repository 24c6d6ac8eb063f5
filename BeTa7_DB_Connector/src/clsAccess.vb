#Region " Imports "

Imports ADODB
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Data.OleDb

#End Region

''' <summary>
''' Eine Klasse für die BeTa Datenbankverbindung
''' </summary>
''' <remarks>
''' Bibliotheken:
'''   - "Microsoft.Jet.OLEDB.4.0"   - Für Microsoft Access
'''   - ADODB
'''   - System.Data.SqlTypes
''' </remarks>
Public Class clsAccess

#Region " Globale Variabeln "

    ''' <summary>
    ''' Shared by every SELECT on this instance, so queries run one after another, and DBLaden must
    ''' run first because the connection and cursor settings are put on it there.
    ''' </summary>
    Public Conn As New ADODB.Connection
    Public Rs01 As New ADODB.Recordset

    Private Cmd As New ADODB.Command

    '***** Provider Parameter
    Public strProvider As String = "Microsoft.Jet.OLEDB.4.0"

    Public strDatei As String = ""
    Public cmeMode As ADODB.ConnectModeEnum = ConnectModeEnum.adModeReadWrite

#End Region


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
    Public Function DBLaden() As Boolean

        Dim intEbenenZaehler As Integer = 0

        DBLaden = False

        Try
            '*** Datenbank Verbindung aufbauen
            With Me.Conn
                ' The provider is set before the Properties below so that Data Source and Mode
                ' apply to that provider.
                .Provider = Me.strProvider
                .Properties("Data Source").Value = Me.strDatei

                .Properties("Mode").Value = Me.cmeMode

                .Open()
            End With

            With Me.Rs01
                ' Bound once here, so SQLSelect only has to set Source and Open.
                .ActiveConnection = Conn
                .CursorType = CursorTypeEnum.adOpenDynamic
                ' A client-side cursor in ADO is always static, so the dynamic cursor type above
                ' is not what the recordset gets.
                .CursorLocation = CursorLocationEnum.adUseClient
                .LockType = LockTypeEnum.adLockPessimistic
            End With

            DBLaden = True
        Catch ex As Exception
            ' Only the file name is shown, not the exception text, and the caller gets False.
            Call MsgBox("Error connecting to file: " & strDatei, MsgBoxStyle.Critical, "Verbindungsfehler!")

            DBLaden = False
        End Try

    End Function

    ''' <summary>
    ''' Datenbank schließen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DBSchliessen()
        ' Errors while closing are ignored and no message is shown.
        Try
            If Me.Rs01.State <> ObjectStateEnum.adStateClosed Then Me.Rs01.Close()
            Me.Conn.Close()
        Catch ex As Exception

        End Try

    End Sub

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

        Try
            Me.Rs01.Source = strSQL
            Me.Rs01.Open()

            ' The rows are copied into a DataTable before the recordset is closed, so the caller
            ' keeps the data after Close.
            datTabelle = RecordsetToDataTable(Me.Rs01)

            Me.Rs01.Close()
            SQLSelect = True
        Catch ex As Exception
            Call MsgBox("Error/Fehler :" & ex.ToString, MsgBoxStyle.Information)

            SQLSelect = False
        End Try
    End Function

    ''' <summary>
    ''' Keine Select SQL Befehle
    ''' </summary>
    ''' <param name="strSQL">Der SQL Befehl der ausgeführt werden soll</param>
    ''' <returns>Wahr (True) oder Falsch (False)</returns>
    ''' <remarks></remarks>
    Public Function SQLCommand(strSQL As String) As Boolean

        Try
            ' A new Command on each call, so no text or settings from an earlier statement carry
            ' over.
            Me.Cmd = New ADODB.Command

            Me.Cmd.ActiveConnection = Me.Conn
            Me.Cmd.CommandText = strSQL

            Me.Cmd.Execute()

            SQLCommand = True
        Catch ex As Exception
            Call MsgBox("Error/Fehler :" & ex.ToString, MsgBoxStyle.Information)

            SQLCommand = False
        End Try
    End Function

    ''' <summary>
    ''' Generisches Auslesen eines Rekordsets in eine Tabelle
    ''' </summary>
    ''' <param name="recordset"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RecordsetToDataTable(recordset As ADODB.Recordset) As DataTable
        Dim AdapterOle As New OleDbDataAdapter()
        ' Every returned table has this name, whatever the query was.
        Dim TableData As New DataTable("Uebergabe")
        AdapterOle.Fill(TableData, recordset)
        Return TableData
    End Function

End Class
