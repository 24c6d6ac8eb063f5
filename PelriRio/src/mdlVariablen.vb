' Holds the program-wide state used by the query module: the single database connector, its
' connection parameters, the mode flags and the user settings. `EinstellungenLaden` and
' `EinstellungenSpeichern` move the settings object between the registry wrapper and the shared
' `Einstellungen`.
Imports BeTa7_DB_Connector
Imports BrateLor

Module mdlVariablen

    ''' <summary>
    ''' The one connector shared by every query routine. `DB_VerbindungsAufbau` configures it from
    ''' the `str*` fields below.
    ''' </summary>
    Public DB_Connection As New BeTa7_DB_Connector.clsDB_Connector
    Public intDBArt As Integer = 0
    Public strServer As String = ""
    Public strPort As String = ""
    Public strUser As String = ""
    Public strPasswort As String = ""
    Public strDatenbank As String = ""
    Public strProvider As String = ""
    Public strDatei As String = ""
    Public blnDBVerbindungOK As Boolean = False
    ''' <summary>
    ''' Chooses which table set the `DatenSammeln*` routines query.
    ''' </summary>
    Public blnProdisModus As Boolean = False

    ''' <summary>
    ''' Hierüber werden alle Einstellungen der User verwaltet
    ''' </summary>
    Public BeTaRegistry As New clsBeTaRegistry
    Public Einstellungen As New clsBeTaEinstellungen

    ''' <summary>
    ''' OCX-Einstellung speichern
    ''' </summary>
    ''' <remarks>Als Sub, da keine Rückgabe!</remarks>
    Public Sub EinstellungenSpeichern()
        ' The object is handed over first because `RegSchreiben` writes the settings currently
        ' held by `BeTaRegistry`.
        BeTaRegistry.Einstellungen = Einstellungen
        BeTaRegistry.RegSchreiben()
    End Sub

    Public Sub EinstellungenLaden()
        BeTaRegistry.RegLesen(False)
        ' After reading, the shared `Einstellungen` is replaced by the registry's object, so
        ' references to the old instance no longer reflect changes.
        Einstellungen = BeTaRegistry.Einstellungen
    End Sub

#Region "Standortverteilung"

    ''' <summary>
    ''' Enthält Standortverteilung
    ''' </summary>
    ''' <remarks>
    ''' ID auf die Kulturstandortid
    ''' </remarks>
    Public Structure StandortverteilungTyp
        Dim KulturStandortID As Integer
        Dim KulturID As Integer
        Dim StandortID As Integer
        Dim StandortName As String
        Dim Flaeche As Single
        Dim Beginn As Date
        Dim Ende As Date
        Dim ID As String

    End Structure

#End Region

    Public intRand As Integer = 10



#Region "Datenstruktur"
    Public EditStammdaten As frmEditStammdaten
    Public Eingabedaten As New clsEingabeDaten


#End Region

End Module
