Module mdlRegistry
    Private Zusatzfunktionen As New BrateLor.clsZusatz

    Public Sub RegSchreiben()

        Dim slng_WindowState As String
        slng_WindowState = Zentralform.WindowState

        Registry_Speichern("LOCAL_MACHINE", "VALLELIN\BeTa7\Pfade", "Programm-Verz", strProgrammPfad)
        Registry_Speichern("LOCAL_MACHINE", "VALLELIN\BeTa7\Version", "Version", strProgrammVersion)
        If Zentralform.WindowState = FormWindowState.Normal Then
            Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Hoehe", Zentralform.Height)
            Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Breite", Zentralform.Width)
            Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Links", Zentralform.Left)
            Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Oben", Zentralform.Top)
        End If
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Status", slng_WindowState)

        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "intDBArt", intDBArt)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strServer", strServer)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strPort", strPort)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strUser", strUser)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strPasswort", strPasswort)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strDatenbank", strDatenbank)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strProvider", strProvider)
        Registry_Speichern("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strDatei", strDatei)


    End Sub

    Public Sub RegLesen()

        lngZentralHoehe = CShort(Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Hoehe", "500"))
        lngZentralBreite = CShort(Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Breite", "700"))
        lngZentralLinks = CShort(Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Links", "0"))
        lngZentralOben = CShort(Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Oben", "0"))
        lngZentralStatus = CShort(Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\MDI", "Status", "0"))

        intDBArt = Zusatzfunktionen.CInt2(Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "intDBArt", "1"))
        strServer = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strServer", "localhost")
        strPort = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strPort", "")
        strUser = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strUser", "root")
        strPasswort = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strPasswort", "<DB_PASSWORT>")
        strDatenbank = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strDatenbank", "")
        strProvider = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strProvider", "")
        strDatei = Registry_Lesen("CURRENT_USER", "VALLELIN\BeTa7\Datenbank", "strDatei", "")

    End Sub
    'Diese Funktion schreibt/liest einen gegebenen Eintrag in der Register-Datenbank
    Private Sub Registry_Speichern(ByRef hKey As String, ByRef sPath As String, ByRef sValue As String, ByRef iData As String)
        'Trap error:
        Try

            'Ein Registry-Objekt definieren
            Dim Registry As Microsoft.Win32.RegistryKey
            'Das der sHKey auch "maps"
            Select Case hKey
                Case "CURRENT_USER"
                    Registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                Case "LOCAL_MACHINE"
                    Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                Case Else
                    Registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            End Select

            'Einen neuen Schlüssel erstellen (Zweig):
            Dim Applications As Microsoft.Win32.RegistryKey = Registry.CreateSubKey(sPath)
            'Setzen des Wertes
            Applications.SetValue(sValue, iData)

        Catch ex As Exception

        End Try
    End Sub
    Private Function Registry_Lesen(ByRef hKey As String, ByRef sPath As String, ByRef sValue As String, ByRef Alternative As String) As String
        'Das der sHKey auch "maps"
        Dim Registry As Microsoft.Win32.RegistryKey
        Select Case hKey
            Case "CURRENT_USER"
                Registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & sPath, False)
            Case "LOCAL_MACHINE"
                Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & sPath, False)
            Case Else
                Registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & sPath, False)
        End Select
        If Not Registry Is Nothing Then
            Return Registry.GetValue(sValue, Alternative)
        Else
            Return Alternative
        End If
    End Function

End Module
