''' <summary>
''' Keeps eight diary table column categories, each with a display name from the resources, a
''' position (Stelle), a database field name, a visibility flag and a column format, and lets
''' callers read them by category index or by position. Categories use array slots 1 to 8, and the
''' constructor never fills slot 0. Lookups by position scan slots 1 to 8 and stop at the first
''' matching Stelle, so they depend on positions staying distinct. Rauf and Runter exchange a
''' category's position with its neighbour's, and NormaleReihenfolgeWiederherstellen sets each
''' position back to its category's index.
''' </summary>
Public Class clsReihenfolgeTagebuch

    Private intStelle(6) As Integer
    ''' <summary>
    ''' Declared with upper bound 8, so it has slots 0 to 8, and only 1 to 8 carry categories.
    ''' </summary>
    Private katKategorie(8) As KategorienTyp

    Sub New()

        ' The starting order gives each category a Stelle equal to its index and makes every
        ' category visible. Spaltenformat is 0 for the text-like columns, 2 for Datum and 1 for
        ' Zeitdauer.
        katKategorie(1).Name = My.Resources.TexteAllgemein.PersonalName
        katKategorie(1).Stelle = 1
        katKategorie(1).DBFeldname = "Name"
        katKategorie(1).Spaltenformat = 0
        katKategorie(1).Sichtbar = True

        katKategorie(2).Name = My.Resources.TexteAllgemein.KulturenName
        katKategorie(2).Stelle = 2
        katKategorie(2).DBFeldname = "Kulturname"
        katKategorie(2).Spaltenformat = 0
        katKategorie(2).Sichtbar = True

        katKategorie(3).Name = My.Resources.TexteAllgemein.StandorteName
        katKategorie(3).Stelle = 3
        katKategorie(3).DBFeldname = "Standortname"
        katKategorie(3).Spaltenformat = 0
        katKategorie(3).Sichtbar = True

        katKategorie(4).Name = My.Resources.TexteAllgemein.TaetigkeitenName
        katKategorie(4).Stelle = 4
        katKategorie(4).DBFeldname = "Taetigkeiten"
        katKategorie(4).Spaltenformat = 0
        katKategorie(4).Sichtbar = True

        katKategorie(5).Name = My.Resources.TexteAllgemein.MaterialName
        katKategorie(5).Stelle = 5
        katKategorie(5).DBFeldname = "MaterialName"
        katKategorie(5).Spaltenformat = 0
        katKategorie(5).Sichtbar = True

        katKategorie(6).Name = My.Resources.TexteAllgemein.DatumName
        katKategorie(6).Stelle = 6
        katKategorie(6).DBFeldname = "Datum"
        katKategorie(6).Spaltenformat = 2
        katKategorie(6).Sichtbar = True

        katKategorie(7).Name = My.Resources.TexteAllgemein.BemerkungenName
        katKategorie(7).Stelle = 7
        katKategorie(7).DBFeldname = "Bemerkung"
        katKategorie(7).Spaltenformat = 0
        katKategorie(7).Sichtbar = True

        katKategorie(8).Name = My.Resources.TexteAllgemein.ZeitdauerName
        katKategorie(8).Stelle = 8
        katKategorie(8).DBFeldname = "Zeitdauer"
        katKategorie(8).Spaltenformat = 1
        katKategorie(8).Sichtbar = True
    End Sub
    ''' <summary>
    ''' Default indexer that reads the field name by category index, not by position; its setter
    ''' stores nothing.
    ''' </summary>
    Default Public Property DBFeldname(Index As Integer) As String
        Get
            Dim strReihenfolgeNummer As String = katKategorie(Index).DBFeldname

            Return strReihenfolgeNummer
        End Get
        Set(value As String)

        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string when no category holds the requested position, for example position
    ''' 0 or 9.
    ''' </summary>
    Public Property DBFeldnameNachStelle(intStelle As Integer) As String
        Get
            Dim strDBFeldnameNachStelle As String = ""

            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    strDBFeldnameNachStelle = katKategorie(i).DBFeldname
                    Exit For
                End If
            Next
            Return strDBFeldnameNachStelle
        End Get
        Set(value As String)

        End Set
    End Property
    Public Property NameNachStelle(intStelle As Integer) As String
        Get
            Dim strNameNachStelle As String = ""

            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    strNameNachStelle = katKategorie(i).Name
                    Exit For
                End If
            Next
            Return strNameNachStelle
        End Get
        Set(value As String)

        End Set
    End Property
    ''' <summary>
    ''' Returns 0 when nothing matches, and since slot 0 is never filled, 0 can serve as the
    ''' not-found result.
    ''' </summary>
    Public Property IndexNachStelle(intStelle As Integer) As Integer
        Get
            Dim intIndexNachStelle As Integer = 0

            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    intIndexNachStelle = i
                    Exit For
                End If
            Next
            Return intIndexNachStelle
        End Get
        Set(value As Integer)

        End Set
    End Property
    ''' <summary>
    ''' Only Stelle is compared, and the Sichtbar flag plays no part in the match, so the result
    ''' equals IndexNachStelle for the same argument.
    ''' </summary>
    Public Property IndexNachSichtbarerStelle(intStelle As Integer) As Integer
        Get
            Dim intIndexNachStelle As Integer = 0

            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    intIndexNachStelle = i
                    Exit For
                End If
            Next
            Return intIndexNachStelle
        End Get
        Set(value As Integer)

        End Set
    End Property
    Public Property SichtbarNachStelle(intStelle As Integer) As Boolean
        Get
            ' Stays False when no category holds the position.
            Dim bolIndexNachStelle As Boolean

            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    bolIndexNachStelle = katKategorie(i).Sichtbar
                    Exit For
                End If
            Next
            Return bolIndexNachStelle
        End Get
        Set(value As Boolean)
            ' Changes only the first category found at that position, and an unmatched position
            ' leaves every category unchanged.
            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    katKategorie(i).Sichtbar = value
                    Exit For
                End If
            Next
        End Set
    End Property
    Public Property SpaltenformatNachStelle(intStelle As Integer) As Integer
        Get
            ' Stays 0 when no category holds the position.
            Dim intSpaltenformat As Integer
            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    intSpaltenformat = katKategorie(i).Spaltenformat
                    Exit For
                End If
            Next
            Return intSpaltenformat
        End Get
        Set(value As Integer)
            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    katKategorie(i).Spaltenformat = value
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Indexed by category number, so renaming category 3 changes that category wherever it
    ''' currently sits.
    ''' </summary>
    Public Property Kategorie(i As Integer) As String
        Get
            Dim strReihenfolgeNummer As String = katKategorie(i).Name

            Return strReihenfolgeNummer
        End Get
        Set(value As String)
            katKategorie(i).Name = value
        End Set
    End Property
    Public Property Stelle(i As Integer) As Integer
        Get
            Dim intReihenfolgeNummer As Integer = katKategorie(i).Stelle

            Return intReihenfolgeNummer
        End Get
        Set(value As Integer)
            ' Sets one category's position without moving any other, so two categories can end up
            ' sharing a position, and lookups by position then return the lower index.
            katKategorie(i).Stelle = value
        End Set
    End Property
    ''' <summary>
    ''' Get maps a position to the category index found there, or 0 if none is found. Set works the
    ''' other way and gives category number value the position intStelle.
    ''' </summary>
    Public Property Reihenfolge(intStelle As Integer) As Integer
        Get
            Dim intKatNummer As Integer

            For i = 1 To 8
                If katKategorie(i).Stelle = intStelle Then
                    intKatNummer = i
                    Exit For
                End If
            Next
            Return intKatNummer
        End Get
        Set(value As Integer)
            ' For example, Reihenfolge(3) = 5 puts category 5 at position 3 and leaves whatever
            ' category already had position 3 there as well.
            katKategorie(value).Stelle = intStelle
        End Set
    End Property
    Public Property Sichtbar(i As Integer) As Boolean
        Get
            Dim bolSichtbar As Boolean = katKategorie(i).Sichtbar

            Return bolSichtbar
        End Get
        Set(value As Boolean)
            katKategorie(i).Sichtbar = value
        End Set
    End Property
    Public Property Spaltenformat(i As Integer) As Integer
        Get
            Dim intFormat As Integer = katKategorie(i).Spaltenformat

            Return intFormat
        End Get
        Set(value As Integer)
            katKategorie(i).Spaltenformat = value
        End Set
    End Property
    ''' <summary>
    ''' Afterwards position i holds category i again for all eight categories, while visibility and
    ''' formats keep their values.
    ''' </summary>
    Public Sub NormaleReihenfolgeWiederherstellen()
        For i = 1 To 8
            katKategorie(i).Stelle = i
        Next
    End Sub
    ''' <summary>
    ''' Moves a category one place toward the front. If category 4 sits at position 4, the category
    ''' at position 3 moves to 4 and category 4 takes 3. At position 1 nothing changes. The
    ''' neighbour search covers slots 1 to 6.
    ''' </summary>
    Public Sub Rauf(intKatNummer As Integer)
        If katKategorie(intKatNummer).Stelle > 1 Then
            For i = 1 To 6
                If katKategorie(i).Stelle = katKategorie(intKatNummer).Stelle - 1 Then
                    katKategorie(i).Stelle = katKategorie(i).Stelle + 1
                    Exit For
                End If
            Next
            ' This runs after the loop because the loop compares against the category's old
            ' position.
            katKategorie(intKatNummer).Stelle = katKategorie(intKatNummer).Stelle - 1
        End If
    End Sub
    ''' <summary>
    ''' Moves a category one place toward the back, but only while its position is below 6. If
    ''' category 2 sits at position 2, the category at position 3 moves to 2 and category 2 takes 3.
    ''' </summary>
    Public Sub Runter(intKatNummer As Integer)
        If katKategorie(intKatNummer).Stelle < 6 Then
            For i = 1 To 6
                If katKategorie(i).Stelle = katKategorie(intKatNummer).Stelle + 1 Then
                    katKategorie(i).Stelle = katKategorie(i).Stelle - 1
                    Exit For
                End If
            Next
            ' As in Rauf, the category's own position changes only after the neighbour has been
            ' shifted.
            katKategorie(intKatNummer).Stelle = katKategorie(intKatNummer).Stelle + 1
        End If
    End Sub
    ''' <summary>
    ''' Counts visible categories among slots 1 to 8, whatever their positions.
    ''' </summary>
    Public Function AnzahlSichtbareSpalten() As Integer
        Dim intSumme As Integer = 0

        For i = 1 To 8
            If katKategorie(i).Sichtbar = True Then
                intSumme = intSumme + 1
            End If
        Next
        Return intSumme
    End Function
    ''' <summary>
    ''' Each value of this structure describes one column. Because it is a structure, the setters
    ''' assign through the array element so that the stored entry itself changes.
    ''' </summary>
    Private Structure KategorienTyp
        Public Name As String
        Public Stelle As Integer
        Public DBFeldname As String
        Public Sichtbar As Boolean
        Public Spaltenformat As Integer
    End Structure
End Class
