Namespace My.Resources

    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BrateLor.TexteAllgemein", GetType(TexteAllgemein).Assembly)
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
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property BemerkungenName() As String
            Get
                Return ResourceManager.GetString("BemerkungenName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumName() As String
            Get
                Return ResourceManager.GetString("DatumName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KulturenName() As String
            Get
                Return ResourceManager.GetString("KulturenName", resourceCulture)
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

        Friend Shared ReadOnly Property strKeinRFIDGeraet() As String
            Get
                Return ResourceManager.GetString("strKeinRFIDGeraet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strPortFehler() As String
            Get
                Return ResourceManager.GetString("strPortFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaetigkeitenName() As String
            Get
                Return ResourceManager.GetString("TaetigkeitenName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZeitdauerName() As String
            Get
                Return ResourceManager.GetString("ZeitdauerName", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
