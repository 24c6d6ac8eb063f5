Imports Microsoft.Win32

''' <summary>
''' Hält die Benutzereinstellungen (clsBeTaEinstellungen) in der Registry unter
''' HKEY_CURRENT_USER\Software\VALLELIN\BeTa7, wie mdlRegistry des Hauptprogramms seine Werte
''' (alle Werte als Zeichenfolgen).
''' Zweige:
'''   Einstellungen  Hauptfenster: Sprache, Benutzung, Modi, Kontrollfenster, DBVersion, ...
'''   Eingabe        Eingabefenster: LetztesDatum
'''   Korrektur      Korrekturfenster: KorrekturDatumAnfang/-Ende
'''   Auswertung     Auswertungsfenster: AuswertungDatum*, AuswertungSTKategorie*, ReihenfolgeTagebuch
'''   Kategorien     Fenster mit Kategorien-Baumansichten (Stammdaten, Eingabe, Korrektur):
'''                  UCO-Breiten und Knotenstatus der fünf Baumansichten
'''   Demo           nur lesen: DemoModus, DemoDauer, DemoDatum (mit clsZusatz.DatumVerschluesseln
'''                  aus "yyyy-MM-dd" und VSKey verschlüsselt), VSKey
''' Datumswerte stehen als "yyyy-MM-dd HH:mm:ss", Wahrheitswerte als "True"/"False".
''' </summary>
Public Class clsBeTaRegistry

#Region "Variablendeklaration"
    Private Const strRegPfad As String = "Software\VALLELIN\BeTa7"
    Private Const strDatumsformat As String = "yyyy-MM-dd HH:mm:ss"
    Private Const strDemoDatumsformat As String = "yyyy-MM-dd"

    Private Zusatzfunktionen As New clsZusatz
    Private BeTaEinstellungen As New clsBeTaEinstellungen

    'welches Fenster speichert (bestimmt die geschriebenen Zweige)
    Private blnHauptfenster As Boolean = False
    Private blnEingabefenster As Boolean = False
    Private blnKorrekturfenster As Boolean = False
    Private blnAuswertungsfenster As Boolean = False
#End Region

#Region "Properties"
    Public Property Einstellungen As clsBeTaEinstellungen
        Get
            Return BeTaEinstellungen
        End Get
        Set(value As clsBeTaEinstellungen)
            BeTaEinstellungen = value
        End Set
    End Property

    ''' <summary>
    ''' Das Hauptprogramm speichert: allgemeine Programmeinstellungen
    ''' </summary>
    Public WriteOnly Property Hauptfenster As Boolean
        Set(value As Boolean)
            blnHauptfenster = value
        End Set
    End Property

    ''' <summary>
    ''' Ein Eingabefenster speichert: letztes Datum und Baumansichten
    ''' </summary>
    Public WriteOnly Property Eingabefenster As Boolean
        Set(value As Boolean)
            blnEingabefenster = value
        End Set
    End Property

    ''' <summary>
    ''' Das Korrekturfenster speichert: Korrekturzeitraum und Baumansichten
    ''' </summary>
    Public WriteOnly Property Korrekturfenster As Boolean
        Set(value As Boolean)
            blnKorrekturfenster = value
        End Set
    End Property

    ''' <summary>
    ''' Ein Auswertungsfenster speichert: Auswertungszeitraum, Statistik-Kategorien und
    ''' Reihenfolge/Sichtbarkeit der Tagebuchspalten
    ''' </summary>
    Public WriteOnly Property Auswertungsfenster As Boolean
        Set(value As Boolean)
            blnAuswertungsfenster = value
        End Set
    End Property
#End Region

#Region "Registry schreiben"
    ''' <summary>
    ''' Schreibt die Zweige der Fenster, die über die Fenster-Schalter gesetzt sind. Ist keiner
    ''' gesetzt (Stammdaten), werden nur die Kategorien (UCO-Breite, Baumansichten) geschrieben.
    ''' </summary>
    Public Sub RegSchreiben()
        Dim e As clsBeTaEinstellungen = BeTaEinstellungen
        If e Is Nothing Then Exit Sub

        Try
            If blnHauptfenster Then
                Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Einstellungen")
                    Zweig.SetValue("Sprache", CStr(e.Sprache))
                    Zweig.SetValue("BeTaBenutzung", CStr(e.BeTaBenutzung))
                    Zweig.SetValue("ProdisModus", CStr(e.ProdisModus))
                    Zweig.SetValue("RFIDModus", CStr(e.RFIDModus))
                    Zweig.SetValue("DebugModus", CStr(e.DebugModus))
                    Zweig.SetValue("Programmstart", CStr(e.Programmstart))
                    Zweig.SetValue("ToolTipTreeview", CStr(e.ToolTipTreeview))
                    Zweig.SetValue("VerwendeLetztesDatum", CStr(e.VerwendeLetztesDatum))
                    Zweig.SetValue("KontrollfensterZeigenMaus", CStr(e.KontrollfensterZeigenMaus))
                    Zweig.SetValue("KontrollfensterZeigenBarcode", CStr(e.KontrollfensterZeigenBarcode))
                    Zweig.SetValue("KontrollfensterAutoSpeichernMaus", CStr(e.KontrollfensterAutoSpeichernMaus))
                    Zweig.SetValue("KontrollfensterAutoSpeichernBarcode", CStr(e.KontrollfensterAutoSpeichernBarcode))
                    Zweig.SetValue("KontrollfensterAutoZeitMaus", CStr(e.KontrollfensterAutoZeitMaus))
                    Zweig.SetValue("KontrollfensterAutoZeitBarcode", CStr(e.KontrollfensterAutoZeitBarcode))
                    If e.DBVersion Is Nothing Then
                        Zweig.DeleteValue("DBVersionHauptNummer", False)
                        Zweig.DeleteValue("DBVersionNebenNummer", False)
                    Else
                        Zweig.SetValue("DBVersionHauptNummer", CStr(e.DBVersion.HauptNummer))
                        Zweig.SetValue("DBVersionNebenNummer", CStr(e.DBVersion.NebenNummer))
                    End If
                End Using
            End If

            If blnEingabefenster Then
                Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Eingabe")
                    Zweig.SetValue("LetztesDatum", DatumAlsText(e.LetztesDatum))
                End Using
            End If

            If blnKorrekturfenster Then
                Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Korrektur")
                    Zweig.SetValue("KorrekturDatumAnfang", DatumAlsText(e.KorrekturDatumAnfang))
                    Zweig.SetValue("KorrekturDatumEnde", DatumAlsText(e.KorrekturDatumEnde))
                End Using
            End If

            If blnAuswertungsfenster Then
                Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Auswertung")
                    Zweig.SetValue("AuswertungDatumAnfang", DatumAlsText(e.AuswertungDatumAnfang))
                    Zweig.SetValue("AuswertungDatumEnde", DatumAlsText(e.AuswertungDatumEnde))
                    Zweig.SetValue("AuswertungSTKategorieZeile", CStr(e.AuswertungSTKategorieZeile))
                    Zweig.SetValue("AuswertungSTKategorieSpalte", CStr(e.AuswertungSTKategorieSpalte))
                    If e.ReihenfolgeTagebuch IsNot Nothing Then
                        For i As Integer = 1 To 8
                            Zweig.SetValue("TagebuchStelle" & i, CStr(e.ReihenfolgeTagebuch.Stelle(i)))
                            Zweig.SetValue("TagebuchSichtbar" & i, CStr(e.ReihenfolgeTagebuch.Sichtbar(i)))
                        Next
                    End If
                End Using
            End If

            'Kategorien: alle Fenster mit Baumansichten (Eingabe, Korrektur, Stammdaten ohne Schalter)
            If blnEingabefenster Or blnKorrekturfenster Or Not (blnHauptfenster Or blnAuswertungsfenster) Then
                Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegPfad & "\Kategorien")
                    Zweig.SetValue("UCOBreite", CStr(e.UCOBreite))
                    Zweig.SetValue("UCOBreiteTouchScreen", CStr(e.UCOBreiteTouchScreen))
                End Using
                TreeStatusSchreiben("PersonalTreeStatus", e.PersonalTreeStatus)
                TreeStatusSchreiben("KulturTreeStatus", e.KulturTreeStatus)
                TreeStatusSchreiben("StandortTreeStatus", e.StandortTreeStatus)
                TreeStatusSchreiben("TaetigkeitTreeStatus", e.TaetigkeitTreeStatus)
                TreeStatusSchreiben("MaterialTreeStatus", e.MaterialTreeStatus)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ein Unterschlüssel je Baumansicht: "Anzahl" und je Index ein Wert "Status|Key" (Status 1/0,
    ''' leer für einen nicht belegten Eintrag). Ohne Knotenstatus wird der Unterschlüssel entfernt.
    ''' </summary>
    Private Sub TreeStatusSchreiben(ByVal strName As String, ByVal TreeStatus() As clsTreeStatus)
        Dim strPfad As String = strRegPfad & "\Kategorien\" & strName
        Try
            Registry.CurrentUser.DeleteSubKeyTree(strPfad, False)
            If TreeStatus Is Nothing Then Exit Sub
            Using Zweig As RegistryKey = Registry.CurrentUser.CreateSubKey(strPfad)
                Zweig.SetValue("Anzahl", CStr(TreeStatus.Length))
                For i As Integer = 0 To TreeStatus.GetUpperBound(0)
                    If TreeStatus(i) Is Nothing Then
                        Zweig.SetValue(CStr(i), "")
                    Else
                        Zweig.SetValue(CStr(i), IIf(TreeStatus(i).Status, "1", "0") & "|" & TreeStatus(i).Key)
                    End If
                Next
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Function DatumAlsText(ByVal datDatum As Date) As String
        Return datDatum.ToString(strDatumsformat, Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region

#Region "Registry lesen"
    ''' <summary>
    ''' Liest alle Einstellungen in ein neues clsBeTaEinstellungen; wo nichts gespeichert ist,
    ''' bleibt dessen Standardwert, ein Datum wird heute. blnDemo = True: Demoversion, der Demomodus gilt unabhängig vom
    ''' gespeicherten Wert.
    ''' </summary>
    Public Sub RegLesen(ByVal blnDemo As Boolean)
        Dim e As New clsBeTaEinstellungen

        Try
            Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Einstellungen", False)
                e.Sprache = Zusatzfunktionen.CInt2(Wert(Zweig, "Sprache", CStr(e.Sprache)))
                e.BeTaBenutzung = Zusatzfunktionen.CInt2(Wert(Zweig, "BeTaBenutzung", CStr(e.BeTaBenutzung)))
                e.ProdisModus = Zusatzfunktionen.CBool2(Wert(Zweig, "ProdisModus", CStr(e.ProdisModus)))
                e.RFIDModus = Zusatzfunktionen.CBool2(Wert(Zweig, "RFIDModus", CStr(e.RFIDModus)))
                e.DebugModus = Zusatzfunktionen.CBool2(Wert(Zweig, "DebugModus", CStr(e.DebugModus)))
                e.Programmstart = Zusatzfunktionen.CInt2(Wert(Zweig, "Programmstart", CStr(e.Programmstart)))
                e.ToolTipTreeview = Zusatzfunktionen.CBool2(Wert(Zweig, "ToolTipTreeview", CStr(e.ToolTipTreeview)))
                e.VerwendeLetztesDatum = Zusatzfunktionen.CBool2(Wert(Zweig, "VerwendeLetztesDatum", CStr(e.VerwendeLetztesDatum)))
                e.KontrollfensterZeigenMaus = Zusatzfunktionen.CBool2(Wert(Zweig, "KontrollfensterZeigenMaus", CStr(e.KontrollfensterZeigenMaus)))
                e.KontrollfensterZeigenBarcode = Zusatzfunktionen.CBool2(Wert(Zweig, "KontrollfensterZeigenBarcode", CStr(e.KontrollfensterZeigenBarcode)))
                e.KontrollfensterAutoSpeichernMaus = Zusatzfunktionen.CBool2(Wert(Zweig, "KontrollfensterAutoSpeichernMaus", CStr(e.KontrollfensterAutoSpeichernMaus)))
                e.KontrollfensterAutoSpeichernBarcode = Zusatzfunktionen.CBool2(Wert(Zweig, "KontrollfensterAutoSpeichernBarcode", CStr(e.KontrollfensterAutoSpeichernBarcode)))
                e.KontrollfensterAutoZeitMaus = Zusatzfunktionen.CInt2(Wert(Zweig, "KontrollfensterAutoZeitMaus", CStr(e.KontrollfensterAutoZeitMaus)))
                e.KontrollfensterAutoZeitBarcode = Zusatzfunktionen.CInt2(Wert(Zweig, "KontrollfensterAutoZeitBarcode", CStr(e.KontrollfensterAutoZeitBarcode)))
                If Wert(Zweig, "DBVersionHauptNummer", "") <> "" Then
                    e.DBVersion = New clsVersionsNummer(Zusatzfunktionen.CInt2(Wert(Zweig, "DBVersionHauptNummer", "")),
                                                        Zusatzfunktionen.CInt2(Wert(Zweig, "DBVersionNebenNummer", "")))
                End If
            End Using

            Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Eingabe", False)
                e.LetztesDatum = DatumLesen(Zweig, "LetztesDatum", Today)
            End Using

            Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Korrektur", False)
                e.KorrekturDatumAnfang = DatumLesen(Zweig, "KorrekturDatumAnfang", Today)
                e.KorrekturDatumEnde = DatumLesen(Zweig, "KorrekturDatumEnde", Today)
            End Using

            Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Auswertung", False)
                e.AuswertungDatumAnfang = DatumLesen(Zweig, "AuswertungDatumAnfang", Today)
                e.AuswertungDatumEnde = DatumLesen(Zweig, "AuswertungDatumEnde", Today)
                e.AuswertungSTKategorieZeile = Zusatzfunktionen.CInt2(Wert(Zweig, "AuswertungSTKategorieZeile", CStr(e.AuswertungSTKategorieZeile)))
                e.AuswertungSTKategorieSpalte = Zusatzfunktionen.CInt2(Wert(Zweig, "AuswertungSTKategorieSpalte", CStr(e.AuswertungSTKategorieSpalte)))
                For i As Integer = 1 To 8
                    e.ReihenfolgeTagebuch.Stelle(i) = Zusatzfunktionen.CInt2(Wert(Zweig, "TagebuchStelle" & i, CStr(e.ReihenfolgeTagebuch.Stelle(i))))
                    e.ReihenfolgeTagebuch.Sichtbar(i) = Zusatzfunktionen.CBool2(Wert(Zweig, "TagebuchSichtbar" & i, CStr(e.ReihenfolgeTagebuch.Sichtbar(i))))
                Next
            End Using

            Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Kategorien", False)
                e.UCOBreite = Zusatzfunktionen.CInt2(Wert(Zweig, "UCOBreite", CStr(e.UCOBreite)))
                e.UCOBreiteTouchScreen = Zusatzfunktionen.CInt2(Wert(Zweig, "UCOBreiteTouchScreen", CStr(e.UCOBreiteTouchScreen)))
            End Using
            e.PersonalTreeStatus = TreeStatusLesen("PersonalTreeStatus")
            e.KulturTreeStatus = TreeStatusLesen("KulturTreeStatus")
            e.StandortTreeStatus = TreeStatusLesen("StandortTreeStatus")
            e.TaetigkeitTreeStatus = TreeStatusLesen("TaetigkeitTreeStatus")
            e.MaterialTreeStatus = TreeStatusLesen("MaterialTreeStatus")
        Catch ex As Exception

        End Try

        'Demo: wird nur gelesen, nie geschrieben
        Try
            Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Demo", False)
                e.DemoModus = Zusatzfunktionen.CBool2(Wert(Zweig, "DemoModus", CStr(e.DemoModus)))
                e.DemoDauer = Zusatzfunktionen.CInt2(Wert(Zweig, "DemoDauer", CStr(e.DemoDauer)))
                e.VSKey = Wert(Zweig, "VSKey", e.VSKey)
                Dim strCode As String = Wert(Zweig, "DemoDatum", "")
                Dim datDemoDatum As Date
                If strCode <> "" Then
                    If Date.TryParseExact(Zusatzfunktionen.DatumEntschluesseln(strCode, e.VSKey), strDemoDatumsformat,
                                          Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, datDemoDatum) Then
                        e.DemoDatum = datDemoDatum
                    End If
                End If
            End Using
        Catch ex As Exception

        End Try
        If blnDemo Then e.DemoModus = True

        BeTaEinstellungen = e
    End Sub

    Private Function TreeStatusLesen(ByVal strName As String) As clsTreeStatus()
        Dim TreeStatus() As clsTreeStatus = Nothing
        Dim intAnzahl As Integer
        Dim strWert As String
        Dim intTrenner As Integer

        Using Zweig As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegPfad & "\Kategorien\" & strName, False)
            If Zweig Is Nothing Then Return Nothing
            intAnzahl = Zusatzfunktionen.CInt2(Wert(Zweig, "Anzahl", "0"))
            ReDim TreeStatus(intAnzahl - 1)
            For i As Integer = 0 To intAnzahl - 1
                strWert = Wert(Zweig, CStr(i), "")
                intTrenner = strWert.IndexOf("|")
                If intTrenner >= 0 Then
                    TreeStatus(i) = New clsTreeStatus
                    TreeStatus(i).Status = (strWert.Substring(0, intTrenner) = "1")
                    TreeStatus(i).Key = strWert.Substring(intTrenner + 1)
                End If
            Next
        End Using
        Return TreeStatus
    End Function

    Private Function DatumLesen(ByVal Zweig As RegistryKey, ByVal strName As String, ByVal datAlternative As Date) As Date
        Dim datDatum As Date
        If Date.TryParseExact(Wert(Zweig, strName, ""), strDatumsformat, Globalization.CultureInfo.InvariantCulture,
                              Globalization.DateTimeStyles.None, datDatum) Then
            Return datDatum
        End If
        Return datAlternative
    End Function

    ''' <summary>
    ''' Wert als Zeichenfolge; Alternative, wenn Zweig oder Wert fehlen
    ''' </summary>
    Private Function Wert(ByVal Zweig As RegistryKey, ByVal strName As String, ByVal strAlternative As String) As String
        If Zweig Is Nothing Then Return strAlternative
        Dim objWert As Object = Zweig.GetValue(strName)
        If objWert Is Nothing Then Return strAlternative
        Return CStr(objWert)
    End Function
#End Region

End Class
