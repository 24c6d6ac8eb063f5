''' <summary>
''' MonthCalendar that also stores an integer Index and a free ZusatzInfo string, which it never
''' uses itself, so handlers can identify the sender or read extra data from it.
''' </summary>
Public Class MonthCalendarIndex
    Inherits MonthCalendar

    'Property Index
    Private intIndex As Integer

    'Zusatzinfo
    Private strZusatzInfo As String

    Public Property ZusatzInfo() As String
        Get
            Return strZusatzInfo
        End Get
        Set(value As String)
            strZusatzInfo = value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return intIndex
        End Get
        Set(value As Integer)
            intIndex = value
        End Set
    End Property

End Class
