Public Class clsRFID_GIS

    Dim WithEvents BackgroundWorker1 As New ComponentModel.BackgroundWorker

    Dim intBGWStopGrund As Integer = 0

    Public Event received(e As clsRecieveEventArgs)
    Dim eventMsg As New clsRecieveEventArgs

    'RFID via DLL ansteuern
    Private Sub backgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim bgWorker As ComponentModel.BackgroundWorker = CType(sender, ComponentModel.BackgroundWorker)

        Dim werte As String = ""
        Dim intZaehler As Integer = 0
        Dim loop1 As Boolean = True
        Dim strRFID_UM_text As String = ""
        While (strRFID_UM_text = "" Or strRFID_UM_text = "PortFehler") And (intZaehler < 5)
            intZaehler = intZaehler + 1
            strRFID_UM_text = RFID_Oeffnen()
        End While

        Select Case strRFID_UM_text
            Case "Kein RFID-Gerät per USB angeschlossen"
                MsgBox(My.Resources.TexteAllgemein.strKeinRFIDGeraet, MsgBoxStyle.Information)
                intBGWStopGrund = 2
                strRFID_UM_text = ""
            Case "PortFehler"
                MsgBox(My.Resources.TexteAllgemein.strPortFehler, MsgBoxStyle.Information)
                intBGWStopGrund = 3
                strRFID_UM_text = ""
            Case "" 'RFID schon geöffnet
                intBGWStopGrund = 4
                strRFID_UM_text = ""
        End Select

        If strRFID_UM_text <> "" Then
            blnRFIDAmLesen = True
            While loop1 = True
                ' abbrechen des Background Process
                If (bgWorker.CancellationPending) Then
                    e.Cancel = True
                    Exit While
                End If

                System.Threading.Thread.Sleep(intLeseInterval)  'inteval Zeit für DLL-Ansteuerung

                werte = Lesen()


                If Not (strUebergabeText = werte) Then
                    strUebergabeText = werte
                    eventMsg.ReceivedText = werte

                    loop1 = False
                End If
            End While
            blnRFIDAmLesen = False
            RFID_Schliessen()
        End If


    End Sub

    Private Sub backgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Event auslösen, wenn BGW sich selbst aufgrund eines ausgelesenen Files stoppt
        If e.Error IsNot Nothing Then 'Fehler beim Ansteuern des Geräts (z.B. DLL fehlt): Lesen abbrechen
            RaiseEvent Abbruch()
        ElseIf intBGWStopGrund = 0 Then
            RaiseEvent received(eventMsg)
        Else
            Select Case intBGWStopGrund
                Case 1 'der abbruch-Button wurde gedrückt
                    'Nichts tun

                Case 2 'kein RFID Gerät angeschlossen
                    RaiseEvent Abbruch()

                Case 3 'Port Fehler
                    RaiseEvent Abbruch()

                Case 4 ' Gerät ist schon geöffnet
                    RaiseEvent Abbruch()
            End Select
        End If

    End Sub

    Public Event TextGelesen(ByVal strText As String)
    Public Event Abbruch()

    Public Sub Auto_Lesen_Starten(Optional blnManuell As Boolean = False)
        If Not (BackgroundWorker1.IsBusy) Then
            intBGWStopGrund = 0

            If blnManuell = True Then
                'strUebergabeText umfüllen, wenn manuell gestartet wird, damit das erste von RFID eingelesene File auch eingelesen wird
                strUebergabeText = "diesertextduerftenievorkommen"
            End If
            BackgroundWorker1.RunWorkerAsync()


        End If
    End Sub

    Public Sub Auto_Lesen_Stoppen()
        If BackgroundWorker1.WorkerSupportsCancellation Then
            intBGWStopGrund = 1
            BackgroundWorker1.CancelAsync()

        End If
    End Sub

    Public Sub New()
        BackgroundWorker1.WorkerSupportsCancellation = True
    End Sub


#Region "USB Geräte per DLL ansteuern"


#Region "TSRW und TSHRW DLL Deklarationen für USB Geräte"
    '' HINWEIS: TS_HRW_SDK.DLL MUSS im Systemordner liegen (z.B. C:\windows)

    'Ermittelt die Programmbibliotheksversion
    'Rückgabeparameter: Integerwert mit Versionsnummer
    Public Declare Function TSHRW_LibVersion Lib "TS_HRW_SDK.DLL" () As Integer

    'Zählt angeschlossene TSHRW Devices
    'Rückgabeparameter:
    '   >0 Anzahl erkannter Devices
    '    0 Keine Devices erkannt
    '   -1 Fehler bei der Suche
    Public Declare Function TSHRW_CountAllDevices Lib "TS_HRW_SDK.DLL" () As Integer

    'Ermittelt die Device-Namen (USB). Bei mehreren Geräten sind
    'die Namen jeweils durch ein Null-Byte voneinander getrennt.
    'Die Liste muss durch eine Doppelnullung abgeschlossen werden.
    'Sinnvoll ist es, zuerst TSHRW_CountAllDevices() aufzurufen, um
    'sicherzustellen, dass nicht mehr Namen ermittelt werden als Devices
    'vorhanden sind.
    'Rückgabeparameter:
    '   >0 Länge des Device-Namens. 0, wenn nichts erkannt wurde.
    '   -1 Fehler bei der Suche
    Public Declare Function TSHRW_ListAllDeviceNames Lib "TS_HRW_SDK.DLL" (
                        ByRef Buffer As Byte,
                        nBufferSize As Integer
    ) As Integer

    'Ermittelt die verfügbaren virtuelle COM-Ports (USB-Seriell Adapter)
    'Es wird eine Liste im Speicher aufgebaut. Bei mehreren Geräten sind
    'die Namen jeweils durch ein Null-Byte voneinander getrennt.
    'Die Liste muss durch eine Doppelnullung abgeschlossen werden.
    'Vor dem Aufruf muss dem Speicherbereich Buffer entsprechend Speicher
    'zugeordnet worden sein.
    'Rückgabeparameter:
    '   >0 Länge der Namensliste
    '   =0 Kein Port ermittelt
    '   -1 Fehler bei der Suche
    Public Declare Function TSHRW_GetAvailablePorts Lib "TS_HRW_SDK.DLL" (
                ByRef Buffer As Byte,
                nBufferSize As Integer
    ) As Integer


    'Öffnet den seriellen Port zur Kommunikation mit dem Gerät
    'Rückgabeparameter:
    '   >=0 Port-Handle zur weiteren Verwendung gültig
    '   < 0 Fehler beim Öffnen. Port kann nicht verwendet werden
    Public Declare Function TSHRW_OpenPort Lib "TS_HRW_SDK.DLL" (
            ByRef Name As Byte,
            Baudrate As Integer,
            Timeout As Integer
        ) As Integer

    'Schließt den seriellen Port
    'Parameter:
    '   PortHandle  Port-Handle
    'Rückgabeparameter:
    '   0   Kein Fehler
    '  -1   Fehler beim Schließen des Ports
    Public Declare Function TSHRW_ClosePort Lib "TS_HRW_SDK.DLL" (
        PortHandle As Integer
                    ) As Integer


    'Ermittelt den letzten Fehler
    'Parameter:
    '   PortHandle  Port-Handle
    'Rückgabeparameter:
    '   Fehlercode
    '   0   Kein Fehler
    '   1   Paramterfehler
    '   2   Reader nicht verbunden
    '   3   Timeout oder Fehler beim Lesen der Antwort (Modul antwortet nicht)
    '   4   Fehler beim Gerät (z.B. Sensor nicht erkannt)
    '   6   Timeout beim Senden, Senden des Bytes nicht möglich
    '   7   Fehler bei der Datenübergabe. Das Gerät empfängt keine Daten mehr,
    '       das letzte gesendete Byte wurde nicht empfangen
    Public Declare Function TSHRW_GetLastError Lib "TS_HRW_SDK.DLL" (
            PortHandle As Integer
                    ) As Integer

    'Mit dieser Funktion lässt sich der Reader zwischen den Modi RS232 und USB umschalten
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein
    'Parameter:
    '   PortHandle  Port-Handle
    '   Mode        Betriebsmodus
    '               0 RTS/CTS (USB-Modus)
    '               1 Protokollgesteuerte Flusskontrolle (RS232-Modus, Default)
    'Rückgabeparameter:
    '   0   Kein Fehler
    '  -1   Fehler
    Public Declare Function TSHRW_SetReaderMode Lib "TS_HRW_SDK.DLL" (
            PortHandle As Integer,
            Mode As Integer
    ) As Integer

    'Liefert die Firmwareversion des Lesegerätes TSHRW
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein
    'Parameter:
    '   PortHandle  Port-Handle
    '   Buffer      Zeiger auf Puffer für die Versionsnummer
    '   BufLen      Größe des Puffers in Bytes
    'Rückgabeparameter:
    '   >0  Anzahl der gelieferten Daten
    '   -1  Fehler
    Public Declare Function TSHRW_DeviceVersion Lib "TS_HRW_SDK.DLL" (
        PortHandle As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    'Liest die UIDs von maximal 64 sich im Funkfeld befindlichen 14443 bzw. 15693 kompatiblen Transpondern
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein
    'Parameter:
    '   PortHandle  Port-Handle
    '   Buffer      Zeiger auf Puffer für ein Ergebnisbyte je gefundenem Transpondertyp und
    '               je acht gefundener Transponder, sowie die UIDs der Transponder.
    '   BufLen      Größe des Puffers in Bytes
    '   RequestFlag Steuerbyte zur Einstellung diverser Parameter
    'Rückgabeparameter:
    '   >0  Anzahl der gelieferten Daten
    '    0  Kein Transponder im Funkfeld
    '   -1  Fehler
    Public Declare Function TSHRW_ISO_Inventory Lib "TS_HRW_SDK.DLL" (
        handle As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer,
        nRequestFlag As Integer
    ) As Integer

    'Liest ein Block-Datum mit Block-Nummer des ersten sich im Funkanlagen-Tagging-System befindlichen Transponders
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein.
    'Parameter:
    '   PortHandle  Port-Handle
    '   BlockNr     Nummer des zu lesenden Datenblockes
    '   Buffer      Zeiger auf Puffer mit auszugebenden Daten
    '   BufLen      Größe des Puffers in Bytes
    '   pUID        Zeiger auf Puffer mit auszugebender UID
    '   UIDLen      Größe des UID-Puffers in Bytes
    '   RequestFlag Steuerbyte zur Einstellung der Art der Anfrage
    'Rückgabeparameter:
    '   >0     Anzahl der gelieferten Daten
    '   -1     Fehler
    Public Declare Function TSHRW_ISO_ReadSingleBlock Lib "TS_HRW_SDK.DLL" (
        handle As Integer,
        BlockNr As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer,
        ByRef pUID As Byte,
        UIDLen As Integer,
        nRequestFlag As Integer
    ) As Integer

    'Liest Datum und UID aus dem ersten sich im Funkanlagen-Tagging-System befindlichen Transponder
    'Bei einigen Transpondertypen kann auch die UID geschrieben werden.
    'Parameter:
    '   PortHandle  Port-Handle
    '   FirstBlock  Nummer des ersten zu lesenden Datenblockes
    '   NumBlocks   Anzahl der zu lesenden Datenblöcke
    '   Buffer      Zeiger auf Puffer mit auszugebenden Daten
    '   BufLen      Größe des Puffers in Bytes
    '   pUID        Zeiger auf Puffer mit auszugebender UID
    '   UIDLen      Größe des UID-Puffers in Bytes
    '   RequestFlag Steuerbyte zur Einstellung der Art der Anfrage
    'Rückgabeparameter:
    '   >0     Anzahl der gelieferten Daten
    '   -1     Fehler
    Public Declare Function TSHRW_ISO_ReadMultipleBlocks Lib "TS_HRW_SDK.DLL" (
        handle As Integer,
        FirstBlock As Integer,
        NumberOfBlocks As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer,
        ByRef pUID As Byte,
        UIDLen As Integer,
        nRequestFlag As Integer
    ) As Integer

    'Schreibt ein Block-Datum mit Block-Nummer in den ersten sich im Funkanlagen-Tagging-System
    'befindlichen Transponder
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein.
    'Parameter:
    '   PortHandle  Port-Handle
    '   BlockNr     Nummer des zu lesenden Datenblockes
    '   Buffer      Zeiger auf Puffer mit auszugebenden Daten
    '   BufLen      Größe des Puffers in Bytes
    '   pUID        Zeiger auf Puffer mit auszugebender UID
    '   UIDLen      Größe des UID-Puffers in Bytes
    '   RequestFlag Steuerbyte zur Einstellung der Art der Anfrage
    'Rückgabeparameter:
    '   0      Fehlerfrei geschrieben
    '   -1     Fehler
    Public Declare Function TSHRW_ISO_WriteSingleBlock Lib "TS_HRW_SDK.DLL" (
        handle As Integer,
        BlockNr As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer,
        ByRef pUID As Byte,
        UIDLen As Integer,
        nRequestFlag As Integer
    ) As Integer


    'Ermittelt die Programmbibliotheksversion
    'Rückgabeparameter: Integerwert mit Versionsnummer
    Public Declare Function TSRW_LibVersion Lib "TS_RW_SDK.DLL" () As Integer
    'Zählt angeschlossene TSRW Devices
    'Rückgabeparameter:
    '   >0 Anzahl erkannter Devices
    '    0 Keine Devices erkannt
    '   -1 Fehler bei der Suche
    Public Declare Function TSRW_CountAllDevices Lib "TS_RW_SDK.DLL" () As Integer

    'Ermittelt die Device-Namen (USB). Bei mehreren Geräten sind
    'die Namen jeweils durch ein Null-Byte voneinander getrennt.
    'Die Liste muss durch eine Doppelnullung abgeschlossen werden.
    'Sinnvoll ist es, zuerst TSRW_CountAllDevices() aufzurufen, um
    'sicherzustellen, dass nicht mehr Namen ermittelt werden als Devices
    'vorhanden sind.
    'Rückgabeparameter:
    '   >0 Länge des Device-Namens. 0, wenn nichts erkannt wurde.
    '   -1 Fehler bei der Suche
    Public Declare Function TSRW_ListAllDeviceNames Lib "TS_RW_SDK.DLL" (
                        ByRef Buffer As Byte,
                        nBufferSize As Integer
    ) As Integer

    'Öffnet den seriellen Port zur Kommunikation mit dem Gerät
    'Rückgabeparameter:
    '   >=0 Port-Handle zur weiteren Verwendung gültig
    '   < 0 Fehler beim Öffnen. Port kann nicht verwendet werden
    Public Declare Function TSRW_OpenPort Lib "TS_RW_SDK.DLL" (
            ByRef Name As Byte,
            Baudrate As Integer,
            Timeout As Integer
        ) As Integer

    'Schließt den seriellen Port
    'Parameter:
    '   PortHandle  Port-Handle
    'Rückgabeparameter:
    '   0   Kein Fehler
    '  -1   Fehler beim Schließen des Ports
    Public Declare Function TSRW_ClosePort Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer
                    ) As Integer


    'Ermittelt den letzten Fehler
    'Parameter:
    '   PortHandle  Port-Handle
    'Rückgabeparameter:
    '   Fehlercode
    '   0   Kein Fehler
    '   1   Paramterfehler
    '   2   Reader nicht verbunden
    '   3   Timeout oder Fehler beim Lesen der Antwort (Modul antwortet nicht)
    '   4   Fehler beim Gerät (z.B. Sensor nicht erkannt)
    '   6   Timeout beim Senden, Senden des Bytes nicht möglich
    '   7   Fehler bei der Datenübergabe. Das Gerät empfängt keine Daten mehr,
    '       das letzte gesendete Byte wurde nicht empfangen
    Public Declare Function TSRW_GetLastError Lib "TS_RW_SDK.DLL" (
            PortHandle As Integer
                    ) As Integer

    'Mit dieser Funktion lässt sich der Reader zwischen den Modi RS232 und USB umschalten
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein
    'Parameter:
    '   PortHandle  Port-Handle
    '   Mode        Betriebsmodus
    '               0 RTS/CTS (USB-Modus)
    '               1 Protokollgesteuerte Flusskontrolle (RS232-Modus, Default)
    'Rückgabeparameter:
    '   0   Kein Fehler
    '  -1   Fehler
    Public Declare Function TSRW_SetReaderMode Lib "TS_RW_SDK.DLL" (
            PortHandle As Integer,
            Mode As Integer
    ) As Integer

    'Liefert die Firmwareversion des Leseschreibgerätes TSRW
    'Vor einem Aufruf muss eine Verbindung zum Gerät hergestellt sein
    'Parameter:
    '   PortHandle  Port-Handle
    '   Buffer      Zeiger auf Puffer für die Versionsnummer
    '   BufLen      Größe des Puffers in Bytes
    'Rückgabeparameter:
    '   >0      Anzahl der gelieferten Daten
    '   -1      Fehler
    Public Declare Function TSRW_DeviceVersion Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    'Funktion für einen Hitag1-Transponder.
    'Liest die UID eines Hitag 1 Transponders
    'Die Verbindung zum TSRW muss mittels TSRW_OpenPort() vorher etabliert werden
    '   PortHandle      Port-Handle
    '   UID             Zeiger auf Puffer für Transponder-UID (Die UID wird in den Puffer geschrieben)
    '   UIDLen          Länge der UID in Bytes (nur 4)
    'Rückgabeparameter:
    '   >0  Anzahl der gelesenen Bytes
    '  -1   Fehler
    Public Declare Function TSRW_Hitag_1_CCNew Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef UID As Byte,
        UIDLen As Integer
    ) As Integer

    '   Funktion für einen Hitag2-Transponder.
    'Liest die UID eines Hitag 2 Transponders,
    'Die Verbindung zum TSRW muss mittels TSRW_OpenPort() vorher etabliert werden
    '   PortHandle      Port-Handle
    '   Buffer      Zeiger auf Puffer für Transponder-UID (Die UID wird in den Puffer geschrieben)
    '   BufLen          Länge der UID in Bytes (nur 4)
    'Rückgabeparameter:
    '   >0  Anzahl der gelesenen Bytes
    '  -1   Fehler
    Public Declare Function TSRW_Hitag_2_StartAuth Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    'Funktion für einen HitagS-Transponder.
    'Liest die UID eines Hitag S Transponders
    'Die Verbindung zum TSRW muss mittels TSRW_OpenPort() vorher etabliert werden
    '   PortHandle      Port-Handle
    '   Buffer      Zeiger auf Puffer für Transponder-UID (Die UID wird in den Puffer geschrieben)
    '   BufLen          Länge der UID in Bytes (nur 4)
    'Rückgabeparameter:
    '   >0  Anzahl der gelesenen Bytes
    '  -1   Fehler
    Public Declare Function TSRW_Hitag_S_UID_Request Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    'Selektiert einen zuvor mittels TSRW_Hitag_1_CCNew() alarmierten Hitag1-Transponder.
    'Parameter:
    '   PortHandle  Port-Handle
    '   UID         Zeiger auf Puffer mit zu selektierender UID
    '   UIDLen      Länge der UID in Bytes
    '   Buffer      Zeiger auf Puffer mit (optionaler) übermittelter UID
    '   BufLen      Größe des Puffers in Bytes
    'Rückgabeparameter:
    '   >0  Anzahl der gelieferten Daten
    '   -1  Fehler
    Public Declare Function TSRW_Hitag_1_UID_Select Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef UID As Byte,
        UIDLen As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    '  Liest einen Datenblock von einem Transponder.
    '  Parameter:
    ' PortHandle  Port-Handle
    '  TransponderTyp    Typ des Transponders (1=Hitag1, 2=Hitag2, 3=Hitag S, 4=I.Code, 5=Titan)
    ' BlockNr --  Adresse des ersten Datenblockes
    ' Buffer  Zeiger auf Puffer mit zu lesenden Daten
    ' BufLen  Größe des Puffers in Bytes
    ' Rückgabeparameter:
    '  >0  Anzahl der gelieferten Daten
    ' -1  Fehler
    Public Declare Function TSRW_Read Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        TransponderTyp As Integer,
        BlockNr As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    'Funktion für einen Hitag2-Transponder.
    'Selektiert einen Hitag 2 Transponder.
    'Die Verbindung zum TSRW muss mittels TSRW_OpenPort() vorher etabliert werden
    'Parameter:
    '   PortHandle  Port-Handle
    '   Buffer      Zeiger auf Puffer mit übermittelter UID
    '   BufLen      Größe des Puffers in Bytes
    '   TagPW       Zeiger auf Transponder-Passwort, genau 4 Bytes
    '   TagPWLen    Länge des Transponder-Passwortes in Bytes, muss immer 4 sein, ist
    '               aber nicht zwingend, um in Zukunft andere TransponderPW-Types zu
    '               unterstützen
    'Rückgabeparameter:
    '   >0  Anzahl der gelieferten Daten
    '  -1   Fehler
    Public Declare Function TSRW_Hitag_2_Select Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer,
        ByRef TagPW As Byte,
        TagPWLen As Integer
    ) As Integer

    'Selektiert einen zuvor mittels TSRW_Hitag_S_UID_Request() alarmierten HitagS-Transponder.
    'Parameter:
    '   PortHandle  Port-Handle
    '   UID         Zeiger auf Puffer mit zu selektierender UID (nur 4 Bytes werden zurückgegeben)
    '   UIDLen      Länge der UID in Bytes
    '   Buffer  Zeiger auf Puffer mit (optionaler) übermittelter UID
    '   BufLen  Größe des Puffers in Bytes
    'Rückgabeparameter:
    '   >0  Anzahl der gelieferten Daten
    '  -1   Fehler
    Public Declare Function TSRW_Hitag_S_UID_Select Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        ByRef UID As Byte,
        UIDLen As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer
    ) As Integer

    '  Schreibt einen Datenblock auf den Transponder.
    '  Parameter:
    '  PortHandle  Port-Handle
    '  TransponderTyp    Typ des Transponders (1=Hitag1, 2=Hitag2, 3=Hitag S, 4=I.Code, 5=Titan)
    '  BlockNr --  Adresse des ersten Datenblockes
    ' Buffer  Zeiger auf Puffer mit zu schreibenden Daten
    '  BufLen  Größe des Puffers in Bytes
    ' block Definiert, ob Datenblock geschützt werden soll (nur für Titan-TAGs)
    '  Rückgabeparameter:
    '   >0  Anzahl der gelieferten Daten
    '  -1   Fehler
    Public Declare Function TSRW_Write Lib "TS_RW_SDK.DLL" (
        PortHandle As Integer,
        TransponderTyp As Integer,
        BlockNr As Integer,
        ByRef Buffer As Byte,
        BufLen As Integer,
        bLock As Integer
    ) As Integer
#End Region

    '#### NEUE GLOBALS UND FUNCTIONS
    Private strRFIDGeraet As String 'das jeweils per USB angeschlossene Gerät
    Private lngTransponderTyp As Long 'Typ des eingehängten Transponders



    'Globale Variablen:
    '------------------

    Private strT_UID As String
    Private strT_Daten As String
    Private T_UID() As Byte

    Private handle As Long 'Handle zur COM-Schnittstelle

    Private strRFID_Text_Empfang As String = ""
    Private blnRFIDGeoeffnet As Boolean = False
    Private blnRFIDAmLesen As Boolean = False  'True wenn das RFID gerade dauernd in einem Timer ausgelesen wird

    Private intLeseInterval As Integer = 1000

    Private strUebergabeText As String = "diesertextduerftenievorkommen"

    Private Sub AuslesenRFID()
        Dim strText As String = RFID_Lesen()
        strText = Right(strText, 18)
        strRFID_Text_Empfang = strText

        If strUebergabeText <> strText Then
            strUebergabeText = strText
            RaiseEvent TextGelesen(strText)
        End If


    End Sub

    Public ReadOnly Property RFID_Text_Empfang As String
        Get
            Return strRFID_Text_Empfang
        End Get
    End Property

    Public Property LeseInterval As Integer
        Get
            Return intLeseInterval
        End Get
        Set(value As Integer)
            intLeseInterval = value
        End Set
    End Property


    Public Function Geraet_Oeffnen() As Boolean
        If RFID_Oeffnen() <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Geraet_Schliessen() As Boolean
        If RFID_Schliessen() = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Lesen() As String
        Dim strText As String = RFID_Lesen()
        strText = Right(strText, 18)

        Return strText
    End Function

    Public Function RFID_Schreiben(ByVal strText As String) As Boolean
        Dim blnGeoeffnet As Boolean = blnRFIDGeoeffnet
        Dim blnDauerlesen As Boolean = blnRFIDAmLesen

        If blnDauerlesen Then
            Auto_Lesen_Stoppen()
            Threading.Thread.Sleep(1000)

        End If

        RFID_Oeffnen()
        Select Case strRFIDGeraet
            Case "TSRW"
                RFID_Schreiben = SchreibenTSRW(strText)
            Case "TSHRW"
                RFID_Schreiben = SchreibenTSHRW(strText)
            Case Else

                RFID_Schreiben = False
        End Select

        RFID_Schliessen()

        If BackgroundWorker1.IsBusy Then
            System.Windows.Forms.Application.DoEvents()
        End If

        If blnDauerlesen Then
            Auto_Lesen_Starten(True)
        End If

    End Function

    Private Function RFID_Oeffnen() As String
        Dim intTSRW_DLLVersion As Integer
        Dim intTSHRW_DLL_Version As Integer
        Dim errCode As Integer

        Dim intAnzahlGefunden As Integer
        Dim intAnzahlBytesDeviceName As Integer
        Dim intAnzahlBytesDeviceVersion As Integer
        Dim uDevName(255) As Byte
        Dim uDeviceVersion(4) As Byte
        Dim strDeviceName As String
        Dim strDeviceFunctionMsg As String

        Dim i As Integer
        Dim X As Integer
        Dim HRWData1(5) As Byte

        strDeviceFunctionMsg = ""

        If blnRFIDGeoeffnet = False Then
            '#### TSRW prüfen
            intTSRW_DLLVersion = TSRW_LibVersion()      'hier nur Info

            intAnzahlGefunden = TSRW_CountAllDevices()   'Grundvoraussetztung für DLL-Einsatz

            intAnzahlBytesDeviceName = TSRW_ListAllDeviceNames(uDevName(0), 255)
            handle = 0

            strDeviceName = ""
            For i = 0 To (intAnzahlBytesDeviceName - 1)
                If uDevName(i) <> Nothing Then
                    strDeviceName = strDeviceName & Chr(uDevName(i))
                End If
            Next

            strDeviceFunctionMsg = strDeviceName

            If intAnzahlGefunden = 1 Then  'es ist ein TSRW Device angschlossen
                strRFIDGeraet = "TSRW"
                handle = TSRW_OpenPort(uDevName(0), 19200, 1500)   'bei USB-Geräten Schnittstelle und Baud rate irrelevanz 19200 1500 Timeout
                If handle < 0 Then
                    errCode = TSRW_GetLastError(handle)
                    strDeviceFunctionMsg = "PortFehler"
                    Return strDeviceFunctionMsg
                End If
                X = TSRW_SetReaderMode(handle, 0)
                X = TSRW_DeviceVersion(handle, uDeviceVersion(0), 4)

                If X = -1 Then
                    errCode = TSRW_GetLastError(handle)
                    strDeviceFunctionMsg = ""
                    MsgBox("Keine Verbindung zum Gerät")
                    Return strDeviceFunctionMsg
                End If

                strDeviceName = ""
                For i = 0 To (X - 1)
                    If uDeviceVersion(i) <> Nothing Then
                        strDeviceName = strDeviceName & Chr(uDeviceVersion(i))
                    End If
                Next
            End If

            Select Case intAnzahlGefunden
                Case 0
                    strDeviceFunctionMsg = ""

                Case 1
                    blnRFIDGeoeffnet = True
                    Return strDeviceFunctionMsg

                Case Else
                    strDeviceFunctionMsg = ""
                    MsgBox("Bitte nur ein Gerät anschliessen")
                    Return strDeviceFunctionMsg
            End Select
            '################ ENDE TSRW ##############################

            '#### TSHRW prüfen

            intTSHRW_DLL_Version = TSHRW_LibVersion()     'hier nur Info
            intAnzahlGefunden = TSHRW_CountAllDevices()   'Grundvoraussetztung für DLL-Einsatz
            intAnzahlBytesDeviceName = TSHRW_ListAllDeviceNames(uDevName(0), 255)
            handle = 0

            strDeviceName = ""
            For i = 0 To (intAnzahlBytesDeviceName - 1)
                If uDevName(i) <> Nothing Then
                    strDeviceName = strDeviceName & Chr(uDevName(i))
                End If
            Next
            strDeviceFunctionMsg = strDeviceName

            If intAnzahlGefunden = 1 Then  'es ist ein TSHRW Device angschlossen
                strRFIDGeraet = "TSHRW"
                handle = TSHRW_OpenPort(uDevName(0), 19200, 3000)   'bei USB-Geräten Schnittstelle und Baud rate irrelevanz 19200 3000 Timeout
                If handle < 0 Then
                    errCode = TSHRW_GetLastError(handle)
                    strDeviceFunctionMsg = ""
                    strDeviceFunctionMsg = "PortFehler"
                    Return strDeviceFunctionMsg
                End If
                X = TSHRW_SetReaderMode(handle, 0)
                X = TSHRW_DeviceVersion(handle, uDeviceVersion(0), 4)

                If X = -1 Then
                    errCode = TSHRW_GetLastError(handle)
                    strDeviceFunctionMsg = ""
                    MsgBox("Keine Verbindung zum Gerät")
                    Return strDeviceFunctionMsg
                End If

                strDeviceName = ""
                For i = 0 To (X - 1)
                    If uDeviceVersion(i) <> Nothing Then
                        strDeviceName = strDeviceName & Chr(uDeviceVersion(i))
                    End If
                Next
            End If

            Select Case intAnzahlGefunden
                Case 0
                    strDeviceFunctionMsg = "Kein RFID-Gerät per USB angeschlossen"
                    Return strDeviceFunctionMsg
                Case 1
                    blnRFIDGeoeffnet = True
                    Return strDeviceFunctionMsg

                Case Else
                    strDeviceFunctionMsg = ""
                    MsgBox("Bitte nur ein Gerät anschliessen")
            End Select

            '################ ENDE TSHRW ##############################
        End If

        RFID_Oeffnen = strDeviceFunctionMsg

    End Function

    Private Function RFID_Schliessen() As String
        Dim errCode As Integer
        Dim cleanErrorCode As Integer

        RFID_Schliessen = "RFID geschlossen"
        blnRFIDGeoeffnet = False
        Select Case strRFIDGeraet
            Case "TSRW"
                If handle <> 0 Then
                    cleanErrorCode = TSRW_ClosePort(handle)
                    If cleanErrorCode = -1 Then
                        errCode = TSRW_GetLastError(handle)
                        RFID_Schliessen = "Port wurde nicht korrekt geschlossen! Fehler-Nr.: " & errCode
                    End If
                End If
            Case "TSHRW"
                If handle <> 0 Then
                    cleanErrorCode = TSHRW_ClosePort(handle)
                    If cleanErrorCode = -1 Then
                        errCode = TSHRW_GetLastError(handle)
                        RFID_Schliessen = "Port wurde nicht korrekt geschlossen! Fehler-Nr.: " & errCode
                    End If
                End If

        End Select
    End Function

    Private Function RFID_Lesen() As String
        Select Case strRFIDGeraet
            Case "TSRW"
                Return LesenTSRW()
            Case "TSHRW"
                Return LesenTSHRW()
            Case Else
                Return ""
        End Select

    End Function

    Private Function LesenTSHRW() As String
        Dim re As Long 'Return Value der Call-Back Funktionen
        Dim i As Long
        Dim errCode As Long
        Dim stravar As String

        Dim uTDaten(20) As Byte
        Dim UID(10) As Byte


        stravar = ""
        re = TSHRW_ISO_ReadMultipleBlocks(handle, 0, 5, uTDaten(0), 20, UID(3), 9, 1)
        If re = -1 Then
            errCode = TSHRW_GetLastError(handle)
        Else
            Dim s As String
            s = ""
            For i = 0 To re - 1
                If uTDaten(i) <> Nothing Then
                    s = s & Chr(uTDaten(i))
                End If
            Next

            strT_Daten = s
            stravar = s

        End If
        LesenTSHRW = stravar

    End Function

    Private Function LesenTSRW() As String
        ReDim T_UID(4)
        Dim UID(4) As Byte
        Dim re As Long 'Return Value der Call-Back Funktionen
        Dim i As Long
        Dim X As Long
        Dim errCode As Long
        Dim drahtwurm As String
        Dim TD(4) As Byte
        Dim TP(4) As Byte
        Dim stravar As String
        Dim neueT_UID As String = ""

        stravar = ""
        drahtwurm = ""

        neueT_UID = ErkenneTransponderUID()  'neue Transponder-UID
        If strT_UID = neueT_UID Then        'kein neuer Transponder im Feld, also alten Wert zurückgeben
            LesenTSRW = strT_Daten
            Exit Function
        Else
            strT_UID = neueT_UID
            strT_Daten = ""         'gelesene Daten löschen
            stravar = ""
        End If


        Select Case lngTransponderTyp
            Case 2 To 5
                Select Case lngTransponderTyp
                    Case 5
                        'Hitag1
                        re = TSRW_Hitag_1_UID_Select(handle, T_UID(0), 4, UID(0), 4)
                        If re = -1 Then
                            errCode = TSRW_GetLastError(handle)

                        Else
                            For i = 0 To 4
                                re = TSRW_Read(handle, 5, 16 + i, TD(0), 4)
                                If re = -1 Then
                                    errCode = TSRW_GetLastError(handle)
                                    Exit Select
                                Else
                                    For X = 3 To 0 Step -1
                                        Dim A$ = Chr(TD(X))
                                        drahtwurm = drahtwurm & A$
                                    Next
                                End If
                            Next
                            strT_Daten = drahtwurm
                            stravar = drahtwurm
                        End If

                    Case 2
                        TP(0) = Asc("R")
                        TP(1) = Asc("K")
                        TP(2) = Asc("I")
                        TP(3) = Asc("M")

                        re = TSRW_Hitag_2_Select(handle, TP(0), 4, UID(0), 4)
                        If re = -1 Then
                            errCode = TSRW_GetLastError(handle)
                            Exit Select
                        Else
                            For i = 0 To 3
                                re = TSRW_Read(handle, 2, 4 + i, TD(0), 4)
                                If re = -1 Then
                                    errCode = TSRW_GetLastError(handle)
                                    Exit Select
                                Else
                                    For X = 3 To 0 Step -1
                                        Dim A$ = Chr(TD(X))
                                        drahtwurm = drahtwurm & A$
                                    Next
                                End If
                            Next
                            strT_Daten = drahtwurm
                            stravar = drahtwurm
                        End If

                    Case 4
                        re = TSRW_Hitag_S_UID_Select(handle, T_UID(0), 4, UID(0), 4)
                        If re = -1 Then
                            errCode = TSRW_GetLastError(handle)
                            Exit Select
                        Else
                            For i = 0 To 4
                                re = TSRW_Read(handle, 4, 16 + i, TD(0), 4)
                                If re = -1 Then
                                    errCode = TSRW_GetLastError(handle)
                                    Exit Select
                                Else
                                    For X = 3 To 0 Step -1
                                        Dim A$ = Chr(TD(X))
                                        If Asc(A$) > Asc("9") Or Asc(A$) < Asc("0") Then
                                            A$ = " "
                                        End If
                                        drahtwurm = drahtwurm & A$
                                    Next
                                End If
                            Next
                            strT_Daten = drahtwurm
                            stravar = drahtwurm
                        End If
                End Select
        End Select
        LesenTSRW = stravar
    End Function

    Private Function Auffuellen(ByVal strText As String, ByVal intAnzahlStellen As Integer) As String

        For i As Long = Len(strText) + 1 To intAnzahlStellen
            strText = " " & strText
        Next

        Auffuellen = strText
    End Function

    Private Function SchreibenTSHRW(ByVal strText As String) As Boolean
        Dim i As Long
        Dim errCode As Long
        Dim re As Long 'Return Value der Call-Back Funktionen

        Dim uTDaten(255) As Byte
        Dim UID3(255) As Byte
        Dim blockCount As Long
        Dim voll As Long
        Dim strUID As String = ""

        SchreibenTSHRW = False
        'Transponder prüfen
        strT_UID = ""               'damit der Transponder bei jedem Schreibvorgang erneut gesucht wird
        strT_Daten = ""

        Try
            re = TSHRW_ISO_Inventory(handle, UID3(0), 11, 1)                          'Inventory
            If re = -1 Then
                errCode = TSHRW_GetLastError(handle)
                MsgBox("ISO_Inventory Es konnte nicht gelesen werden! " & errCode)
                Exit Try
            End If

            'neue UID lesen, damit sichergestellt ist das ein Transponder gefunden wurde
            For i = 4 To re - 1
                strUID = strUID & UID3(i)
            Next

            'Transponder wurde gefunden!

            'String auffüllen (bis zur 20. Stelle)
            strText = Auffuellen(strText, 20)

            'Schreiben
            blockCount = 0
            voll = 0                'aktuelle Anzahl an zu beschreibenden Blöcken
            For i = 1 To 20         'es werden immer 5 Blöcke a 4 Byte beschrieben

                uTDaten(blockCount) = Asc(Mid(strText, i, 1))
                blockCount = blockCount + 1
                If blockCount = 4 Then      'es wurde ein Block voll geschrieben: 16 Byte müssen noch geschrieben werden

                    blockCount = 0           'Bytes wieder von vorne einfüllen, 4 weitere Bytes können eingefüllt werden

                    re = TSHRW_ISO_WriteSingleBlock(handle, voll, uTDaten(0), 4, UID3(3), 8, 1)

                    If re = -1 Then
                        errCode = TSHRW_GetLastError(handle)
                        Exit Try
                    End If
                    voll = voll + 1          '4 weiter Bytes wurden geschrieben --> Block aufgehen lassen
                End If
            Next

            SchreibenTSHRW = True
        Catch ex As Exception

        End Try

    End Function

    Private Function SchreibenTSRW(ByVal strText As String) As Boolean
        ReDim T_UID(4)
        Dim UID(4) As Byte
        Dim re As Long 'Return Value der Call-Back Funktionen
        Dim i As Long
        Dim errCode As Long

        Dim TD(4) As Byte
        Dim TP(4) As Byte
        Dim uTDaten(255) As Byte
        Dim blockCount As Long
        Dim voll As Long
        Dim UID2 As String = ErkenneTransponderUID()


        'Transponder prüfen
        SchreibenTSRW = False
        strT_UID = ""               'damit der Transponder bei jedem Schreibvorgang erneut gesucht wird
        strT_Daten = ""
        Try
            Select Case lngTransponderTyp

                Case 2 To 5
                    Select Case lngTransponderTyp
                        Case 5  'Hitag-1
                            re = TSRW_Hitag_1_UID_Select(handle, T_UID(0), 4, UID(0), 4)
                            If re = -1 Then
                                errCode = TSRW_GetLastError(handle)
                                Exit Try
                            End If
                            'Transponder wurde gefunden!

                            'String auffüllen (bis zur 20. Stelle)
                            strText = Auffuellen(strText, 20)

                            'Schreiben
                            blockCount = 0
                            voll = 0                'aktuelle Anzahl an zu beschreibenden Blöcken
                            For i = 1 To 20         'es werden immer 5 Blöcke a 4 Byte beschrieben

                                uTDaten(3 - blockCount) = Asc(Mid(strText, i, 1))
                                blockCount = blockCount + 1
                                If blockCount = 4 Then      'es wurde ein Block voll geschrieben: 16 Byte müssen noch geschrieben werden

                                    blockCount = 0           'Bytes wieder von vorne einfüllen, 4 weitere Bytes können eingefüllt werden

                                    re = TSRW_Write(handle, 5, 16 + voll, uTDaten(0), 4, 0)

                                    If re = -1 Then
                                        errCode = TSRW_GetLastError(handle)
                                        MsgBox("Es konnte nicht geschrieben werden! ")
                                        Exit Try
                                    End If
                                    voll = voll + 1          '4 weiter Bytes wurden geschrieben --> Block aufgehen lassen
                                End If
                            Next

                            SchreibenTSRW = True

                        Case 2  'Hitag-2
                            TP(0) = Asc("R")
                            TP(1) = Asc("K")
                            TP(2) = Asc("I")
                            TP(3) = Asc("M")

                            re = TSRW_Hitag_2_Select(handle, TP(0), 4, UID(0), 4)
                            If re = -1 Then
                                errCode = TSRW_GetLastError(handle)
                                Exit Try
                            End If
                            'Transponder wurde gefunden!

                            'String auffüllen (bis zur 16. Stelle)
                            strText = Auffuellen(strText, 16)

                            'Schreiben
                            blockCount = 0
                            voll = 0                'aktuelle Anzahl an zu beschreibenden Blöcken
                            For i = 1 To 16         'es werden immer 4 Blöcke a 4 Byte beschrieben

                                uTDaten(3 - blockCount) = Asc(Mid(strText, i, 1))
                                blockCount = blockCount + 1
                                If blockCount = 4 Then      'es wurde ein Block voll geschrieben: 16 Byte müssen noch geschrieben werden

                                    blockCount = 0           'Bytes wieder von vorne einfüllen, 4 weitere Bytes können eingefüllt werden

                                    re = TSRW_Write(handle, 2, 4 + voll, uTDaten(0), 4, 0)

                                    If re = -1 Then
                                        errCode = TSRW_GetLastError(handle)
                                        MsgBox("Es konnte nicht geschrieben werden! ")
                                        Exit Try
                                    End If
                                    voll = voll + 1          '4 weiter Bytes wurden geschrieben --> Block aufgehen lassen
                                End If
                            Next

                            SchreibenTSRW = True

                        Case 4 'Hitag S
                            re = TSRW_Hitag_S_UID_Select(handle, T_UID(0), 4, UID(0), 4)
                            If re = -1 Then
                                errCode = TSRW_GetLastError(handle)
                                Exit Try

                            End If
                            'Transponder wurde gefunden!

                            'String auffüllen (bis zur 20. Stelle)
                            strText = Auffuellen(strText, 20)

                            'Schreiben
                            blockCount = 0
                            voll = 0                'aktuelle Anzahl an zu beschreibenden Blöcken
                            For i = 1 To 20         'es werden immer 5 Blöcke a 4 Byte beschrieben

                                uTDaten(3 - blockCount) = Asc(Mid(strText, i, 1))
                                blockCount = blockCount + 1
                                If blockCount = 4 Then      'es wurde ein Block voll geschrieben: 16 Byte müssen noch geschrieben werden

                                    blockCount = 0           'Bytes wieder von vorne einfüllen, 4 weitere Bytes können eingefüllt werden

                                    re = TSRW_Write(handle, 4, 16 + voll, uTDaten(0), 4, 0)

                                    If re = -1 Then
                                        errCode = TSRW_GetLastError(handle)
                                        MsgBox("Es konnte nicht geschrieben werden! ")
                                        Exit Try
                                    End If
                                    voll = voll + 1          '4 weiter Bytes wurden geschrieben --> Block aufgehen lassen
                                End If
                            Next

                            SchreibenTSRW = True

                    End Select
            End Select
        Catch ex As Exception

        End Try
    End Function


    Private Function ErkenneTransponderUID() As String
        Dim UID As String
        UID = ""
        lngTransponderTyp = 0

        'Hitag1 UID ermitteln:
        Dim strUID As String = Hitag1()

        If strUID <> "" Then
            lngTransponderTyp = 5
            UID = strUID
            Return UID
        End If

        'Hitag2 UID ermitteln
        strUID = Hitag2()
        If strUID <> "" Then
            lngTransponderTyp = 2
            UID = strUID
            Return UID
        End If

        'HitagS UID ermitteln
        strUID = HitagS()
        If strUID <> "" Then
            lngTransponderTyp = 4
            UID = strUID
            Return UID
        End If

        Return ""

    End Function

    Private Function Hitag1() As String
        ReDim T_UID(4)
        Dim UID(4) As Byte
        Dim re As Long 'Return Value der Call-Back Funktionen
        Dim i As Long
        Dim errCode As Long

        Dim drahtwurm As String

        drahtwurm = ""
        Hitag1 = ""
        re = TSRW_Hitag_1_CCNew(handle, T_UID(0), 4)
        If re = -1 Then
            errCode = TSRW_GetLastError(handle)
        Else
            For i = 0 To re - 1
                drahtwurm = drahtwurm & T_UID(i)
            Next

            Hitag1 = drahtwurm
        End If

    End Function

    Private Function Hitag2() As String
        ReDim T_UID(4)
        Dim UID(4) As Byte
        Dim re As Long 'Return Value der Call-Back Funktionen
        Dim i As Long
        Dim errCode As Long

        Dim TP(4) As Byte
        Dim drahtwurm As String

        drahtwurm = ""
        Hitag2 = ""

        re = TSRW_Hitag_2_StartAuth(handle, T_UID(0), 4)
        If re = -1 Then
            errCode = TSRW_GetLastError(handle)
        Else
            For i = 0 To re - 1
                drahtwurm = drahtwurm & T_UID(i)
            Next

            Hitag2 = drahtwurm
            Hitag2 = drahtwurm
        End If
    End Function

    Private Function HitagS() As String
        ReDim T_UID(4)
        Dim UID(4) As Byte
        Dim re As Long 'Return Value der Call-Back Funktionen
        Dim i As Long
        Dim errCode As Long

        Dim drahtwurm As String

        drahtwurm = ""
        HitagS = ""

        re = TSRW_Hitag_S_UID_Request(handle, T_UID(0), 4)
        If re = -1 Then
            errCode = TSRW_GetLastError(handle)
        Else
            For i = 0 To re - 1
                drahtwurm = drahtwurm & T_UID(i)
            Next

            HitagS = drahtwurm
            HitagS = drahtwurm
        End If
    End Function

#End Region
End Class
