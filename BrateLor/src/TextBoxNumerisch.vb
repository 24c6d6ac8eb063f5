Public Class TextBoxNumerisch
    Inherits TextBoxIndex

    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' Prüfen auf Ziffer
        Select Case Asc(e.KeyChar)
            ' Bestimmte  Keycodes durchlassen (RUECK, LEER)
            Case 8, 32, 44, 46 ' RUECK, LEER, KOMMA, PUNKT
            Case 48 To 57 ' Ziffern
            Case Else
                e.Handled = True ' Rest unterdrücken
        End Select
    End Sub


End Class
