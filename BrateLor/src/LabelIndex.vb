''' <summary>
''' Label that carries three plain integers, Index, Zeile and Spalte, which the label never reads
''' itself; they let shared event handlers work out which label raised an event.
''' </summary>
Public Class LabelIndex
    Inherits Label

    Private intIndex As Integer
    Private intZeile As Integer
    Private intSpalte As Integer

    Public Property Index() As Integer
        Get
            Return intIndex
        End Get
        Set(value As Integer)
            intIndex = value
        End Set
    End Property

    Public Property Zeile() As Integer
        Get
            Return intZeile
        End Get
        Set(value As Integer)
            intZeile = value
        End Set
    End Property

    Public Property Spalte() As Integer
        Get
            Return intSpalte
        End Get
        Set(value As Integer)
            intSpalte = value
        End Set
    End Property

End Class
