''' <summary>
''' Benutzungsarten von BeTa (Einstellungen.BeTaBenutzung, Tabelle system.intBeTaBenutzung und
''' die Eigenschaft BeTaBenutzung der Datenauswahl-Steuerelemente); die Werte entsprechen den
''' Ganzzahlen, mit denen die Einstellungen und Formulare arbeiten.
''' </summary>
Public Enum cENUM_BeTa_Benutzung
    ''' <summary>1 = Personal oder Kulturen/Standortverteilung</summary>
    AnzeigeNormal_Mit_Brutto = 1
    ''' <summary>2 = Personeneinsatz Standardmodus (Standardwert)</summary>
    AnzeigeNormal_Ohne_Brutto = 2
    ''' <summary>3 = Standortbezogen, ohne Personal und Zeitdauer</summary>
    AnzeigeStandort = 3
End Enum

Partial Public Class clsKategorienDaten

    ''' <summary>
    ''' Anzeigearten der Datenauswahl-Steuerelemente (Eigenschaft AnzeigeArt).
    ''' </summary>
    Public Enum AnzeigeArten
        ''' <summary>1 = Liste aller Einträge der Kategorie</summary>
        AlleAnzeigen = 1
        ''' <summary>2 = Bemerkungsfeld</summary>
        BemerkungAnzeigen = 2
        ''' <summary>3 = Material mit Menge und Verpackungseinheit</summary>
        MaterialAnzeigen = 3
    End Enum

End Class
