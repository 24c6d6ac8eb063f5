Imports BeTa7_DB_Connector

Module mdlVariablen
    Public DatenKorrektur01a As BetaDatenKorrektur01a
    Public KontrolleEingabe As frmBeTaKontrolleEingabe
    Public EinzelKorrektur As frmBeTaEinzelKorrektur

    '------------------------------ DB-Variablen
    Public DB_Connection As New BeTa7_DB_Connector.clsDB_Connector
    ''' <summary>
    ''' Only the value 1 opens a connection in DB_VerbindungsAufbau; the default 0 leaves the
    ''' database unconnected.
    ''' </summary>
    Public intDBArt As Integer = 0 '1= mySQL, 2= ODBC
    Public strServer As String = ""
    Public strPort As String = ""
    Public strUser As String = ""
    Public strPasswort As String = ""
    Public strDatenbank As String = ""
    Public strProvider As String = ""
    Public strDatei As String = ""

    ''' <summary>
    ''' Set by DB_VerbindungsAufbau and cleared by DB_Schliessen.
    ''' </summary>
    Public blnDBVerbindungOK As Boolean = False
    ''' <summary>
    ''' When True, queries switch to the Prodis tables (Staff, Jobs, Resources, OCultures) and the
    ''' location category is hidden.
    ''' </summary>
    Public blnProdisModus As Boolean = False
    '-----------------------------------------------

    Public BeTaRegistry As New BrateLor.clsBeTaRegistry
    Public Einstellungen As New BrateLor.clsBeTaEinstellungen
    ' Breite der Usercontrols; wird aktuell nicht benötigt -> Größe wird zukünftig dynamisch festgelegt
    'Breite der Kopfzeile darf nicht kleiner sein, als Kopfzeile des Buchungsblockes.
    Public intUCOBreite As Integer = 250
    Public intUCOBreiteTouchScreen As Integer = 250

    Public intRand As Integer = 10


    ''' <summary>
    ''' Nutzungsarten von BeTa (Einstellungen.BeTaBenutzung, system.intBeTaBenutzung): 1 Personal
    ''' oder Kulturen/Standortverteilung, 2 Personeneinsatz Standardmodus, 3 Kulturen/Standortverteilung.
    ''' </summary>
    Public Enum EnumBeTaNutzung
        SaFaMit = 1
        SaFaOhne = 2
        Standort = 3
    End Enum

    '---------------------Eingabe: Einstellungen und einstellungsblock für die Wahl des Modus für die Logik der Eingabe
    Public strEingabeModus As String = ""
    Public Eingabedaten As New BrateLor.clsEingabeDaten
    '---------------------

    '---------------------- Historie der Buchungen
    Public strLetzteEingabeID As String = "" 'aktuell verwendete ID für die Eingabe (z.B. wiederholte Eingaben nach Absenden bei Screen-Eingabe)
    '---------------------

    Public Sub EinstellungenSpeichern(Optional Auswertungsfenster As Boolean = False,
                                      Optional Korrekturfenster As Boolean = False,
                                      Optional Eingabefenster As Boolean = False)
        ' The three window flags default to False, so any flag not passed is written as False.
        BeTaRegistry.Einstellungen = Einstellungen
        BeTaRegistry.Auswertungsfenster = Auswertungsfenster
        BeTaRegistry.Korrekturfenster = Korrekturfenster
        BeTaRegistry.Eingabefenster = Eingabefenster
        BeTaRegistry.RegSchreiben()
    End Sub

    Public Sub EinstellungenLaden()
        BeTaRegistry.RegLesen(False)
        ' This replaces the Einstellungen reference; code still holding the old object keeps the
        ' old values.
        Einstellungen = BeTaRegistry.Einstellungen
    End Sub


    ''' <summary>
    ''' Holds the IDs and numeric values of one booking.
    ''' </summary>
    Structure TaetigkeitenIDsTyp
        Dim Person As Integer
        Dim Kultur As Integer
        Dim Standort As Integer
        Dim Flaeche As Single
        Dim Taetigkeit As Integer
        Dim Material As Integer
        Dim MaterialAmount As Single
        Dim Zeit As Single
        Dim Datum As Date
        Dim Erlaeuterung As String
        Dim ID As String
    End Structure

    ''' <summary>
    ''' Holds the same booking as display text, plus MaterialVE and without ID.
    ''' </summary>
    Structure TaetigkeitenTyp
        Dim Person As String
        Dim Kultur As String
        Dim Standort As String
        Dim Flaeche As String
        Dim Taetigkeit As String
        Dim Material As String
        Dim MaterialAmount As String
        Dim MaterialVE As String
        Dim Zeit As String
        Dim Datum As Date
        Dim Erlaeuterung As String
    End Structure

End Module
