Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class TexteAllgemein
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BeTaClassLibrary01.TexteAllgemein", GetType(TexteAllgemein).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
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
        
        Friend Shared ReadOnly Property BarcodeLetzteEingabeGeloescht() As String
            Get
                Return ResourceManager.GetString("BarcodeLetzteEingabeGeloescht", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BemerkungenName() As String
            Get
                Return ResourceManager.GetString("BemerkungenName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property butAdminLogIn() As String
            Get
                Return ResourceManager.GetString("butAdminLogIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DatumName() As String
            Get
                Return ResourceManager.GetString("DatumName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EintraegeLoeschen() As String
            Get
                Return ResourceManager.GetString("EintraegeLoeschen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EintragLoeschen() As String
            Get
                Return ResourceManager.GetString("EintragLoeschen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HinweisKeineDaten() As String
            Get
                Return ResourceManager.GetString("HinweisKeineDaten", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property KeinEintragGewaehlt() As String
            Get
                Return ResourceManager.GetString("KeinEintragGewaehlt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property KulturenName() As String
            Get
                Return ResourceManager.GetString("KulturenName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lblAdminPasswort() As String
            Get
                Return ResourceManager.GetString("lblAdminPasswort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lblAdmins() As String
            Get
                Return ResourceManager.GetString("lblAdmins", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MaterialName() As String
            Get
                Return ResourceManager.GetString("MaterialName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PersonalName() As String
            Get
                Return ResourceManager.GetString("PersonalName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StandorteName() As String
            Get
                Return ResourceManager.GetString("StandorteName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAdminAbfrage() As String
            Get
                Return ResourceManager.GetString("strAdminAbfrage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAdminAbfrageUeberschrift() As String
            Get
                Return ResourceManager.GetString("strAdminAbfrageUeberschrift", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strAdminWaehlen() As String
            Get
                Return ResourceManager.GetString("strAdminWaehlen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strBeTaWartetScanner() As String
            Get
                Return ResourceManager.GetString("strBeTaWartetScanner", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehler() As String
            Get
                Return ResourceManager.GetString("strFehler", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehlerUebertragung() As String
            Get
                Return ResourceManager.GetString("strFehlerUebertragung", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehltEingaben() As String
            Get
                Return ResourceManager.GetString("strFehltEingaben", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehltKultur() As String
            Get
                Return ResourceManager.GetString("strFehltKultur", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehltPersonal() As String
            Get
                Return ResourceManager.GetString("strFehltPersonal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehltStandort() As String
            Get
                Return ResourceManager.GetString("strFehltStandort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehltTaetigkeit() As String
            Get
                Return ResourceManager.GetString("strFehltTaetigkeit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strFehltZeitdauer() As String
            Get
                Return ResourceManager.GetString("strFehltZeitdauer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strKeineScannereingabe() As String
            Get
                Return ResourceManager.GetString("strKeineScannereingabe", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStandardKultur() As String
            Get
                Return ResourceManager.GetString("strStandardKultur", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStandardMaterial() As String
            Get
                Return ResourceManager.GetString("strStandardMaterial", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStandardPersonal() As String
            Get
                Return ResourceManager.GetString("strStandardPersonal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStandardStandort() As String
            Get
                Return ResourceManager.GetString("strStandardStandort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property strStandardTaetigkeit() As String
            Get
                Return ResourceManager.GetString("strStandardTaetigkeit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TaetigkeitenName() As String
            Get
                Return ResourceManager.GetString("TaetigkeitenName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Ueber100Eintraege() As String
            Get
                Return ResourceManager.GetString("Ueber100Eintraege", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Ueber500Eintraege() As String
            Get
                Return ResourceManager.GetString("Ueber500Eintraege", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ZeitdauerName() As String
            Get
                Return ResourceManager.GetString("ZeitdauerName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
