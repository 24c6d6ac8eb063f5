' Stand-in (stubs/): Devart.Data.MySql, the Devart dotConnect for MySQL API as far as
' BeTa7_DB_Connector/src/clsMySQL.vb calls it. It holds only those members and hands all work on
' to the NuGet package MySqlConnector 2.4.0 (open source, MIT). It is not the Devart product.

Imports MyC = MySqlConnector

Namespace Devart.Data.MySql

#Region " Verbindung "

    ''' <summary>
    ''' Verbindung zum MySQL/MariaDB Server. Die Einstellungen werden beim Open in einen
    ''' Verbindungs-String für MySqlConnector übersetzt.
    ''' </summary>
    Public Class MySqlConnection

        Friend ReadOnly Verbindung As New MyC.MySqlConnection()

        Public Property Host As String = ""
        Public Property Port As Integer = 3306
        Public Property Database As String = ""
        Public Property UserId As String = ""
        Public Property Password As String = ""
        Public Property Charset As String = ""
        Public Property Compress As Boolean = False

        Public Sub New()
        End Sub

        Public Sub Open()
            Dim bld As New MyC.MySqlConnectionStringBuilder()
            bld.Server = Host
            bld.Port = CUInt(Port)
            bld.Database = Database
            bld.UserID = UserId
            bld.Password = Password
            If Charset <> "" Then bld.CharacterSet = Charset
            bld.UseCompression = Compress
            ' Devart verschlüsselt nur auf Wunsch; Skripte mit mehreren Befehlen und @Variablen,
            ' Null-Datumswerte ('0000-00-00') lesbar, TINYINT(1) bleibt eine Zahl.
            bld.SslMode = MyC.MySqlSslMode.None
            bld.AllowUserVariables = True
            bld.ConvertZeroDateTime = True
            bld.TreatTinyAsBoolean = False
            Try
                Verbindung.Close()
                Verbindung.ConnectionString = bld.ConnectionString
                Verbindung.Open()
            Catch ex As MyC.MySqlException
                Throw New MySqlException(ex)
            End Try
        End Sub

        Public Sub Close()
            Verbindung.Close()
        End Sub

    End Class

#End Region

#Region " Befehl und Leser "

    Public Class MySqlCommand

        Private ReadOnly Befehl As MyC.MySqlCommand
        Private conVerbindung As MySqlConnection

        Public Sub New(ByVal commandText As String)
            Befehl = New MyC.MySqlCommand(commandText)
        End Sub

        Public Property Connection As MySqlConnection
            Get
                Return conVerbindung
            End Get
            Set(ByVal value As MySqlConnection)
                conVerbindung = value
                Befehl.Connection = If(value Is Nothing, Nothing, value.Verbindung)
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Befehl.ExecuteNonQuery()
            Catch ex As MyC.MySqlException
                Throw New MySqlException(ex)
            End Try
        End Function

        Public Function ExecuteReader() As MySqlDataReader
            Try
                Return New MySqlDataReader(Befehl.ExecuteReader())
            Catch ex As MyC.MySqlException
                Throw New MySqlException(ex)
            End Try
        End Function

    End Class

    Public Class MySqlDataReader

        Private ReadOnly Leser As MyC.MySqlDataReader

        Friend Sub New(ByVal leser As MyC.MySqlDataReader)
            Me.Leser = leser
        End Sub

        Public Function Read() As Boolean
            Try
                Return Leser.Read()
            Catch ex As MyC.MySqlException
                Throw New MySqlException(ex)
            End Try
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return Leser.GetString(i)
        End Function

        Public Sub Close()
            Leser.Close()
        End Sub

    End Class

    Public Class MySqlDataAdapter

        Private ReadOnly Adapter As MyC.MySqlDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal connection As MySqlConnection)
            Adapter = New MyC.MySqlDataAdapter(selectCommandText, connection.Verbindung)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Try
                Return Adapter.Fill(dataTable)
            Catch ex As MyC.MySqlException
                Throw New MySqlException(ex)
            End Try
        End Function

    End Class

#End Region

#Region " Fehler "

    ''' <summary>Fehler des Servers oder der Verbindung, mit der Meldung von MySqlConnector.</summary>
    Public Class MySqlException
        Inherits System.Data.Common.DbException

        Public Sub New(ByVal inner As MyC.MySqlException)
            MyBase.New(inner.Message, inner)
        End Sub

    End Class

#End Region

End Namespace
