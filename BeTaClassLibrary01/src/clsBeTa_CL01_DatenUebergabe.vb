' Holds the settings for a database connection in the class's private fields. Setting any of the
' eight connection properties calls DBNeu, which calls DB_Schliessen whenever blnDBVerbindungOK is
' True.
Option Strict On
Option Explicit On
Public Class clsBeTa_CL01_DatenUebergabe


	Public Property DBArt As Integer
		Get
			DBArt = intDBArt
		End Get
		Set(value As Integer)
			intDBArt = value
			' DBNeu runs even when the new value equals the old one, so reassigning an unchanged
			' value still calls DB_Schliessen.
			DBNeu()

		End Set
	End Property
	Public Property Server As String
		Get
			Server = strServer
		End Get
		Set(value As String)
			strServer = value
			DBNeu()

		End Set
	End Property
	Public Property Port As String
		Get
			Port = strPort
		End Get
		Set(value As String)
			strPort = value
			DBNeu()

		End Set
	End Property
	Public Property User As String
		Get
			User = strUser
		End Get
		Set(value As String)
			strUser = value
			DBNeu()

		End Set
	End Property
	Public Property Passwort As String
		Get
			Passwort = strPasswort
		End Get
		Set(value As String)
			strPasswort = value
			DBNeu()

		End Set
	End Property
	Public Property Datenbank As String
		Get
			Datenbank = strDatenbank
		End Get
		Set(value As String)
			strDatenbank = value
			DBNeu()

		End Set
	End Property
	Public Property Provider As String
		Get
			Provider = strProvider
		End Get
		Set(value As String)
			strProvider = value
			DBNeu()

		End Set
	End Property
	Public Property Datei As String
		Get
			Datei = strDatei
		End Get
		Set(value As String)
			strDatei = value
			DBNeu()

		End Set
	End Property


	''' <summary>
	''' Does nothing while blnDBVerbindungOK is False, so the properties can be filled in any order
	''' beforehand.
	''' </summary>
	Private Sub DBNeu()
		If blnDBVerbindungOK Then
			DB_Schliessen()
		End If
	End Sub


    ''' <summary>
    ''' Unlike the connection properties, changing this flag never calls DBNeu.
    ''' </summary>
    Public Property ProdisModus As Boolean
        Get
            ProdisModus = blnProdisModus
        End Get
        Set(value As Boolean)
            blnProdisModus = value
        End Set
    End Property

End Class
