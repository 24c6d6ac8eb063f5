''' <summary>
''' Holds the display name and visibility flag of six categories and derives from them a numbered
''' list of headings for the visible ones. Every name setter, and every visibility setter whose
''' value really changes, calls UeberschriftenVergeben. That method walks the categories in a fixed
''' order and writes the names of visible ones into slots 1, 2, 3 and so on. The visibility setters
''' also keep intAnzahlAngezeigterKategorien in step by adding or subtracting one. Callers read the
''' result through the default Ueberschrift indexer together with AnzahlAngezeigterKategorien.
''' </summary>
Public Class clsKategorienDaten

    Private strPersonalName As String
    ''' <summary>
    ''' All six flags start True, matching the starting count of 6 below; a changed default here
    ''' needs a matching count.
    ''' </summary>
    Private blnAnzeigePersonal As Boolean = True
    Private strKulturenName As String
    Private blnAnzeigeKulturen As Boolean = True
    Private strTaetigkeitenName As String
    Private blnAnzeigeTaetigkeiten As Boolean = True
    Private strStandorteName As String
    Private blnAnzeigeStandorte As Boolean = True
    Private strMaterialName As String
    Private blnAnzeigeMaterial As Boolean = True
    Private strBemerkungenName As String
    Private blnAnzeigeBemerkungen As Boolean = True
    ''' <summary>
    ''' Indices 0 to 6; slot 0 is never written and headings sit in slots 1 up to the visible count.
    ''' </summary>
    Private strUeberschrift(6) As String
    ''' <summary>
    ''' Matches the number of True flags only because each visibility setter adjusts it on a real
    ''' change, between 0 and 6.
    ''' </summary>
    Private intAnzahlAngezeigterKategorien As Integer = 6

    'NameKategorie, Anzeige Kategorie, Überschriften

    'PersonalName, Anzeige Personal
    Public Property PersonalName() As String
        Get
            Return strPersonalName
        End Get
        Set(value As String)
            ' Rebuilds all headings. A name given to a hidden category is kept and appears once
            ' that category is shown again.
            strPersonalName = value
            'Überschriften vergeben
            UeberschriftenVergeben()
        End Set
    End Property

    Public Property AnzeigePersonal() As Boolean
        Get
            Return blnAnzeigePersonal
        End Get
        Set(value As Boolean)
            Dim intAnzKategorie As Integer = intAnzahlAngezeigterKategorien
            Dim blnAnzeigePersonalAlt As Boolean = blnAnzeigePersonal
            ' The old value is saved first so a repeated assignment neither shifts the count nor
            ' rebuilds the headings.
            blnAnzeigePersonal = value
            'Bei Änderung der Anzeige
            If blnAnzeigePersonalAlt <> blnAnzeigePersonal Then
                If blnAnzeigePersonal = True Then
                    intAnzahlAngezeigterKategorien += 1
                Else
                    ' Example: hiding this category from the starting state lowers the count from
                    ' 6 to 5.
                    intAnzahlAngezeigterKategorien -= 1
                End If
                'Überschriften vergeben
                UeberschriftenVergeben()
            End If
        End Set
    End Property

    'KulturenName, Anzeige Kulturen
    Public Property KulturenName() As String
        Get
            Return strKulturenName
        End Get
        Set(value As String)
            ' Kulturen comes second in the heading order, so it is heading 2 when Personal is
            ' visible and heading 1 otherwise.
            strKulturenName = value
            'Überschriften vergeben
            UeberschriftenVergeben()
        End Set
    End Property

    Public Property AnzeigeKulturen() As Boolean
        Get
            Return blnAnzeigeKulturen
        End Get
        Set(value As Boolean)
            Dim intAnzKategorie As Integer = intAnzahlAngezeigterKategorien
            Dim blnAnzeigeKulturenAlt As Boolean = blnAnzeigeKulturen
            blnAnzeigeKulturen = value
            'Bei Änderung der Anzeige
            If blnAnzeigeKulturenAlt <> blnAnzeigeKulturen Then
                If blnAnzeigeKulturen = True Then
                    intAnzahlAngezeigterKategorien += 1
                Else
                    intAnzahlAngezeigterKategorien -= 1
                End If
                'Überschriften vergeben
                UeberschriftenVergeben()
            End If
        End Set
    End Property

    'TaetigkeitenName, Anzeige Taetigkeiten
    Public Property TaetigkeitenName() As String
        Get
            Return strTaetigkeitenName
        End Get
        Set(value As String)
            ' A renamed Taetigkeiten heading lands after Standorte, because that is the order
            ' UeberschriftenVergeben uses.
            strTaetigkeitenName = value
            'Überschriften vergeben
            UeberschriftenVergeben()
        End Set
    End Property

    Public Property AnzeigeTaetigkeiten() As Boolean
        Get
            Return blnAnzeigeTaetigkeiten
        End Get
        Set(value As Boolean)
            Dim intAnzKategorie As Integer = intAnzahlAngezeigterKategorien
            Dim blnAnzeigeTaetigkeitenAlt As Boolean = blnAnzeigeTaetigkeiten
            blnAnzeigeTaetigkeiten = value
            'Bei Änderung der Anzeige
            If blnAnzeigeTaetigkeitenAlt <> blnAnzeigeTaetigkeiten Then
                If blnAnzeigeTaetigkeiten = True Then
                    ' Showing Taetigkeiten again pushes Material and Bemerkungen one slot further
                    ' up.
                    intAnzahlAngezeigterKategorien += 1
                Else
                    intAnzahlAngezeigterKategorien -= 1
                End If
                'Überschriften vergeben
                UeberschriftenVergeben()
            End If
        End Set
    End Property

    'StandorteName, Anzeige Standorte
    Public Property StandorteName() As String
        Get
            Return strStandorteName
        End Get
        Set(value As String)
            strStandorteName = value
            'Überschriften vergeben
            UeberschriftenVergeben()
        End Set
    End Property

    Public Property AnzeigeStandorte() As Boolean
        Get
            Return blnAnzeigeStandorte
        End Get
        Set(value As Boolean)
            Dim intAnzKategorie As Integer = intAnzahlAngezeigterKategorien
            Dim blnAnzeigeStandorteAlt As Boolean = blnAnzeigeStandorte
            ' Toggling Standorte shifts every later heading, so Taetigkeiten, Material and
            ' Bemerkungen all change slot number.
            blnAnzeigeStandorte = value
            'Bei Änderung der Anzeige
            If blnAnzeigeStandorteAlt <> blnAnzeigeStandorte Then
                If blnAnzeigeStandorte = True Then
                    intAnzahlAngezeigterKategorien += 1
                Else
                    intAnzahlAngezeigterKategorien -= 1
                End If
                'Überschriften vergeben
                UeberschriftenVergeben()
            End If
        End Set
    End Property
    'MaterialName, Anzeige Material
    Public Property MaterialName() As String
        Get
            Return strMaterialName
        End Get
        Set(value As String)
            strMaterialName = value
            'Überschriften vergeben
            UeberschriftenVergeben()
        End Set
    End Property

    Public Property AnzeigeMaterial() As Boolean
        Get
            Return blnAnzeigeMaterial
        End Get
        Set(value As Boolean)
            Dim intAnzKategorie As Integer = intAnzahlAngezeigterKategorien
            Dim blnAnzeigeMaterialAlt As Boolean = blnAnzeigeMaterial
            blnAnzeigeMaterial = value
            'Bei Änderung der Anzeige
            If blnAnzeigeMaterialAlt <> blnAnzeigeMaterial Then
                If blnAnzeigeMaterial = True Then
                    intAnzahlAngezeigterKategorien += 1
                Else
                    intAnzahlAngezeigterKategorien -= 1
                End If
                'Überschriften vergeben
                UeberschriftenVergeben()
            End If
        End Set
    End Property

    'BemerkungenName, Anzeige Bemerkungen
    Public Property BemerkungenName() As String
        Get
            Return strBemerkungenName
        End Get
        Set(value As String)
            ' Bemerkungen is always the last visible category, so when shown its heading index
            ' equals the visible count.
            strBemerkungenName = value
            'Überschriften vergeben
            UeberschriftenVergeben()
        End Set
    End Property

    Public Property AnzeigeBemerkungen() As Boolean
        Get
            Return blnAnzeigeBemerkungen
        End Get
        Set(value As Boolean)
            Dim intAnzKategorie As Integer = intAnzahlAngezeigterKategorien
            Dim blnAnzeigeBemerkungenAlt As Boolean = blnAnzeigeBemerkungen
            blnAnzeigeBemerkungen = value
            'Bei Änderung der Anzeige
            If blnAnzeigeBemerkungenAlt <> blnAnzeigeBemerkungen Then
                If blnAnzeigeBemerkungen = True Then
                    ' Example: with every category shown, turning Bemerkungen off leaves the count
                    ' at 5 and slots 1 to 5 unchanged.
                    intAnzahlAngezeigterKategorien += 1
                Else
                    intAnzahlAngezeigterKategorien -= 1
                End If
                'Überschriften vergeben
                UeberschriftenVergeben()
            End If
        End Set
    End Property

    'Überschriften
    Public Property AnzahlAngezeigterKategorien() As Integer
        Get
            ' Always between 0 and 6 while changes go through the visibility setters.
            Return intAnzahlAngezeigterKategorien
        End Get
        Set(value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Only slots 1 to AnzahlAngezeigterKategorien hold current headings; higher slots keep what
    ''' earlier rebuilds wrote, slot 0 stays Nothing, and numbers above 6 throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property Ueberschrift(intNummer As Integer) As String
        Get
            Return strUeberschrift(intNummer)
        End Get
        Set(value As String)

        End Set
    End Property

    ''' <summary>
    ''' Order is Personal, Kulturen, Standorte, Taetigkeiten, Material, Bemerkungen. Example: with
    ''' only AnzeigeKulturen False, slot 1 is Personal, 2 Standorte, 3 Taetigkeiten, 4 Material and
    ''' 5 Bemerkungen, and slot 6 is not rewritten.
    ''' </summary>
    Private Sub UeberschriftenVergeben()
        'Existierende Überschriften vergeben
        Dim intNummer As Integer = 0
        'Überschriften vergeben
        If blnAnzeigePersonal = True Then
            intNummer += 1
            ' Names never assigned are Nothing, so a visible category without a name yields a
            ' Nothing heading.
            strUeberschrift(intNummer) = strPersonalName
        End If
        'Überschriften vergeben
        If blnAnzeigeKulturen = True Then
            intNummer += 1
            strUeberschrift(intNummer) = strKulturenName
        End If
        'Überschriften vergeben
        If blnAnzeigeStandorte = True Then
            intNummer += 1
            strUeberschrift(intNummer) = strStandorteName
        End If
        'Überschriften vergeben
        If blnAnzeigeTaetigkeiten = True Then
            intNummer += 1
            strUeberschrift(intNummer) = strTaetigkeitenName
        End If
        'Überschriften vergeben
        If blnAnzeigeMaterial = True Then
            intNummer += 1
            strUeberschrift(intNummer) = strMaterialName
        End If
        'Überschriften vergeben
        If blnAnzeigeBemerkungen = True Then
            intNummer += 1
            strUeberschrift(intNummer) = strBemerkungenName
        End If
    End Sub

End Class
