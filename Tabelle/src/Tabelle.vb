' Exports a Tabelle grid into an Excel worksheet through COM interop, with optional title/text
' pairs from ExcelZusatzInfos written below it. ExcelOeffnen uses Office_InstallPath to find the
' highest installed Excel version in the registry. It attaches to a running, visible Excel
' instance or starts a new one, then either adds a sheet to a workbook that already holds a sheet
' named with "BeTa" or creates a new workbook. It then writes headers and cells, formats the
' columns and hands Excel to the user. UebergabeTabelle must be set before ExcelOeffnen, and
' SetzeHauptform should be called first so the wait window is centred. ExcelSchliessen and
' ExcelProcessSchliessen shut Excel down, and ExcelSpalte turns column numbers into letters.
Option Explicit On

Imports System.IO
Imports System.Math
Imports BrateLor
Imports Microsoft.Win32

Public Class clsExcelUebergabe

    Private Zusatzfunktionen As New clsZusatz
    ''' <summary>
    ''' These numbers become the major-version part of the registry key in Office_InstallPath, e.g.
    ''' 14 gives "Microsoft\Office\14.0\Excel\InstallRoot".
    ''' </summary>
    Private Office95 As Integer = 7
    Private Office97 As Integer = 8
    Private Office2000 As Integer = 9
    Private OfficeXP As Integer = 10
    Private Office2003 As Integer = 11
    Private Office2007 As Integer = 12
    Private Office2010 As Integer = 14
    Private Office2013 As Integer = 15
    Private Office2016 As Integer = 16

    Private xlAppl As Microsoft.Office.Interop.Excel.Application
    Private xlWB1 As Microsoft.Office.Interop.Excel.Workbook
    Private xlWS As Microsoft.Office.Interop.Excel.Worksheet
    ''' <summary>
    ''' True only while a running Excel instance found by GetObject is being reused; False means
    ''' ExcelOeffnen starts its own instance.
    ''' </summary>
    Private xlApplLief As Boolean
    Private xlWB1_Close As Boolean

    Private msgTextBox As Microsoft.Office.Interop.Excel.Shape
    Private msgText As String
    ''' <summary>
    ''' Major version as text, appended to the ProgID, e.g. "16" gives "Excel.Application.16".
    ''' </summary>
    Private ExcelVersion As String
    ''' <summary>
    ''' Source grid for ExcelOeffnen; it is read without a Nothing check, so it must be set through
    ''' UebergabeTabelle first.
    ''' </summary>
    Private Tabelle As Tabelle

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Title/text pairs that ExcelOeffnen writes in columns A and B below the exported table.
    ''' </summary>
    Private eziZusatzinfos As New ExcelZusatzInfos

    ''' <summary>
    ''' Checked before every cell write; when True, the export stops, Excel is shown with what was
    ''' written so far, and the flag is reset.
    ''' </summary>
    Private blnSchleifeAbbrechen As Boolean = False

    ''' <summary>
    ''' Screen bounds of the main form, used only to centre the wait window over it.
    ''' </summary>
    Public Structure PosGroTyp
        Dim Breite As Integer
        Dim Hoehe As Integer
        Dim Links As Integer
        Dim Oben As Integer
    End Structure

    Private pogHauptform As PosGroTyp

    ''' <summary>
    ''' If this is never called, all bounds stay 0, and the 600x125 wait window is placed at Top
    ''' -62, Left -300, i.e. partly off screen.
    ''' </summary>
    Public Sub SetzeHauptform(ByVal intBreite As Integer, _
                           ByVal intHoehe As Integer, _
                           ByVal intLinks As Integer, _
                           ByVal intOben As Integer)
        pogHauptform.Breite = intBreite
        pogHauptform.Hoehe = intHoehe
        pogHauptform.Links = intLinks
        pogHauptform.Oben = intOben
    End Sub

    Public Property UebergabeTabelle() As Tabelle
        Get
            UebergabeTabelle = Tabelle
        End Get
        Set(ByVal value As Tabelle)
            Tabelle = value
        End Set
    End Property

    Public Property Zusatzinfos() As ExcelZusatzInfos
        Get
            Zusatzinfos = eziZusatzinfos
        End Get
        Set(ByVal value As ExcelZusatzInfos)
            eziZusatzinfos = value
        End Set
    End Property

    Public Sub ExcelOeffnen(Optional ByVal strAnzeigeArt As String = "", _
                            Optional ByVal strTabellenName As String = "")

        Dim blnExcelIstOffen As Boolean
        Dim ExcelZelle As String
        Dim intZeile As Integer
        Dim intSpalte As Integer
        Dim intFinalSpalte As Integer
        Dim lblWait As New System.Windows.Forms.Label
        Dim sglZellenTextSimple As Single
        Dim intAnzahlZeilen As Integer
        Dim intAnzahlSpalten As Integer
        Dim intLetzeKoordinate As Long
        Dim MS97, MS2000, MSXP, MS2003, MS2007 As String
        Dim MS2010, MS2013, MS2016 As String
        Dim strMeldungsText As String
        Dim msgStyle As MsgBoxStyle
        Dim msgTitel As String
        Dim WarteFenster As New Form

        ' Office_InstallPath returns an empty string when no install path is registered for that
        ' version.
        MS97 = Office_InstallPath(Office97)
        MS2000 = Office_InstallPath(Office2000)
        MSXP = Office_InstallPath(OfficeXP)
        MS2003 = Office_InstallPath(Office2003)
        MS2007 = Office_InstallPath(Office2007)
        MS2010 = Office_InstallPath(Office2010)
        MS2013 = Office_InstallPath(Office2013)
        MS2016 = Office_InstallPath(Office2016)

        ' The check runs before the wait window is built, so nothing has to be closed on this
        ' early exit.
        If MS97 = "" And MS2000 = "" And MSXP = "" And _
           MS2003 = "" And MS2007 = "" And MS2010 = "" And _
           MS2013 = "" And MS2016 = "" Then
            strMeldungsText = "Um diese Funktion nutzen zu können muß Excel 97 oder eine höhere Version" _
                              + Chr(13) + "auf Ihrem Rechner installiert sein!"
            msgStyle = MsgBoxStyle.OkOnly
            msgTitel = "Excel muß installiert sein!"
            MsgBox(strMeldungsText, msgStyle, msgTitel)
            Exit Sub
        End If

        ' Later lines overwrite earlier ones, so the highest installed version wins; with 2010 and
        ' 2016 both present, ExcelVersion ends as "16".
        If MS97 <> "" Then ExcelVersion = "8"
        If MS2000 <> "" Then ExcelVersion = "9"
        If MSXP <> "" Then ExcelVersion = "10"
        If MS2003 <> "" Then ExcelVersion = "11"
        If MS2007 <> "" Then ExcelVersion = "12"
        If MS2010 <> "" Then ExcelVersion = "14"
        If MS2013 <> "" Then ExcelVersion = "15"
        If MS2016 <> "" Then ExcelVersion = "16"

        WarteFenster.Width = 600
        WarteFenster.Height = 125
        WarteFenster.Name = "WarteFenster"
        WarteFenster.Text = My.Resources.TexteAllgemein.strBitteWarten
        WarteFenster.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        ' Centres the window: with the main form at Oben 100 and Hoehe 725, Top = 100 + (725 -
        ' 125) / 2 = 400.
        WarteFenster.Top = CInt(pogHauptform.Oben + (pogHauptform.Hoehe - WarteFenster.Height) / 2)
        WarteFenster.Left = CInt(pogHauptform.Links + (pogHauptform.Breite - WarteFenster.Width) / 2)
        WarteFenster.ShowInTaskbar = False
        WarteFenster.FormBorderStyle = FormBorderStyle.FixedToolWindow
        WarteFenster.ControlBox = False
        WarteFenster.MinimizeBox = False
        WarteFenster.MaximizeBox = False
        WarteFenster.Icon = My.Resources.BeTa7
        WarteFenster.ShowIcon = True
        WarteFenster.BackColor = System.Drawing.Color.White
        WarteFenster.TopMost = True
        WarteFenster.Show()

        WarteFenster.Controls.Add(lblWait)
        lblWait.Font = New System.Drawing.Font("Arial", 14, System.Drawing.FontStyle.Bold)
        lblWait.AutoSize = False
        lblWait.Left = 0
        lblWait.Width = WarteFenster.Width
        lblWait.Top = 0
        lblWait.Height = WarteFenster.Height - 26
        lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        lblWait.Text = My.Resources.TexteAllgemein.strDatenUebergabe

        xlApplLief = True

        ' GetObject with no path attaches to an already running instance; if none is running it
        ' raises an error, which here only clears xlApplLief.
        On Error Resume Next
        xlAppl = CType(GetObject(, "Excel.Application." & ExcelVersion), Microsoft.Office.Interop.Excel.Application)
        If Err.Number <> 0 Then
            xlApplLief = False
        End If
        Err.Clear()
        On Error GoTo 0

        If xlApplLief = True Then
            ' A running but invisible instance is not reused; it is released and a fresh
            ' instance is started instead.
            If xlAppl.Visible = False Then
                xlAppl = Nothing
                xlApplLief = False
            End If
        End If

        If xlApplLief = True Then
            Dim oWB As Microsoft.Office.Interop.Excel.Workbook
            Dim oWS As Microsoft.Office.Interop.Excel.Worksheet
            Dim strName As String

            ' Stops at the first workbook holding a sheet whose name contains "BeTa"
            ' (case-sensitive); xlWB1 then points at that workbook.
            For Each oWB In xlAppl.Workbooks
                xlWB1 = oWB

                For Each oWS In xlWB1.Worksheets
                    strName = oWS.Name
                    If InStr(strName, "BeTa") <> 0 Then
                        blnExcelIstOffen = True
                        Exit For
                    End If
                Next

                If blnExcelIstOffen = True Then Exit For
            Next

            oWS = Nothing

        End If

        ' This handler covers only the CreateObject call; failing to start Excel jumps to L0.
        ' After the next line, runtime errors are no longer handled here.
        On Error GoTo L0

        If xlApplLief = False Then
            xlAppl = CType(CreateObject("Excel.Application." & ExcelVersion, ""), Microsoft.Office.Interop.Excel.Application)
        End If

        On Error GoTo 0

        If blnExcelIstOffen = False Then
            ' No earlier export sheet was found, so a new workbook is created, either in the
            ' reused instance or in the newly started one.
            xlWB1 = xlAppl.Workbooks.Add

            xlWS = CType(xlWB1.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            If strTabellenName = "" Then
                strTabellenName = "BeTa - Auswertung"
            Else
                ' 24 characters plus the 7-character "BeTa - " prefix stays within Excel's
                ' 31-character limit for sheet names.
                If Len(strTabellenName) > 24 Then
                    strTabellenName = Microsoft.VisualBasic.Left(strTabellenName, 24)
                End If
                strTabellenName = "BeTa - " & strTabellenName
            End If
            xlWS.Name = strTabellenName

        Else
            xlWS = CType(xlWB1.Worksheets.Add, Microsoft.Office.Interop.Excel.Worksheet)
            ' The sheet count after the Add serves as a suffix in case the name is already taken.
            intLetzeKoordinate = xlWB1.Worksheets.Count

            If strTabellenName = "" Then
                strTabellenName = "BeTa - Auswertung"
            Else
                If Len(strTabellenName) > 24 Then
                    strTabellenName = Microsoft.VisualBasic.Left(strTabellenName, 24)
                End If
                strTabellenName = "BeTa - " & strTabellenName
            End If

            Dim xlWs2 As Microsoft.Office.Interop.Excel.Worksheet
            For Each xlWs2 In xlWB1.Worksheets
                If xlWs2.Name = strTabellenName Then
                    ' Example: "BeTa - Auswertung" already exists and the count is 3, so the
                    ' suffix "-3" is 2 characters; the name is cut to 29 and becomes "BeTa -
                    ' Auswertung-3".
                    strTabellenName = Microsoft.VisualBasic.Left(strTabellenName, 31 - Len("-" & intLetzeKoordinate)) & "-" & intLetzeKoordinate
                    Exit For
                End If
            Next
            xlWS.Name = strTabellenName
        End If

        ' Layout: row 1 holds the column headers and data starts in row 2. When row headers are
        ' shown they fill column A, and every data column moves one to the right.
        intAnzahlZeilen = Tabelle.AnzahlZeilen
        intAnzahlSpalten = Tabelle.AnzahlSpalten

        For intSpalte = 1 To intAnzahlSpalten
            If Tabelle.AnzeigenZeilenUeberschrift = False Then
                ExcelZelle = ExcelSpalte(intSpalte) & CStr(1)
            Else
                ExcelZelle = ExcelSpalte(intSpalte + 1) & CStr(1)
            End If
            ' The leading apostrophe makes Excel store the header as literal text, so headers that
            ' look like numbers or dates are not converted.
            xlWS.Range(ExcelZelle).Value = "'" & Tabelle.UeberschriftText(intSpalte)

        Next

        If Tabelle.AnzeigenZeilenUeberschrift Then
            'Zuerst wegen EInlesen der Datum muss vorher umkonfiguriert werden
            'Um anschliessend als datum eingelesen zu werden
            If Tabelle.Spaltenformat(0) = 2 Then
                xlWS.Range("A:A").NumberFormat = "d.m.yyyy"
            Else
                xlWS.Range("A:A").NumberFormat = "@"
            End If
            For intZeile = 1 To intAnzahlZeilen
                ExcelZelle = ExcelSpalte(1) & CStr(intZeile + 1)
                xlWS.Range(ExcelZelle).Value = Tabelle.ZeilenUeberschriftText(intZeile)
            Next
        End If

        For intZeile = 1 To intAnzahlZeilen Step 1
            For intSpalte = 1 To intAnzahlSpalten
                ' Before leaving, Excel is made visible and put under user control, so the partly
                ' filled workbook stays open after the references are dropped.
                If blnSchleifeAbbrechen = True Then
                    blnSchleifeAbbrechen = False 'Nur vorsichtshalber
                    xlAppl.Visible = True
                    xlAppl.UserControl = True
                    xlWS = Nothing
                    xlWB1 = Nothing
                    xlAppl = Nothing
                    WarteFenster.Close()
                    Exit Sub
                End If

                If Tabelle.AnzeigenZeilenUeberschrift = False Then
                    ExcelZelle = ExcelSpalte(intSpalte) & CStr(intZeile + 1)
                Else
                    ExcelZelle = ExcelSpalte(intSpalte + 1) & CStr(intZeile + 1)
                End If

                ' The format codes match the names in clsSpaltenFormat: 0 Text, 1 Single, 2 Datum.
                Select Case Tabelle.Spaltenformat(intSpalte)
                    Case 0 'clsTabellenformat.TextFormat

                        xlWS.Range(ExcelZelle).Value = Tabelle.ZellenText(intZeile, intSpalte)

                    Case 1 'clsTabellenformat.SingleFormat

                        ' Converts the cell string with CSng2 so that Excel receives a number
                        ' rather than text; the column later gets the "0.00" format.
                        sglZellenTextSimple = Zusatzfunktionen.CSng2(Tabelle.ZellenText(intZeile, intSpalte))
                        xlWS.Range(ExcelZelle).Value = sglZellenTextSimple

                    Case 2 'clsTabellenformat.DatumFormat

                        xlWS.Range(ExcelZelle).Value = Tabelle.ZellenText(intZeile, intSpalte)

                    Case Else

                        xlWS.Range(ExcelZelle).Value = Tabelle.ZellenText(intZeile, intSpalte)

                End Select

            Next
        Next

        For intSpalte = 1 To intAnzahlSpalten

            If Tabelle.AnzeigenZeilenUeberschrift = False Then
                intFinalSpalte = intSpalte
            Else
                intFinalSpalte = intSpalte + 1
            End If

            ' Each column is selected and then formatted through xlAppl.Selection. Text columns
            ' (0) and unknown codes keep Excel's default format.
            xlWS.Columns(ExcelSpalte(intFinalSpalte) & ":" & ExcelSpalte(intFinalSpalte)).Select()

            Select Case Tabelle.Spaltenformat(intSpalte)

                Case 0 'clsTabellenformat.TextFormat

                Case 1 'clsTabellenformat.SingleFormat

                    xlAppl.Selection.NumberFormat = "0.00"

                Case 2 'clsTabellenformat.DatumFormat

                    xlAppl.Selection.NumberFormat = "d.m.yyyy"

            End Select

        Next

        'Nur um Uebergabe in der ersten Spalte immer als Text ableen, auch wenn es solo kein Text lebe!
        If Tabelle.AnzeigenZeilenUeberschrift Then
            ' Selects column A through the application, i.e. on the active sheet, which is the
            ' sheet just added or the first sheet of the new workbook.
            xlAppl.Columns("A:A").Select()
            xlAppl.Selection.Font.Bold = True

        End If

        'Erste Tabellenzeile wegen Eingelesen Datum als Text formatieren
        xlAppl.Rows("1:1").Select()
        ' Row 1 is set to text and bold after the values are in; the headers were already forced
        ' to text by the apostrophe prefix.
        xlAppl.Selection.NumberFormat = "@"
        xlAppl.Selection.Font.Bold = True

        ' Deletes the four rows below the data. With 10 data rows the last used row is 11, so rows
        ' 12 to 15 are removed.
        xlAppl.Rows(CStr(Tabelle.AnzahlZeilen + 2) & ":" & CStr(Tabelle.AnzahlZeilen + 5)).Select()
        xlAppl.Selection.delete()

        'Für jede Zusatzinfo einen Zeilenüberschrift schreiben
        For intZeile = 1 To eziZusatzinfos.AnzahlZusatzInfos
            ' The first extra entry lands in row AnzahlZeilen + 4, e.g. row 14 for 10 data rows,
            ' leaving two empty rows under the table. The title goes in column A and the text in
            ' column B.
            ExcelZelle = ExcelSpalte(CLng(1)) & CStr(Tabelle.AnzahlZeilen + 3 + intZeile)
            xlWS.Range(ExcelZelle).Value = eziZusatzinfos.ZusatzInfoTitel(intZeile)
            ExcelZelle = ExcelSpalte(CLng(2)) & CStr(Tabelle.AnzahlZeilen + 3 + intZeile)
            xlWS.Range(ExcelZelle).Value = eziZusatzinfos.ZusatzInfoText(intZeile)
        Next

        ' UserControl = True keeps Excel open for the user once this class releases its references
        ' in the following lines.
        xlAppl.Range("A1").Select()
        xlAppl.Visible = True
        xlAppl.UserControl = True

        xlWS = Nothing
        xlWB1 = Nothing
        xlAppl = Nothing

        WarteFenster.Close()

        Exit Sub

' Reached only when starting Excel failed; the wait window is closed before the message so the
' message is not hidden behind it.
L0:

        WarteFenster.Close()
        MsgBox(My.Resources.TexteAllgemein.HinweisKeineExcelVerbindung, _
            MsgBoxStyle.Exclamation, "BeTa7")

    End Sub

    ''' <summary>
    ''' Maps 1 to "A", 26 to "Z", 27 to "AA" (Int(26/26) = 1 gives "A", 26 Mod 26 = 0 gives "A") and
    ''' 52 to "AZ". The two-letter scheme covers numbers up to 702 ("ZZ").
    ''' </summary>
    Public Function ExcelSpalte(ByVal Spalte As Long) As String
        'Gibt die Spaltenbezeichnung für die Spaltennummer aus

        Dim zeichen1 As String
        Dim zeichen2 As String

        If Spalte > 26 Then
            zeichen1 = Chr(64 + CLng(Int((Spalte - 1) / 26)))
            zeichen2 = Chr(65 + ((Spalte - 1) Mod 26))
            ExcelSpalte = zeichen1 & zeichen2
        Else
            ExcelSpalte = Chr(64 + Spalte)
        End If

    End Function

    ''' <summary>
    ''' Uses WMI to list all processes on the local machine and terminates every one named EXCEL.EXE
    ''' (compared in upper case). This includes Excel instances that ExcelOeffnen did not start.
    ''' </summary>
    Public Sub ExcelProcessSchliessen()

        Dim objWMIService As Object
        Dim colProcess As Object
        Dim objProcess As Object
        Dim strComputer As String

        strComputer = "."
        objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & strComputer & "\root\cimv2")
        colProcess = objWMIService.ExecQuery("select * from win32_process")

        For Each objProcess In colProcess
            If StrConv(objProcess.Name, vbUpperCase) = "EXCEL.EXE" Then
                objProcess.Terminate()

            End If
        Next

    End Sub

    ''' <summary>
    ''' All errors are ignored, so the steps run even when some of the objects are Nothing.
    ''' Workbooks are closed without saving before Quit.
    ''' </summary>
    Public Sub ExcelSchliessen()
        Dim objBooks As Microsoft.Office.Interop.Excel.Workbook

        On Error Resume Next

        msgTextBox.Delete()

        For Each objBooks In xlAppl.Workbooks
            objBooks.Close(False)
        Next

        xlAppl.Application.Quit()

        msgTextBox = Nothing
        xlWB1 = Nothing
        xlAppl = Nothing

    End Sub

    ''' <summary>
    ''' Reads the Excel InstallRoot Path for one Office major version through ReadReg. The first
    ''' returned value is preferred, otherwise the second is used. An empty result is treated by the
    ''' callers as "not installed".
    ''' </summary>
    Public Function Office_InstallPath(ByVal iVersion As Integer) As String

        Dim oCls As clsRead64bitRegistryFrom32bitApp
        oCls = New clsRead64bitRegistryFrom32bitApp
        Dim strKey As String = ""
        Dim strValueName As String = ""
        Dim strValue1 As String = ""
        Dim strValue2 As String = ""

        strKey = "Microsoft\Office\" & iVersion & ".0\Excel\InstallRoot"
        strValueName = "Path"
        oCls.ReadReg(strKey, strValueName, strValue1, strValue2)

        If strValue1 <> "" Then
            Office_InstallPath = strValue1
        Else
            Office_InstallPath = strValue2
        End If

    End Function

    ''' <summary>
    ''' Shows in a message box whether an install path is registered for Office97 (major version 8).
    ''' </summary>
    Public Sub Office97Test()
        Dim strReturn As String
        strReturn = Office_InstallPath(Office97)
        If strReturn <> "" Then
            MsgBox("JA, Office97 ist vorhanden: " & Chr(13) & Chr(10) _
                            & "Installationspfad: " & strReturn)
        Else
            MsgBox("NEIN, Office97 ist nicht vorhanden!")
        End If
    End Sub

    ''' <summary>
    ''' hKey chooses the hive by name, and any unknown name falls back to CurrentUser. "Software\"
    ''' is put in front of sPath. Alternative is returned when the key is missing or the value is
    ''' absent.
    ''' </summary>
    Private Function Registry_Lesen(ByRef hKey As String, ByRef sPath As String, ByRef sValue As String, ByRef Alternative As String) As String

        Dim oKey As RegistryKey
        Dim ret As String
        Select Case hKey
            Case "CURRENT_USER"
                oKey = Registry.CurrentUser.OpenSubKey("Software\" & sPath, False)
            Case "LOCAL_MACHINE"
                oKey = Registry.LocalMachine.OpenSubKey("Software\" & sPath, False)
            Case Else
                oKey = Registry.CurrentUser.OpenSubKey("Software\" & sPath, False)
        End Select
        If Not oKey Is Nothing Then
            ret = CStr(oKey.GetValue(sValue, Alternative))
        Else
            ret = Alternative
        End If

        Registry_Lesen = ret

    End Function

End Class

''' <summary>
''' Keeps titles and texts in parallel arrays indexed from 1; slot 0 is left free so that index i is
''' the i-th added entry.
''' </summary>
Public Class ExcelZusatzInfos

    Dim strZusatzInfoTitel(0) As String
    Dim strZusatzInfoText(0) As String
    Dim intAnzahlZusatzInfos As Integer = 0
    ''' <summary>
    ''' Setting the count directly does not resize the arrays; Add and Clear keep count and arrays
    ''' in step.
    ''' </summary>
    Public Property AnzahlZusatzInfos() As Integer
        Get
            AnzahlZusatzInfos = intAnzahlZusatzInfos
        End Get
        Set(ByVal value As Integer)
            intAnzahlZusatzInfos = value
        End Set
    End Property
    ''' <summary>
    ''' Default property. Indexes above the count read as "" and writes to them are ignored, so
    ''' callers can loop from 1 to AnzahlZusatzInfos safely.
    ''' </summary>
    Default Public Property ZusatzInfoTitel(ByVal Index As Integer) As String
        Get
            If Index <= intAnzahlZusatzInfos Then
                ZusatzInfoTitel = strZusatzInfoTitel(Index)
            Else
                ZusatzInfoTitel = ""
            End If
        End Get
        Set(ByVal value As String)
            If Index <= intAnzahlZusatzInfos Then
                strZusatzInfoTitel(Index) = value
            End If
        End Set
    End Property

    Public Property ZusatzInfoText(ByVal Index As Integer) As String
        Get
            If Index <= intAnzahlZusatzInfos Then
                ZusatzInfoText = strZusatzInfoText(Index)
            Else
                ZusatzInfoText = ""
            End If
        End Get
        Set(ByVal value As String)
            If Index <= intAnzahlZusatzInfos Then
                strZusatzInfoText(Index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each call grows both arrays by one with ReDim Preserve. After three Adds the arrays have
    ''' bounds 0 to 3 and hold the entries at 1 to 3.
    ''' </summary>
    Public Sub Add(ByVal ZusatzInfoTitel As String, ByVal ZusatzInfoText As String)
        intAnzahlZusatzInfos = intAnzahlZusatzInfos + 1
        ReDim Preserve strZusatzInfoTitel(intAnzahlZusatzInfos)
        ReDim Preserve strZusatzInfoText(intAnzahlZusatzInfos)
        strZusatzInfoTitel(intAnzahlZusatzInfos) = ZusatzInfoTitel
        strZusatzInfoText(intAnzahlZusatzInfos) = ZusatzInfoText
    End Sub

    ''' <summary>
    ''' Resets both arrays to the single unused slot 0, so the next Add stores at index 1 again.
    ''' </summary>
    Public Sub Clear()
        intAnzahlZusatzInfos = 0
        ReDim strZusatzInfoTitel(0)
        ReDim strZusatzInfoText(0)
    End Sub
End Class

''' <summary>
''' Holds one column's format code, defaulting to 0; strFormatName gives the name for each code (0
''' Text, 1 Single, 2 Datum).
''' </summary>
Public Class clsSpaltenFormat

    Private intFormat As Integer = 0 'clsTabellenformat.TextFormat

    Private strFormatName(0 To 2) As String

    Public Sub New()

        strFormatName(0) = "Text"
        strFormatName(1) = "Single"
        strFormatName(2) = "Datum"

    End Sub

    Public Property Format() As Integer
        Get
            Format = intFormat

        End Get
        Set(ByVal value As Integer)
            intFormat = value
        End Set
    End Property

End Class
