' Reads one value under HKEY_LOCAL_MACHINE\SOFTWARE from both the 64-bit and the 32-bit registry
' view, so a 32-bit process can also see the 64-bit entries. ReadReg returns the two results
' through its ByRef parameters and turns a missing key, a missing value or any error into an empty
' string.
Imports Microsoft.Win32
Public Class clsRead64bitRegistryFrom32bitApp
    Public Sub New()

    End Sub

    'Übergabe des PFADES, gefolgt vom gewünschten RegEintrag
    ' strPfad = "Wow6432Node\Microsoft\MSBuild\ToolsVersions"
    ' strValue = "4.0"

    'Rückgabe der Strings enthält Wert, ABER nur wenn vorhanden
    'ansonsten leerer String ""

    Public Sub ReadReg(strPfad As String, strvalue As String, ByRef strAusgabe32 As String, ByRef strAusgabe64 As String)
        Dim value As String = ""
        Dim value32 As String = ""

        Try
            '64-Bit
            Using base64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                ' "SOFTWARE\" is put in front, so strPfad is given relative to that key.
                Using key64 As RegistryKey = base64.OpenSubKey("SOFTWARE\" + strPfad)
                    If key64 IsNot Nothing Then
                        ' A missing value makes GetValue return Nothing, and ToString then throws;
                        ' the Catch turns that into an empty result.
                        value = key64.GetValue(strvalue).ToString()
                    End If
                End Using
            End Using
            strAusgabe64 = value
        Catch ex As Exception
            strAusgabe64 = ""
        End Try

        ' Runs on its own, so a failure in the 64-bit view does not keep the 32-bit value from
        ' being read.
        Try
            '32-Bit
            Using base32 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
                Using key32 As RegistryKey = base32.OpenSubKey("SOFTWARE\" + strPfad)
                    If key32 IsNot Nothing Then
                        value32 = key32.GetValue(strvalue).ToString()
                    End If
                End Using
            End Using
            strAusgabe32 = value32
        Catch ex As Exception
            strAusgabe32 = ""
        End Try

    End Sub

End Class
