''' <summary>
''' Bundles one set of input data: six clsDatenAuswahl lists plus a date, begin and end dates and a
''' duration. The list getters hand out the live objects, so entries added through them change this
''' instance directly. Each Anzahl property reads the count from whichever list is currently
''' assigned. Every list starts as a new empty instance, so none is Nothing unless a setter assigns
''' Nothing.
''' </summary>
Public Class clsEingabeDaten

    'Enthält die Eingabedaten

    Private daPersonen As New clsDatenAuswahl
    Private daKulturen As New clsDatenAuswahl
    Private daStandorte As New clsDatenAuswahl
    Private daTaetigkeiten As New clsDatenAuswahl
    Private daMaterialien As New clsDatenAuswahl
    Private daBemerkungen As New clsDatenAuswahl
    ''' <summary>
    ''' All Date fields hold the default Date value until assigned.
    ''' </summary>
    Private datDatum As Date
    Private datDatumBeginn As Date
    Private datDatumEnde As Date
    Private sngZeitdauer As Single
    Private strBemerkung As String

    'Personen
    Public Property AnzahlPersonen() As Integer
        Get
            ' The count always comes from the current list, so it follows every Add, Delete or
            ' Clear made on that object.
            Return daPersonen.AnzahlDaten
        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property Personen() As clsDatenAuswahl
        Get
            Return daPersonen
        End Get
        Set(value As clsDatenAuswahl)
            ' Only the reference is stored; the previous list is dropped from this instance, while
            ' other holders of it keep using it.
            daPersonen = value
        End Set
    End Property

    'Kulturen
    Public Property AnzahlKulturen() As Integer
        Get
            Return daKulturen.AnzahlDaten
        End Get
        Set(value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Personen: the getter returns the stored object itself and the setter swaps
    ''' the reference, so AnzahlKulturen follows the new list.
    ''' </summary>
    Public Property Kulturen() As clsDatenAuswahl
        Get
            Return daKulturen
        End Get
        Set(value As clsDatenAuswahl)
            daKulturen = value
        End Set
    End Property

    'Standorte
    Public Property AnzahlStandorte() As Integer
        Get
            Return daStandorte.AnzahlDaten
        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property Standorte() As clsDatenAuswahl
        Get
            Return daStandorte
        End Get
        Set(value As clsDatenAuswahl)
            daStandorte = value
        End Set
    End Property

    'Taetigkeiten
    Public Property AnzahlTaetigkeiten() As Integer
        Get
            Return daTaetigkeiten.AnzahlDaten
        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property Taetigkeiten() As clsDatenAuswahl
        Get
            Return daTaetigkeiten
        End Get
        Set(value As clsDatenAuswahl)
            daTaetigkeiten = value
        End Set
    End Property

    'Materialien
    Public Property AnzahlMaterialien() As Integer
        Get
            Return daMaterialien.AnzahlDaten
        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property Materialien() As clsDatenAuswahl
        Get
            Return daMaterialien
        End Get
        Set(value As clsDatenAuswahl)
            daMaterialien = value
        End Set
    End Property

    'Bemerkungen
    Public Property AnzahlBemerkungen() As Integer
        Get
            Return daBemerkungen.AnzahlDaten
        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property Bemerkungen() As clsDatenAuswahl
        Get
            Return daBemerkungen
        End Get
        Set(value As clsDatenAuswahl)
            daBemerkungen = value
        End Set
    End Property

    'Datum, Dauer, Beginn, Ende
    Public Property Datum() As Date
        Get
            Return datDatum
        End Get
        Set(value As Date)
            datDatum = value
        End Set
    End Property

    Public Property DatumBeginn() As Date
        Get
            Return datDatumBeginn
        End Get
        Set(value As Date)
            datDatumBeginn = value
        End Set
    End Property

    Public Property DatumEnde() As Date
        Get
            Return datDatumEnde
        End Get
        Set(value As Date)
            datDatumEnde = value
        End Set
    End Property

    Public Property Zeitdauer() As Single
        Get
            Return sngZeitdauer
        End Get
        Set(value As Single)
            sngZeitdauer = value
        End Set
    End Property

End Class
