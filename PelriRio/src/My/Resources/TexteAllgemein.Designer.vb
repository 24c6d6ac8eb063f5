Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class TexteAllgemein
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PelriRio.TexteAllgemein", GetType(TexteAllgemein).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bemerkungen.
        '''</summary>
        Friend Shared ReadOnly Property BemerkungenName() As String
            Get
                Return ResourceManager.GetString("BemerkungenName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Login.
        '''</summary>
        Friend Shared ReadOnly Property butAdminLogIn() As String
            Get
                Return ResourceManager.GetString("butAdminLogIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Datum.
        '''</summary>
        Friend Shared ReadOnly Property DatumName() As String
            Get
                Return ResourceManager.GetString("DatumName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Kulturen.
        '''</summary>
        Friend Shared ReadOnly Property KulturenName() As String
            Get
                Return ResourceManager.GetString("KulturenName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Login mit Kennwort.
        '''</summary>
        Friend Shared ReadOnly Property lblAdminPasswort() As String
            Get
                Return ResourceManager.GetString("lblAdminPasswort", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Adminepasswort.
        '''</summary>
        Friend Shared ReadOnly Property lblAdmins() As String
            Get
                Return ResourceManager.GetString("lblAdmins", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Materialbezeichnung.
        '''</summary>
        Friend Shared ReadOnly Property MaterialName() As String
            Get
                Return ResourceManager.GetString("MaterialName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Personalliste.
        '''</summary>
        Friend Shared ReadOnly Property PersonalName() As String
            Get
                Return ResourceManager.GetString("PersonalName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Standorte.
        '''</summary>
        Friend Shared ReadOnly Property StandorteName() As String
            Get
                Return ResourceManager.GetString("StandorteName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Achtung.
        '''</summary>
        Friend Shared ReadOnly Property strAchtung() As String
            Get
                Return ResourceManager.GetString("strAchtung", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bitte geben Sie die Sicherheitscheckpunkte ein.
        '''</summary>
        Friend Shared ReadOnly Property strAdminAbfrage() As String
            Get
                Return ResourceManager.GetString("strAdminAbfrage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bitte Sicherheitsposten eingeben.
        '''</summary>
        Friend Shared ReadOnly Property strAdminAbfrageUeberschrift() As String
            Get
                Return ResourceManager.GetString("strAdminAbfrageUeberschrift", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bitte Admin waehlen.
        '''</summary>
        Friend Shared ReadOnly Property strAdminWaehlen() As String
            Get
                Return ResourceManager.GetString("strAdminWaehlen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Beginn.
        '''</summary>
        Friend Shared ReadOnly Property strBeginn() As String
            Get
                Return ResourceManager.GetString("strBeginn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ende.
        '''</summary>
        Friend Shared ReadOnly Property strEnde() As String
            Get
                Return ResourceManager.GetString("strEnde", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Es fehlt mindestens eine Eingabe.
        '''</summary>
        Friend Shared ReadOnly Property strFehlendeEingaben() As String
            Get
                Return ResourceManager.GetString("strFehlendeEingaben", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Fehler.
        '''</summary>
        Friend Shared ReadOnly Property strFehler() As String
            Get
                Return ResourceManager.GetString("strFehler", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bei der Datenübertragung ist ein Fehler aufgetreten.
        '''</summary>
        Friend Shared ReadOnly Property strFehlerUebertragung() As String
            Get
                Return ResourceManager.GetString("strFehlerUebertragung", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Soll m².
        '''</summary>
        Friend Shared ReadOnly Property strFlaechen() As String
            Get
                Return ResourceManager.GetString("strFlaechen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Gruppendaten.
        '''</summary>
        Friend Shared ReadOnly Property strGruppendaten() As String
            Get
                Return ResourceManager.GetString("strGruppendaten", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to • Löschen Sie, wenn Sie das Sicherheitskennwort kennen. 
        '''Sie können gleichartigen Datensätzen auch einen &quot;/A&quot; in den Bemerkungen hinzufügen, um alle Datensätze mit einem Klick zu Löschen. Hängen Sie &quot;/A&quot; in die Bemerkungen des Datensatzes, den Sie als letztes löschen möchten,
        '''um alle Datensätze ab diesem Datensatz zu löschen.
        '''</summary>
        Friend Shared ReadOnly Property strKonsequenzLoeschenEinzeln() As String
            Get
                Return ResourceManager.GetString("strKonsequenzLoeschenEinzeln", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to • Löschen Sie, wenn Sie das Sicherheitskennwort kennen. 
        '''Sie können gleichartigen Datensätzen auch einen &quot;/A&quot; in den Bemerkungen hinzufügen, um alle Datensätze mit einem Klick zu Löschen. Fügen Sie &quot;/A&quot; in den Bemerkungen hinzu, um den gesamten Datensatz zu löschen.
        '''</summary>
        Friend Shared ReadOnly Property strKonsequenzLoeschenGruppe() As String
            Get
                Return ResourceManager.GetString("strKonsequenzLoeschenGruppe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Kürzel.
        '''</summary>
        Friend Shared ReadOnly Property strKuerzel() As String
            Get
                Return ResourceManager.GetString("strKuerzel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Löschen.
        '''</summary>
        Friend Shared ReadOnly Property strLoeschen() As String
            Get
                Return ResourceManager.GetString("strLoeschen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Möchten Sie den Datensatz löschen?.
        '''</summary>
        Friend Shared ReadOnly Property strLoeschenDatensatz() As String
            Get
                Return ResourceManager.GetString("strLoeschenDatensatz", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Möchten Sie die ganze Gruppe löschen?.
        '''</summary>
        Friend Shared ReadOnly Property strLoeschenGruppe() As String
            Get
                Return ResourceManager.GetString("strLoeschenGruppe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Möchten Sie die Standortverteilung löschen?.
        '''</summary>
        Friend Shared ReadOnly Property strLoeschenStandortverteilung() As String
            Get
                Return ResourceManager.GetString("strLoeschenStandortverteilung", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Löschen der Verpackungseinheit.
        '''</summary>
        Friend Shared ReadOnly Property strLoeschenVE() As String
            Get
                Return ResourceManager.GetString("strLoeschenVE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Verpackungseinheit.
        '''</summary>
        Friend Shared ReadOnly Property strVerpackungseinheit() As String
            Get
                Return ResourceManager.GetString("strVerpackungseinheit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tätigkeiten.
        '''</summary>
        Friend Shared ReadOnly Property TaetigkeitenName() As String
            Get
                Return ResourceManager.GetString("TaetigkeitenName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
