''' <summary>
''' Keeps a keyed list of selection entries in a 1-based array: slot 0 is never used, and
''' intAnzahlDaten is both the entry count and the highest used index. Add, AddAmount, Delete and
''' DeleteByText do nothing while Gesperrt is True, but Clear ignores the lock. Add keeps keys
''' unique through Contains. Contains also raises the matched entry's ZusatzZaehler, so a repeated
''' Add of an existing key leaves the list unchanged but counts the attempt.
''' </summary>
Public Class clsDatenAuswahl

    Public Structure AuswahlDatenTyp
        Dim Key As Integer
        Dim Text As String
        Dim Amount As Single
        Dim VE As String
        Dim ZusatzZaehler As Integer
    End Structure

    Private intAnzahlDaten As Integer = 0
    Private blnAuswahlGesperrt As Boolean = False
    Private AuswahlDaten(0) As AuswahlDatenTyp

    Public Property AnzahlDaten() As Integer
        Get
            Return intAnzahlDaten
        End Get
        Set(value As Integer)
            ' Changes the count without resizing the array; the loops index up to this value, so
            ' it must not exceed the array's upper bound.
            intAnzahlDaten = value
        End Set
    End Property

    Public Property Gesperrt() As Boolean
        Get
            Return blnAuswahlGesperrt
        End Get
        Set(value As Boolean)
            blnAuswahlGesperrt = value
        End Set
    End Property

    ''' <summary>
    ''' Valid indices are 1 to AnzahlDaten. The element is a Structure, so the getter returns a
    ''' copy; changing a field of it changes nothing stored until the whole value is assigned back.
    ''' </summary>
    Default Public Property Item(i As Integer) As AuswahlDatenTyp
        Get
            Item = AuswahlDaten(i)
        End Get
        Set(value As AuswahlDatenTyp)
            AuswahlDaten(i) = value
        End Set
    End Property

    ''' <summary>
    ''' Example: adding keys 5 and 7 fills slots 1 and 2 with AnzahlDaten 2; another Add with key 5
    ''' adds nothing and raises slot 1's ZusatzZaehler to 1.
    ''' </summary>
    Public Sub Add(intKey As Integer, strText As String, Optional sngAmount As Single = 0.0, Optional strVE As String = "")
        If Not blnAuswahlGesperrt Then
            'Prüfen ob Key vorhanden ist
            If Contains(intKey) = False Then
                intAnzahlDaten += 1
                ReDim Preserve AuswahlDaten(intAnzahlDaten)
                'Hinzufügen
                AuswahlDaten(intAnzahlDaten).Key = intKey
                AuswahlDaten(intAnzahlDaten).Text = strText
                AuswahlDaten(intAnzahlDaten).Amount = sngAmount
                AuswahlDaten(intAnzahlDaten).VE = strVE
                AuswahlDaten(intAnzahlDaten).ZusatzZaehler = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the stored Amount instead of adding to it; unknown keys are ignored.
    ''' </summary>
    Public Sub AddAmount(intKey As Integer, sngAmount As Single)
        If Not blnAuswahlGesperrt Then
            Dim intIndex As Integer
            'Prüfen ob Key vorhanden ist
            intIndex = IContains(intKey)
            If intIndex > -1 Then
                AuswahlDaten(intIndex).Amount = sngAmount
            End If
        End If
    End Sub

    Public Sub Clear()
        intAnzahlDaten = 0
        ReDim AuswahlDaten(0)
    End Sub

    ''' <summary>
    ''' Removes only the first match and shifts later entries down. Example: with keys 5 and 7,
    ''' Delete(5) moves 7 into slot 1 and trims the array to 0..1.
    ''' </summary>
    Public Sub Delete(intKey As Integer)
        If Not blnAuswahlGesperrt Then
            Dim i, i2 As Integer
            For i = 1 To intAnzahlDaten
                If AuswahlDaten(i).Key = intKey Then
                    For i2 = i + 1 To intAnzahlDaten
                        AuswahlDaten(i2 - 1) = AuswahlDaten(i2)
                    Next
                    intAnzahlDaten -= 1
                    ReDim Preserve AuswahlDaten(intAnzahlDaten)
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Sub DeleteByText(strText As String)
        If Not blnAuswahlGesperrt Then
            Dim i, i2 As Integer
            For i = 1 To intAnzahlDaten
                If AuswahlDaten(i).Text = strText Then
                    For i2 = i + 1 To intAnzahlDaten
                        AuswahlDaten(i2 - 1) = AuswahlDaten(i2)
                    Next
                    intAnzahlDaten -= 1
                    ReDim Preserve AuswahlDaten(intAnzahlDaten)
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Function Contains(intKey As Integer) As Boolean
        Dim i As Integer
        Contains = False
        For i = 1 To intAnzahlDaten
            If AuswahlDaten(i).Key = intKey Then
                Contains = True
                AuswahlDaten(i).ZusatzZaehler += 1
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the slot number, or -1 if the key is absent; unlike Contains, it leaves
    ''' ZusatzZaehler alone.
    ''' </summary>
    Public Function IContains(intKey As Integer) As Integer
        Dim i As Integer
        IContains = -1
        For i = 1 To intAnzahlDaten
            If AuswahlDaten(i).Key = intKey Then
                IContains = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' An unknown key gives 0, which cannot be told apart from a stored amount of 0.
    ''' </summary>
    Public Function Amount(intKey As Integer) As Single
        Dim i As Integer
        Amount = 0
        For i = 1 To intAnzahlDaten
            If AuswahlDaten(i).Key = intKey Then
                Amount = AuswahlDaten(i).Amount
                Exit For
            End If
        Next
    End Function

End Class
