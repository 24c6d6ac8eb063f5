''' <summary>
''' Shows a rounded splash form with a language-dependent cover picture, loads program globals,
''' registry values and settings, and enforces the demo period before handing over to frmZentral.
''' RegLesen and EinstellungenLaden must run before BeTaEinstellungen is read, because the cover
''' choice and the demo check depend on it. StarteZentralform is reached from the timer tick or from
''' a click, whichever comes first.
''' </summary>
Public Class frmStart
    '*** Beim Laden des Forms alle Steuerelemente vorbereiten
    Private Sub frmStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtmZeitGrenze As DateTime

        'Form abrunden
        abrunden(Me, 0, 0, Me.Width, Me.Height, 30)

        '*** Programmvariablen zuweisen
        strProgrammTitel = "BeTa7"
        strProgrammPfad = My.Application.Info.DirectoryPath
        ' Version text is Major.Minor.Build, so 7, 0 and 12 give "7.0.12"; the revision part is
        ' left out.
        strProgrammVersion = My.Application.Info.Version.Major & "." & _
            My.Application.Info.Version.Minor & "." & _
            My.Application.Info.Version.Build

        '*** Registry lesen
        RegLesen()

        '*** Globale Vaiable aus DB lesen
        EinstellungenLaden(False)

        '*** Einstellungen anpassen
        Select Case BeTaEinstellungen.Sprache
            ' Setting 0 follows the OS culture: only "es" selects the Spanish cover, and every
            ' other language gets the German one.
            Case 0 'entsprechend OS einstellen
                Select Case My.Application.Culture.TwoLetterISOLanguageName
                    Case "de"
                        picCover.Image = My.Resources.BeTa7_Cover_klein
                    Case "es"
                        picCover.Image = My.Resources.BeTa7_Cover_klein_es
                    Case Else
                        picCover.Image = My.Resources.BeTa7_Cover_klein
                End Select
            Case 1 'Deutsch
                picCover.Image = My.Resources.BeTa7_Cover_klein
            Case 2 'English
                picCover.Image = My.Resources.BeTa7_Cover_klein
            Case 3 'Español
                picCover.Image = My.Resources.BeTa7_Cover_klein_es
            Case Else
                picCover.Image = My.Resources.BeTa7_Cover_klein
        End Select

        ' The limit is DemoDatum plus DemoDauer days, so DemoDauer 30 allows use until 30 days
        ' after DemoDatum.
        If BeTaEinstellungen.DemoModus Then 'es ist eine Demoversion
            'Demozeit berechnen
            dtmZeitGrenze = DateAdd("d", BeTaEinstellungen.DemoDauer, BeTaEinstellungen.DemoDatum)

            If dtmZeitGrenze > Now Then
                MsgBox(My.Resources.TexteAllgemein.strStartDemoTextOK & " " & dtmZeitGrenze & " !", MsgBoxStyle.Information, "BeTa 7")
            Else
                ' After this message, End terminates the application at once, so no main form is
                ' ever created.
                MsgBox(My.Resources.TexteAllgemein.strStartDemoTextKO, MsgBoxStyle.Information, "BeTa 7")
                End
            End If
        End If

        'Timer für Startansicht setzen
        timStart.Enabled = True
    End Sub

    '*** Bei Mausklick in Start-Ansicht Mainform starten (das Startbild füllt die ganze Form)
    Private Sub frmStart_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, picCover.MouseClick
        ' Handles clicks on the form and on the cover picture, because the picture covers the
        ' whole form.
        StarteZentralform()
    End Sub
    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        StarteZentralform()
    End Sub
    '*** Zentralform starten und Form schließen
    Private Sub StarteZentralform()
        'Timer deaktivieren
        timStart.Enabled = False

        '*** Set Instance of frmZentral
        Zentralform = New frmZentral
        ' The new form is kept in the global Zentralform and shown before the splash closes; the
        ' timer was stopped first so a later tick cannot start it again.
        Zentralform.Visible = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Limits the control's Region to a rounded outline: straight edges joined by 90-degree arcs at
    ''' top right (from 270), bottom right (0), bottom left (90) and top left (180), so pixels
    ''' outside are neither drawn nor clickable.
    ''' </summary>
    Private Sub abrunden(ByVal was As System.Windows.Forms.Control, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
        Dim pth As New System.Drawing.Drawing2D.GraphicsPath
        pth.AddLine(x + radius, y, x + width - radius, y)
        pth.AddArc(x + width - radius, y, radius, radius, 270, 90)
        pth.AddLine(x + width, y + radius, x + width, y + height - radius)
        pth.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
        pth.AddLine(x + width - radius, y + height, x + radius, y + height)
        pth.AddArc(x, y + height - radius, radius, radius, 90, 90)
        pth.AddLine(x, y + height - radius, x, y + radius)
        pth.AddArc(x, y, radius, radius, 180, 90)
        pth.CloseFigure()
        was.region = New System.Drawing.Region(pth)
        pth.Dispose()
    End Sub

    ''' <summary>
    ''' Ends the splash view after the timer interval if no click came first.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick
        StarteZentralform()
    End Sub
End Class
