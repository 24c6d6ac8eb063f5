Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Stark typisierte Ressourcenklasse für die Bilder der BeTaClassLibrary02 (Resources.resx).
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Resources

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
                    resourceMan = New Global.System.Resources.ResourceManager("BeTa_ClassLibrary02.Resources", GetType(Resources).Assembly)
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
        '''  Pfeil nach oben (Kategorie eine Stelle nach oben schieben).
        '''</summary>
        Friend Shared ReadOnly Property oben_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("oben_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Pfeil nach unten (Kategorie eine Stelle nach unten schieben).
        '''</summary>
        Friend Shared ReadOnly Property unten_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("unten_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
