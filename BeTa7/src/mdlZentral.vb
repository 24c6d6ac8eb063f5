''' <summary>
''' Reports whether any currently open form of the application has the given name, ignoring letter
''' case.
''' </summary>
Module mdlZentral

    Public Function FormIsLoaded(ByVal sName As String) As Boolean
        'Deklaration
        Dim bLoaded As Boolean
        Dim frmOffen As Form

        'Vorbelegung
        bLoaded = False

        'Abfrage, gibt's dieses Form?
        For Each frmOffen In Application.OpenForms()
            ' Both names are lowercased, so "FrmMain" matches "frmmain"; the loop stops at the
            ' first match.
            If frmOffen.Name.ToLower() = sName.ToLower Then
                bLoaded = True
                Exit For
            End If
        Next

        'Rückgabewert
        FormIsLoaded = bLoaded

    End Function

End Module
