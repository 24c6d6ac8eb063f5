' Stand-in (stubs/): ADODB, the ActiveX Data Objects interop assembly, as far as
' BeTa7_DB_Connector/src/clsAccess.vb calls it. Access files are read through the Jet engine
' (Microsoft.Jet.OLEDB.4.0), a Windows component that does not exist here, so this stand-in only
' keeps the settings it is given: Connection.Open, Recordset.Open and Command.Execute fail with a
' clear message, and clsAccess runs into its own error handling.

Namespace ADODB

#Region " Aufzählungen "

    Public Enum ConnectModeEnum
        adModeUnknown = 0
        adModeRead = 1
        adModeWrite = 2
        adModeReadWrite = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum CursorLocationEnum
        adUseNone = 1
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

#End Region

#Region " Eigenschaften "

    ''' <summary>Eine Provider-Eigenschaft (z.B. "Data Source", "Mode").</summary>
    Public Class [Property]
        Public Property Name As String = ""
        Public Property Value As Object
    End Class

    Public Class Properties
        Private ReadOnly Liste As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal Name As String) As [Property]
            Get
                If Not Liste.ContainsKey(Name) Then Liste(Name) = New [Property] With {.Name = Name}
                Return Liste(Name)
            End Get
        End Property
    End Class

#End Region

#Region " Verbindung, Recordset, Befehl "

    Friend Module JetFehler
        Public Function KeinProvider(ByVal strProvider As String) As Exception
            Return New NotSupportedException("Der Provider '" & strProvider & "' (Microsoft Jet/Access) ist auf diesem System nicht verfügbar; Access-Dateien können nicht geöffnet werden.")
        End Function
    End Module

    Public Class Connection
        Public Property Provider As String = ""
        Public ReadOnly Property Properties As New Properties

        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            Throw KeinProvider(Provider)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Recordset
        Public Property ActiveConnection As Object
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
        Public Property Source As Object
        ''' <summary>Stays closed, since Open always fails here.</summary>
        Public ReadOnly Property State As ObjectStateEnum = ObjectStateEnum.adStateClosed

        Public Sub Open()
            Dim c As Connection = TryCast(ActiveConnection, Connection)
            Throw KeinProvider(If(c Is Nothing, "", c.Provider))
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""

        Public Function Execute() As Recordset
            Throw KeinProvider(If(ActiveConnection Is Nothing, "", ActiveConnection.Provider))
        End Function
    End Class

#End Region

End Namespace
