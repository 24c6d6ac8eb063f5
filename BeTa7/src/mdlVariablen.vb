Imports BrateLor
Imports BeTa7_DB_Connector

Module mdlVariablen
    Public BCL01_DatenUebergabe As New BeTaClassLibrary01.clsBeTa_CL01_DatenUebergabe
    Public BCL02_DatenUebergabe As New BeTa_ClassLibrary02.clsBeTa_CL02_DatenUebergabe
    Public BCL03_DatenUebergabe As New PelriRio.clsBeTa_CL03_DatenUebergabe
    Public strNameBetrieb As String = ""
    Public KategorienDaten As New BrateLor.clsKategorienDaten
    Public Zentralform As frmZentral
    Public DatenEingabeDD As BeTaClassLibrary01.BeTaDatenEingabe01
    Public DatenEingabeBL As BeTaClassLibrary01.BeTaDatenEingabe02
    Public DatenEingabePDD As BeTaClassLibrary01.BeTaDatenEingabe031
    Public DatenEingabePBL As BeTaClassLibrary01.TimeEntryForm
    Public DatenKorrekturTK As BeTaClassLibrary01.BeTaDatenKorrektur01
    Public DatenAuswertungTB As BeTa_ClassLibrary02.BeTaDatenAuswertung01
    Public DatenAuswertungST As BeTa_ClassLibrary02.BeTaDatenAuswertung01
    Public Stammdaten As PelriRio.BeTaStammdaten
    Public BeTaRegistry As New clsBeTaRegistry
    Public BeTaEinstellungen As New clsBeTaEinstellungen
    Public Betrieb As frmBetrieb
    Public BetriebKopieren As frmBetriebKopieren
    Public BetriebWiederherstellen As frmBetriebWiederherstellen
    Public KonverterEinstellungen As frmKonverterEinstellungen
    Public BetriebsInfos As frmBetriebsInfos
    Public Infos As frmInfos
    Public Einstellungen As frmEinstellungen
    Public strProgrammTitel As String
    Public strProgrammVersion As String
    Public strProgrammPfad As String
    Public lngZentralHoehe As Integer
    Public lngZentralBreite As Integer
    Public lngZentralLinks As Integer
    Public lngZentralOben As Integer
    Public lngZentralStatus As Integer
    'Datenstrukturen fuer Daten
    'für Datenbank
    Public DB_Connection As New BeTa7_DB_Connector.clsDB_Connector
    Public intDBArt As Integer = 0
    Public strServer As String = ""
    Public strPort As String = ""
    Public strUser As String = ""
    Public strPasswort As String = ""
    Public strDatenbank As String = ""
    Public strProvider As String = ""
    Public strDatei As String = ""
    Public blnDBVerbindungOK As Boolean = False

    Public Sub EinstellungenSpeichern()
        BeTaRegistry.Einstellungen = BeTaEinstellungen
        BeTaRegistry.Hauptfenster = True
        BeTaRegistry.RegSchreiben()
    End Sub
    Public Sub EinstellungenLaden(Optional ByVal blnDemo As Boolean = False)
        BeTaRegistry.RegLesen(blnDemo)
        BeTaEinstellungen = BeTaRegistry.Einstellungen
    End Sub
End Module
