''' <summary>
''' Two-part version number with a major and a minor part, set through the two-argument constructor
''' or the properties. The parameterless constructor leaves both at the Integer default of 0;
''' nothing here compares or formats versions.
''' </summary>
Public Class clsVersionsNummer
#Region "Variablendeklaration"
    Private intHauptNummer As Integer
    Private intNebenNummer As Integer 'Detailverbesserungen
#End Region
#Region "Konstruktor"
    Public Sub New(ByVal intHauptVersionsNummer As Integer, ByVal intNebenVersionsNummer As Integer)
        Me.intHauptNummer = intHauptVersionsNummer
        Me.intNebenNummer = intNebenVersionsNummer
    End Sub
    Public Sub New()

    End Sub
#End Region
#Region "Properties"
    Public Property HauptNummer As Integer
        Get
            Return Me.intHauptNummer
        End Get
        Set(value As Integer)
            Me.intHauptNummer = value
        End Set
    End Property
    Public Property NebenNummer As Integer
        Get
            Return Me.intNebenNummer
        End Get
        Set(value As Integer)
            Me.intNebenNummer = value
        End Set
    End Property
#End Region
End Class
