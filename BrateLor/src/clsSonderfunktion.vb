''' <summary>
''' Data holder for one special-function entry: an integer ID and action code, a text, a Double time
''' value and a barcode, with no logic beyond getters and setters. The defaults of 0 and empty
''' strings make a fresh instance the same blank record that clsSonderfunktionen builds as its
''' slot-0 fallback.
''' </summary>
Public Class clsSonderfunktion

    Private intID As Integer = 0
    Private strSonderfunktion As String = ""
    Private dblZeitwert As Double = 0
    Private strBarcode As String = ""
    Private intAZAktion As Integer = 0

#Region "Properties"
    Public Property ID As Integer
        Get
            Return Me.intID
        End Get
        Set(ByVal Value As Integer)
            Me.intID = Value
        End Set
    End Property

    Public Property Sonderfunktion As String
        Get
            Return Me.strSonderfunktion
        End Get
        Set(ByVal Value As String)
            Me.strSonderfunktion = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from Val of the list text, so a non-numeric field arrives as 0.
    ''' </summary>
    Public Property Zeitwert As Double
        Get
            Return Me.dblZeitwert
        End Get
        Set(ByVal Value As Double)
            Me.dblZeitwert = Value
        End Set
    End Property

    Public Property Barcode As String
        Get
            Return Me.strBarcode
        End Get
        Set(ByVal Value As String)
            Me.strBarcode = Value
        End Set
    End Property

    Public Property AZAktion As Integer
        Get
            Return Me.intAZAktion
        End Get
        Set(ByVal Value As Integer)
            Me.intAZAktion = Value
        End Set
    End Property

#End Region
End Class
