''' <summary>
''' Data holder for one user: a name, an integer PersonalID and a separate string ID, an
''' administrator flag and a password, defaulting to empty strings, 0 and False. The properties only
''' store and return their fields, with no checks.
''' </summary>
Public Class clsUser

    Private strName As String = ""
    Private intPersonalID As Integer = 0
    Private strID As String = ""
    Private blnIsAdmin As Boolean = False
    Private strPasswort As String = ""

    Public Property Name As String
        Get
            Return Me.strName
        End Get
        Set(value As String)
            Me.strName = value
        End Set
    End Property

    Public Property PersonalID As Integer
        Get
            Return Me.intPersonalID
        End Get
        Set(value As Integer)
            Me.intPersonalID = value
        End Set
    End Property

    Public Property ID As String
        Get
            Return Me.strID
        End Get
        Set(value As String)
            Me.strID = value
        End Set
    End Property

    Public Property IsAdmin As Boolean
        Get
            Return blnIsAdmin
        End Get
        Set(value As Boolean)
            Me.blnIsAdmin = value
        End Set
    End Property

    Public Property Passwort As String
        Get
            Return Me.strPasswort
        End Get
        Set(value As String)
            Me.strPasswort = value
        End Set
    End Property

End Class
