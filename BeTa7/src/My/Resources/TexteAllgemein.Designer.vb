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
            MyBase.New()
        End Sub

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BeTa7.TexteAllgemein", GetType(TexteAllgemein).Assembly)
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

        Friend Shared ReadOnly Property HinweisBetriebGeloescht() As String
            Get
                Return ResourceManager.GetString("HinweisBetriebGeloescht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HinweisBetriebGeschlossen() As String
            Get
                Return ResourceManager.GetString("HinweisBetriebGeschlossen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HinweisFehlerBackup() As String
            Get
                Return ResourceManager.GetString("HinweisFehlerBackup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HinweisKeinBetriebGeoeffnet() As String
            Get
                Return ResourceManager.GetString("HinweisKeinBetriebGeoeffnet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HinweisKeineServerVerbindung() As String
            Get
                Return ResourceManager.GetString("HinweisKeineServerVerbindung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HinweisSystemtabellenErstellt() As String
            Get
                Return ResourceManager.GetString("HinweisSystemtabellenErstellt", resourceCulture)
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

        Friend Shared ReadOnly Property SonderfunktionenName() As String
            Get
                Return ResourceManager.GetString("SonderfunktionenName", resourceCulture)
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

        Friend Shared ReadOnly Property strBetriebOeffnen() As String
            Get
                Return ResourceManager.GetString("strBetriebOeffnen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBetriebSichern() As String
            Get
                Return ResourceManager.GetString("strBetriebSichern", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strBetriebWiederherstellen() As String
            Get
                Return ResourceManager.GetString("strBetriebWiederherstellen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDateiFilter() As String
            Get
                Return ResourceManager.GetString("strDateiFilter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBNameVorhanden() As String
            Get
                Return ResourceManager.GetString("strDBNameVorhanden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBPasswortAendernFehler() As String
            Get
                Return ResourceManager.GetString("strDBPasswortAendernFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBPasswortAendernLeer() As String
            Get
                Return ResourceManager.GetString("strDBPasswortAendernLeer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBPasswortAendernOK() As String
            Get
                Return ResourceManager.GetString("strDBPasswortAendernOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBPasswortAendernUngleich() As String
            Get
                Return ResourceManager.GetString("strDBPasswortAendernUngleich", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBUeberschreiben() As String
            Get
                Return ResourceManager.GetString("strDBUeberschreiben", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDBUeberschreibenWiederherstellen() As String
            Get
                Return ResourceManager.GetString("strDBUeberschreibenWiederherstellen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strDruckenSeite() As String
            Get
                Return ResourceManager.GetString("strDruckenSeite", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strInfoDemoText() As String
            Get
                Return ResourceManager.GetString("strInfoDemoText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvBeTa6Auswahl() As String
            Get
                Return ResourceManager.GetString("strKonvBeTa6Auswahl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvBeTa6VerbindungFehler() As String
            Get
                Return ResourceManager.GetString("strKonvBeTa6VerbindungFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvBeTa6VerbindungOK() As String
            Get
                Return ResourceManager.GetString("strKonvBeTa6VerbindungOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvBeTa7VerbindungFehler() As String
            Get
                Return ResourceManager.GetString("strKonvBeTa7VerbindungFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvBeTa7VerbindungOK() As String
            Get
                Return ResourceManager.GetString("strKonvBeTa7VerbindungOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvBetriebsnamenFehlt() As String
            Get
                Return ResourceManager.GetString("strKonvBetriebsnamenFehlt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvDBAnlegenFehler() As String
            Get
                Return ResourceManager.GetString("strKonvDBAnlegenFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvDBAnlegenOK() As String
            Get
                Return ResourceManager.GetString("strKonvDBAnlegenOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvertierung() As String
            Get
                Return ResourceManager.GetString("strKonvertierung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvKulturenFehler() As String
            Get
                Return ResourceManager.GetString("strKonvKulturenFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvKulturenOK() As String
            Get
                Return ResourceManager.GetString("strKonvKulturenOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvPersonalFehler() As String
            Get
                Return ResourceManager.GetString("strKonvPersonalFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvPersonalOK() As String
            Get
                Return ResourceManager.GetString("strKonvPersonalOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvStandorteFehler() As String
            Get
                Return ResourceManager.GetString("strKonvStandorteFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvStandorteOK() As String
            Get
                Return ResourceManager.GetString("strKonvStandorteOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvStandortverteilungenFehler() As String
            Get
                Return ResourceManager.GetString("strKonvStandortverteilungenFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvStandortverteilungenOK() As String
            Get
                Return ResourceManager.GetString("strKonvStandortverteilungenOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvTaetigkeitenFehler() As String
            Get
                Return ResourceManager.GetString("strKonvTaetigkeitenFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvTaetigkeitenOK() As String
            Get
                Return ResourceManager.GetString("strKonvTaetigkeitenOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvTaetigkeitsEingabenFehler() As String
            Get
                Return ResourceManager.GetString("strKonvTaetigkeitsEingabenFehler", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strKonvTaetigkeitsEingabenOK() As String
            Get
                Return ResourceManager.GetString("strKonvTaetigkeitsEingabenOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMeldungAenderungEinstellungen() As String
            Get
                Return ResourceManager.GetString("strMeldungAenderungEinstellungen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMeldungBetriebLoeschen1() As String
            Get
                Return ResourceManager.GetString("strMeldungBetriebLoeschen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMeldungBetriebLoeschen2() As String
            Get
                Return ResourceManager.GetString("strMeldungBetriebLoeschen2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMeldungDBAenderung() As String
            Get
                Return ResourceManager.GetString("strMeldungDBAenderung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strMeldungSprachenwechsel() As String
            Get
                Return ResourceManager.GetString("strMeldungSprachenwechsel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strNeuerBetrieb() As String
            Get
                Return ResourceManager.GetString("strNeuerBetrieb", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strRFIDWarnung() As String
            Get
                Return ResourceManager.GetString("strRFIDWarnung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStartDemoTextKO() As String
            Get
                Return ResourceManager.GetString("strStartDemoTextKO", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property strStartDemoTextOK() As String
            Get
                Return ResourceManager.GetString("strStartDemoTextOK", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaetigkeitenName() As String
            Get
                Return ResourceManager.GetString("TaetigkeitenName", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
