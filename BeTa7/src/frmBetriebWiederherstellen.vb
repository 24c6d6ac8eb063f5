' Restores a database from a dump file whose path is set through Datei before the start timer
' fires. The timer tick opens a server connection with settings copied from the shared globals and
' lists the server's existing databases. The file is then read into two SQL blocks split at a "--
' TRENNUNG" line, with the target database name taken from a header line. After confirmation to
' overwrite an existing database, the first block runs, the connection is reopened on the named
' database, and the second block runs. Finally the globals take the new settings and the main form
' reconnects.
Imports BeTa7_DB_Connector

Public Class frmBetriebWiederherstellen
    Dim strDatei As String = ""
    Dim DB_Connection1 As New clsDB_Connector
    Dim intDBArt1 As Integer = 1

    ''' <summary>
    ''' Copied from the shared globals when the form is created; written back only after both SQL
    ''' blocks succeed.
    ''' </summary>
    Dim strServer1 As String = strServer
    Dim strPort1 As String = strPort
    Dim strUser1 As String = strUser
    Dim strPasswort1 As String = strPasswort
    ''' <summary>
    ''' Stays empty for the first connection and is set from the dump's header line before the
    ''' reconnect.
    ''' </summary>
    Dim strDatenbank1 As String = ""
    Dim strProvider1 As String = ""
    Dim strDatei1 As String = ""
    Private blnDBVerbindung1OK As Boolean = False
    ''' <summary>
    ''' Holds the names from "show databases"; keeps its single empty element if the query returns
    ''' nothing.
    ''' </summary>
    Dim strDatenbankListe(0) As String

    Public Property Datei() As String
        Get
            Return strDatei
        End Get
        Set(ByVal value As String)
            strDatei = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when DBLaden succeeds; the case 2 branch sets nothing, so it returns
    ''' False.
    ''' </summary>
    Private Function DB_VerbindungsAufbau1() As Boolean
        Dim f As Boolean = False

        DB_Connection1.DBArt = intDBArt1

        Select Case intDBArt1
            Case 1
                DB_Connection1.Server = strServer1
                DB_Connection1.Port = strPort1
                DB_Connection1.User = strUser1
                DB_Connection1.Passwort = strPasswort1
                DB_Connection1.Datenbank = strDatenbank1
                If DB_Connection1.DBLaden(False) Then
                    f = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
            Case 2
            Case 3
                DB_Connection1.Datei = strDatei1
                If DB_Connection1.DBLaden(False) Then
                    f = True
                    blnDBVerbindung1OK = True
                Else
                    blnDBVerbindung1OK = False
                End If
        End Select

        Return f
    End Function

    Private Sub DB_Schliessen()
        blnDBVerbindung1OK = False
        DB_Connection1.DBSchliessen()
    End Sub

    Private Sub frmBetriebWiederherstellen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DB_Schliessen()
    End Sub

    Private Sub Wiederherstellen()
        Me.Cursor = Cursors.WaitCursor

        ' On failure, Me.Close raises FormClosing, which also runs DB_Schliessen.
        If DB_VerbindungsAufbau1() = False Then
            MsgBox(My.Resources.TexteAllgemein.HinweisKeineServerVerbindung, MsgBoxStyle.Information, "BeTa7")
            Me.Close()
            Exit Sub
        End If

        ErmittleVorhandeneDatenbanken()
        Wiederherstellen2()
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    Private Function ErmittleVorhandeneDatenbanken() As Boolean
        Dim f As Boolean
        Dim rsTmp As String = ""

        f = False

        rsTmp = DB_Connection1.SQLCommand2("show databases")

        If rsTmp = "" Then
            Exit Function
        Else
            ' The connector returns rows joined by "|", so splitting yields one name per element.
            strDatenbankListe = rsTmp.Split("|"c)
            f = True
        End If

        Return f
    End Function

    Private Sub Wiederherstellen2()
        Dim strDatei_Eingabe As System.IO.StreamReader
        Dim str As String
        Dim strTmp1 As String = ""
        Dim strTmp2 As String = ""
        Dim blnTmp As Boolean = True
        Dim i As Integer
        Dim blnDatenbankVorhanden As Boolean = False

        strDatei_Eingabe = New System.IO.StreamReader(strDatei)
        Do
            str = strDatei_Eingabe.ReadLine
            If IsNothing(str) Then
                Exit Do
            End If

            ' For "-- Datenbank: `kunden`" (22 chars), Substring(15, 6) gives "kunden", dropping
            ' the prefix and the closing backtick; the length test needs at least one name
            ' character.
            If str.Length > 16 Then
                'Prüfen auf Datenbank
                If str.Substring(0, 15) = "-- Datenbank: `" Then
                    strDatenbank1 = str.Substring(15, str.Length - 16)
                End If
            End If

            ' The flag flips before the append, so the marker line itself starts the second block.
            If str = "-- TRENNUNG" Then
                'Trennung erkannt
                blnTmp = False
            End If

            If blnTmp = True Then
                strTmp1 = strTmp1 & str & vbLf
            Else
                strTmp2 = strTmp2 & str & vbLf
            End If
        Loop
        strDatei_Eingabe.Close()

        For i = 0 To strDatenbankListe.GetUpperBound(0)
            If strDatenbank1 = strDatenbankListe(i) Then
                blnDatenbankVorhanden = True
            End If
        Next i

        ' The cursor is reset so the question is answered with a normal pointer; declining leaves
        ' the database untouched.
        If blnDatenbankVorhanden = True Then
            Dim meld1 As MsgBoxResult
            Me.Cursor = Cursors.Default
            meld1 = MsgBox(My.Resources.TexteAllgemein.strDBUeberschreibenWiederherstellen, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
            If meld1 = MsgBoxResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
        End If

        If DB_Connection1.SQLCommand(strTmp1) = False Then
            MsgBox("Error/Fehler!", MsgBoxStyle.Exclamation, "BeTa7")
            Exit Sub
        End If

        ' Reconnecting makes DB_VerbindungsAufbau1 pass the database name read from the file, so
        ' the second block runs against that database.
        DB_Schliessen()
        If DB_VerbindungsAufbau1() = False Then
            MsgBox(My.Resources.TexteAllgemein.HinweisKeineServerVerbindung, MsgBoxStyle.Information, "BeTa7")
            Exit Sub
        End If

        If DB_Connection1.SQLCommand(strTmp2) = False Then
            MsgBox("Error/Fehler!", MsgBoxStyle.Exclamation, "BeTa7")
            Exit Sub
        End If

        strServer = strServer1
        strPort = strPort1
        strDatenbank = strDatenbank1
        strUser = strUser1
        strPasswort = strPasswort1

        ' All open windows are closed before the main form reconnects with the restored database.
        Zentralform.AlleFensterSchliessen()
        Zentralform.DatenbankVerbindungenHerstellen(True)

    End Sub

    Private Sub frmBetriebWiederherstellen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        timStart.Enabled = True
    End Sub

    ''' <summary>
    ''' Disabling first makes the restore run once. Starting it from the tick lets Load finish and
    ''' the form appear before the blocking work.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick
        timStart.Enabled = False
        Wiederherstellen()
    End Sub
End Class
