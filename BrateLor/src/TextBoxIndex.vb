''' <summary>
''' A TextBox that carries an integer Index and a string ZusatzInfo which the control itself never
''' reads; callers set and read them to tag individual boxes.
''' </summary>
Public Class TextBoxIndex
    Inherits TextBox

#Region "Variablendeklaration"
    Private intIndex As Integer
    Private strZusatzInfo As String
#End Region

#Region "Eigenschaften"
    Public Property ZusatzInfo As String
        Get
            Return Me.strZusatzInfo
        End Get
        Set(value As String)
            Me.strZusatzInfo = value
        End Set
    End Property

    Public Property Index As Integer
        Get
            Return Me.intIndex
        End Get
        Set(ByVal Value As Integer)
            Me.intIndex = Value
        End Set
    End Property
#End Region


End Class
