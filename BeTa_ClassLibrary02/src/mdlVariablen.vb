''' <summary>
''' Holds the project-wide shared state: the connection object and its settings, which
''' DB_VerbindungsAufbau copies into DB_Connection, and the blnDBVerbindungOK and blnProdisModus
''' flags the query routines read. It also keeps layout widths, the registry wrapper with the
''' current Einstellungen and Eingabedaten, the DatenAuswertung01a/01b references, and tree-status
''' arrays for five menu categories. EinstellungenSpeichern and EinstellungenLaden move settings
''' between Einstellungen and BeTaRegistry, writing with RegSchreiben and reading with RegLesen.
''' </summary>
Module mdlVariablen

    '************************************************************************************************
    'Globale Variablen/Objekte (für den Projektübergreifenden Zugriff!!!!)
    '************************************************************************************************

    'DB
    Public DB_Connection As New BeTa7_DB_Connector.clsDB_Connector
    ''' <summary>
    ''' DB_VerbindungsAufbau only connects when this is 1, so the initial 0 makes it return False.
    ''' </summary>
    Public intDBArt As Integer = 0 'Art der DB (1=MySQL, 2=MS Access, 3=PostgreSQL)
    Public strServer As String = ""
    Public strPort As String = ""
    Public strUser As String = ""
    Public strPasswort As String = ""
    Public strDatenbank As String = ""
    Public strProvider As String = ""
    Public strDatei As String = ""

    Public blnDBVerbindungOK As Boolean = False

    Public blnProdisModus As Boolean = False

    'Farbvariablen etc
    Public intUCOBreite As Integer = 250
    Public intUCOBreiteTouchScreen As Integer = 250

    Public intRand As Integer = 10

    'Registry
    Public BeTaRegistry As New BrateLor.clsBeTaRegistry
    Public Einstellungen As New BrateLor.clsBeTaEinstellungen
    Public Eingabedaten As New BrateLor.clsEingabeDaten

    'Datenauswertung
    Public DatenAuswertung01a As BeTaDatenAuswertung01a
    Public DatenAuswertung01b As BeTaDatenAuswertung01b

    'Menüsteuerung (Projektoberbegriff= Erfassung von Arbeitszeit, Material, Mengenbuchungen,...)
    Public PersonalTreeStatus() As BrateLor.clsTreeStatus
    Public KulturTreeStatus() As BrateLor.clsTreeStatus
    Public StandortTreeStatus() As BrateLor.clsTreeStatus
    Public TaetigkeitTreeStatus() As BrateLor.clsTreeStatus
    Public MaterialTreeStatus() As BrateLor.clsTreeStatus

    '************************************************************************************************
    '---------------------NUR NOCH steuerung via Registry / BeTa-Einstellungen----------------------
    '************************************************************************************************

    Public Sub EinstellungenSpeichern()
        ' Einstellungen is handed to the wrapper and Auswertungsfenster is set before
        ' RegSchreiben, so both are part of the write.
        BeTaRegistry.Einstellungen = Einstellungen
        BeTaRegistry.Auswertungsfenster = True
        BeTaRegistry.RegSchreiben()
    End Sub

    Public Sub EinstellungenLaden()
        BeTaRegistry.RegLesen(False)
        Einstellungen = BeTaRegistry.Einstellungen
    End Sub

End Module
