''' <summary>
''' Personenbezogene Tätigkeitseingabe per Drag and Drop (Menü Fenster des Hauptfensters). Sie ist
''' die Tätigkeitseingabe mit Maus (BeTaDatenEingabe01) mit denselben Eingabemasken, ohne
''' Touchscreen-Modus.
''' </summary>
Public Class BeTaDatenEingabe031
    Inherits BeTaDatenEingabe01

    ''' <summary>
    ''' Vom Hauptfenster nach dessen Größenänderung aufgerufen, wie BeTaDatenEingabe01_ResizeEnd.
    ''' </summary>
    Public Sub BeTaDatenEingabe031_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs)
        BeTaDatenEingabe01_ResizeEnd(sender, e)
    End Sub

End Class
