''' <summary>
''' Panel that stores an integer Index, only so that several panels can be told apart.
''' </summary>
Public Class PanelIndex
    Inherits Panel

    Private intIndex As Integer

    Public Property Index() As Integer
        Get
            Return intIndex
        End Get
        Set(value As Integer)
            intIndex = value
        End Set
    End Property

End Class
