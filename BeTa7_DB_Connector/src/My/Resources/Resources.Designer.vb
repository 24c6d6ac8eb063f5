Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BeTa7_DB_Connector.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property MySQL_Backup_beta7() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_beta7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Datenbank() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Datenbank", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Kopf() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Kopf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Kulturen() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Kulturen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Kulturstandorte() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Kulturstandorte", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Material() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Material", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Standorte() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Standorte", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_StdTaetigkeiten() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_StdTaetigkeiten", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_system() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_system", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Taetigkeiten() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Taetigkeiten", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Backup_Units() As String
            Get
                Return ResourceManager.GetString("MySQL_Backup_Units", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MySQL_Buckup_Personal() As String
            Get
                Return ResourceManager.GetString("MySQL_Buckup_Personal", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
