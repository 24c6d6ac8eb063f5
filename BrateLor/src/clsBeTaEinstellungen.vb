' Holds a set of program and user preferences as plain values behind read/write properties, with
' defaults coming only from the field initializers. The values cover the usage mode, menu
' language, date ranges for evaluation and correction, demo settings, control window behaviour for
' barcode and mouse input, control widths and a database version. Every property stores and
' returns its value unchanged, with no validation, conversion or links between properties. Five
' tree status arrays and the journal order object are public fields, so callers read and change
' them directly rather than through properties. The Imports line allows members of
' clsProgrammEinstellungen to be used without qualification.
Imports BrateLor.clsProgrammEinstellungen

Public Class clsBeTaEinstellungen

    ''' <summary>
    ''' The last-used date and its flag are stored independently, so setting the flag does not
    ''' change what LetztesDatum returns.
    ''' </summary>
    Private datLetztesDatum As Date
    Private blnVerwendeLetztesDatum As Boolean
    ''' <summary>
    ''' These Date fields stay at the Date default of Nothing until set, and nothing checks that a
    ''' start date lies before its end date.
    ''' </summary>
    Private datAuswertungDatumAnfang, datAuswertungDatumEnde As Date
    Private datKorrekturDatumAnfang, datKorrekturDatumEnde As Date
    Private blnToolTipTreeview As Boolean = False
    ''' <summary>
    ''' Row and column for the evaluation category start at 0 and accept any Integer, including
    ''' negative values.
    ''' </summary>
    Private intAuswertungSTKategorieZeile, intAuswertungSTKategorieSpalte As Integer
    ''' <summary>
    ''' There are two independent widths, 250 and 450 by default, and this class never chooses
    ''' between them.
    ''' </summary>
    Private intUCOBreite As Integer = 250
    Private intUCOBreiteTouchScreen As Integer = 450
    ''' <summary>
    ''' These arrays stay Nothing until a caller assigns one, so a caller must check for Nothing
    ''' before indexing or reading Length.
    ''' </summary>
    Public PersonalTreeStatus() As clsTreeStatus
    Public KulturTreeStatus() As clsTreeStatus
    Public StandortTreeStatus() As clsTreeStatus
    Public TaetigkeitTreeStatus() As clsTreeStatus
    Public MaterialTreeStatus() As clsTreeStatus
    ''' <summary>
    ''' A default of 2 means both journal and selective use, as the property's value documentation
    ''' states.
    ''' </summary>
    Private intBeTaBenutzung As Integer = 2
    ''' <summary>
    ''' A default of 0 selects German, as the property's value documentation lists.
    ''' </summary>
    Private intSprache As Integer = 0
    Private blnProdisModus As Boolean = False
    Private blnRFIDModus As Boolean = False
    Private blnDemoModus As Boolean = False
    ''' <summary>
    ''' The demo duration defaults to 90 and the demo date to the Date default, and this class
    ''' computes nothing from the two.
    ''' </summary>
    Private intDemoDauer As Integer = 90
    Private datDemoDatum As Date
    Private strVSKey As String = "BeTa7"
    ''' <summary>
    ''' The control window settings come in barcode and mouse pairs of show, auto-save and
    ''' auto-time, so a new option for one input type usually needs its twin. The Booleans default
    ''' to False and the times to 0.
    ''' </summary>
    Private blnKontrollfensterZeigenBarcode As Boolean
    Private blnKontrollfensterZeigenMaus As Boolean
    Private blnKontrollfensterAutoSpeichernBarcode As Boolean
    Private blnKontrollfensterAutoSpeichernMaus As Boolean
    Private intKontrollfensterAutoZeitBarcode As Integer
    Private intKontrollfensterAutoZeitMaus As Integer
    Private intProgrammstart As Integer
    ''' <summary>
    ''' No default is assigned to the database version here, so it holds whatever the type's default
    ''' is until DBVersion is set.
    ''' </summary>
    Private verDBVersion As clsVersionsNummer
    Private blnDebugModus As Boolean

    ''' <summary>
    ''' Diese Eigenschaft bestimmt, ob BeTa als Tagesbuch, Selektivprogramm, oder als beides benutzt werden soll
    ''' </summary>
    ''' <value>
    ''' 0 = nur als Tagebuch,
    ''' 1 = nur als Selektivprogramm,
    ''' 2 = als Tagebuch und als Selektivprogramm   (Standardwert)
    ''' </value>
    Public Property BeTaBenutzung() As Integer
        Get
            ' Assigning to the property name sets the getter's return value, the same as the
            ' Return statements in the later getters.
            BeTaBenutzung = intBeTaBenutzung
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, so values outside 0 to 2 are stored as given and must be
            ' handled by whoever reads them.
            intBeTaBenutzung = value
        End Set
    End Property

    ''' <summary>
    ''' Diese Eigenschaft bestimmt, in welcher Sprache die Menuetexte angezeigt werden
    ''' </summary>
    ''' <value>
    ''' 0 = Deutsch    (Standardwert),
    ''' 1 = Englisch
    ''' 2 = Niederländisch
    ''' 3 = Französisch
    ''' </value>
    Public Property Sprache() As Integer
        Get
            Sprache = intSprache
        End Get
        Set(ByVal value As Integer)
            ' Values outside the documented range 0 to 3 are not rejected here.
            intSprache = value
        End Set
    End Property

    Public Property AuswertungSTKategorieZeile() As Integer
        Get
            AuswertungSTKategorieZeile = intAuswertungSTKategorieZeile
        End Get
        Set(ByVal value As Integer)
            intAuswertungSTKategorieZeile = value
        End Set
    End Property

    Public Property AuswertungSTKategorieSpalte() As Integer
        Get
            AuswertungSTKategorieSpalte = intAuswertungSTKategorieSpalte
        End Get
        Set(ByVal value As Integer)
            intAuswertungSTKategorieSpalte = value
        End Set
    End Property

    ''' <summary>
    ''' AuswertungDatumAnfang and AuswertungDatumEnde together form the evaluation range, and each
    ''' can be set alone, so the range may be temporarily inverted.
    ''' </summary>
    Public Property AuswertungDatumAnfang() As Date
        Get
            AuswertungDatumAnfang = datAuswertungDatumAnfang
        End Get
        Set(ByVal value As Date)
            datAuswertungDatumAnfang = value
        End Set
    End Property

    Public Property AuswertungDatumEnde() As Date
        Get
            AuswertungDatumEnde = datAuswertungDatumEnde
        End Get
        Set(ByVal value As Date)
            datAuswertungDatumEnde = value
        End Set
    End Property

    ''' <summary>
    ''' The correction range follows the same rules as the evaluation range, with no ordering check
    ''' between its start and end.
    ''' </summary>
    Public Property KorrekturDatumAnfang() As Date
        Get
            KorrekturDatumAnfang = datKorrekturDatumAnfang
        End Get
        Set(ByVal value As Date)
            datKorrekturDatumAnfang = value
        End Set
    End Property

    Public Property KorrekturDatumEnde() As Date
        Get
            KorrekturDatumEnde = datKorrekturDatumEnde
        End Get
        Set(ByVal value As Date)
            datKorrekturDatumEnde = value
        End Set
    End Property


    Public Property LetztesDatum() As Date
        Get
            LetztesDatum = datLetztesDatum
        End Get
        Set(ByVal value As Date)
            datLetztesDatum = value
        End Set
    End Property

    Public Property VerwendeLetztesDatum() As Boolean
        Get
            VerwendeLetztesDatum = blnVerwendeLetztesDatum
        End Get
        Set(ByVal value As Boolean)
            blnVerwendeLetztesDatum = value
        End Set
    End Property

    Public Property ProdisModus() As Boolean
        Get
            ProdisModus = blnProdisModus
        End Get
        Set(ByVal value As Boolean)
            blnProdisModus = value
        End Set
    End Property

    Public Property RFIDModus() As Boolean
        Get
            RFIDModus = blnRFIDModus
        End Get
        Set(ByVal value As Boolean)
            blnRFIDModus = value
        End Set
    End Property

    Public Property DemoModus() As Boolean
        Get
            DemoModus = blnDemoModus
        End Get
        Set(ByVal value As Boolean)
            blnDemoModus = value
        End Set
    End Property

    Public Property DemoDauer() As Integer
        Get
            DemoDauer = intDemoDauer
        End Get
        Set(ByVal value As Integer)
            intDemoDauer = value
        End Set
    End Property

    Public Property DemoDatum() As Date
        Get
            DemoDatum = datDemoDatum
        End Get
        Set(ByVal value As Date)
            datDemoDatum = value
        End Set
    End Property

    ''' <summary>
    ''' The setter overwrites the initial value completely, and an empty string or Nothing is stored
    ''' as is.
    ''' </summary>
    Public Property VSKey() As String
        Get
            VSKey = strVSKey
        End Get
        Set(ByVal value As String)
            strVSKey = value
        End Set
    End Property


    Public Property ToolTipTreeview() As Boolean
        Get
            Return blnToolTipTreeview
        End Get
        Set(ByVal value As Boolean)
            blnToolTipTreeview = value
        End Set
    End Property

    Public Property UCOBreite() As Integer
        Get
            Return intUCOBreite
        End Get
        Set(ByVal value As Integer)
            intUCOBreite = value
        End Set
    End Property


    ''' <summary>
    ''' The touch screen width is kept separate from UCOBreite, so changing one never changes the
    ''' other.
    ''' </summary>
    Public Property UCOBreiteTouchScreen() As Integer
        Get
            Return intUCOBreiteTouchScreen
        End Get
        Set(ByVal value As Integer)
            intUCOBreiteTouchScreen = value
        End Set
    End Property

    Public Property KontrollfensterZeigenMaus() As Boolean
        Get
            Return blnKontrollfensterZeigenMaus
        End Get
        Set(ByVal value As Boolean)
            blnKontrollfensterZeigenMaus = value
        End Set
    End Property

    Public Property KontrollfensterZeigenBarcode() As Boolean
        Get
            Return blnKontrollfensterZeigenBarcode
        End Get
        Set(ByVal value As Boolean)
            blnKontrollfensterZeigenBarcode = value
        End Set
    End Property

    Public Property KontrollfensterAutoSpeichernMaus() As Boolean
        Get
            Return blnKontrollfensterAutoSpeichernMaus
        End Get
        Set(ByVal value As Boolean)
            blnKontrollfensterAutoSpeichernMaus = value
        End Set
    End Property

    Public Property KontrollfensterAutoSpeichernBarcode() As Boolean
        Get
            Return blnKontrollfensterAutoSpeichernBarcode
        End Get
        Set(ByVal value As Boolean)
            blnKontrollfensterAutoSpeichernBarcode = value
        End Set
    End Property

    ''' <summary>
    ''' The auto-save times are plain Integers with no unit or lower bound enforced, so 0 or a
    ''' negative value is stored unchanged.
    ''' </summary>
    Public Property KontrollfensterAutoZeitBarcode() As Integer
        Get
            Return intKontrollfensterAutoZeitBarcode
        End Get
        Set(ByVal value As Integer)
            intKontrollfensterAutoZeitBarcode = value
        End Set
    End Property

    Public Property KontrollfensterAutoZeitMaus() As Integer
        Get
            Return intKontrollfensterAutoZeitMaus
        End Get
        Set(ByVal value As Integer)
            intKontrollfensterAutoZeitMaus = value
        End Set
    End Property

    Public Property Programmstart() As Integer
        Get
            Return intProgrammstart
        End Get
        Set(ByVal value As Integer)
            intProgrammstart = value
        End Set
    End Property

    Public Property DebugModus() As Boolean
        Get
            Return blnDebugModus
        End Get
        Set(value As Boolean)
            blnDebugModus = value
        End Set
    End Property

    Public Property DBVersion() As clsVersionsNummer
        Get
            DBVersion = verDBVersion
        End Get
        Set(ByVal value As clsVersionsNummer)
            verDBVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The journal order object is created together with each settings instance, so it is not
    ''' Nothing unless a caller replaces the public field.
    ''' </summary>
    Public ReihenfolgeTagebuch As New clsReihenfolgeTagebuch

    ''' <summary>
    ''' Standard-Konstruktor, ohne Parameter
    ''' </summary>
    Public Sub New()

    End Sub

End Class
