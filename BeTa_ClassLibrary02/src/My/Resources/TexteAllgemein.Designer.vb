Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Stark typisierte Ressourcenklasse für die Texte der BeTaClassLibrary02 (TexteAllgemein.resx).
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class TexteAllgemein

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BeTa_ClassLibrary02.TexteAllgemein", GetType(TexteAllgemein).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle Abfragen.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Bemerkungen
        '''</summary>
        Friend Shared ReadOnly Property BemerkungenName() As String
            Get
                Return ResourceManager.GetString("BemerkungenName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Die Daten werden berechnet ...
        '''</summary>
        Friend Shared ReadOnly Property HinweisDatenberechnung() As String
            Get
                Return ResourceManager.GetString("HinweisDatenberechnung", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Der Zeitraum wird vorberechnet ...
        '''</summary>
        Friend Shared ReadOnly Property HinweisDatenVorberechnung() As String
            Get
                Return ResourceManager.GetString("HinweisDatenVorberechnung", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Für Zeilen und Spalten wurde dieselbe Kategorie gewählt. Bitte zwei verschiedene Kategorien wählen.
        '''</summary>
        Friend Shared ReadOnly Property HinweisGleicheKategorien() As String
            Get
                Return ResourceManager.GetString("HinweisGleicheKategorien", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Für die gewählte Auswahl sind keine Daten vorhanden.
        '''</summary>
        Friend Shared ReadOnly Property HinweisKeineDaten() As String
            Get
                Return ResourceManager.GetString("HinweisKeineDaten", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Kulturen
        '''</summary>
        Friend Shared ReadOnly Property KulturenName() As String
            Get
                Return ResourceManager.GetString("KulturenName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Material
        '''</summary>
        Friend Shared ReadOnly Property MaterialName() As String
            Get
                Return ResourceManager.GetString("MaterialName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Personal
        '''</summary>
        Friend Shared ReadOnly Property PersonalName() As String
            Get
                Return ResourceManager.GetString("PersonalName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Standorte
        '''</summary>
        Friend Shared ReadOnly Property StandorteName() As String
            Get
                Return ResourceManager.GetString("StandorteName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich alle Einträge
        '''</summary>
        Friend Shared ReadOnly Property strAlleEintraege() As String
            Get
                Return ResourceManager.GetString("strAlleEintraege", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich Tätigkeiten
        '''</summary>
        Friend Shared ReadOnly Property TaetigkeitenName() As String
            Get
                Return ResourceManager.GetString("TaetigkeitenName", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
