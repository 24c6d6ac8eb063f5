Imports Xunit
Imports BeTa7
Imports Zentral = BeTa7.mdlVariablen
Imports ZentralDB = BeTa7.mdlDBAbfragen
Imports Variablen01 = BeTaClassLibrary01.mdlVariablen

''' <summary>
''' RFID-Chips (BrateLor.clsRFID_GIS mit dem Lesegerät-Stand-in aus stubs/rfid): der Chip auf dem
''' Lesegerät ist die Datei in BETA7_RFID_TAG. Die Verbindung kommt wie im Programm aus
''' frmZentral.DatenbankVerbindungenHerstellen (001-Variablen, clsBeTa_CL01/02/03_DatenUebergabe,
''' BeTaEinstellungen aus der Tabelle system), der Testbetrieb steht im RFID-Modus
''' (system.intRFIDModus = 1). Die Fenster werden wie in frmZentral geöffnet: Eingabe und Korrektur
''' als MDI-Kinder, Einstellungen > Optionen modal.
''' Das Lesegerät wird jede Sekunde abgefragt; jeder Schritt wartet höchstens einige Sekunden.
''' </summary>
Public Class RfidTests
    Implements IDisposable

#Region "Testumgebung"

    Private Const TestDB As String = "t_rfid"
    ' Personal-IDs wie clsZusatz.ErstelleID sie bildet (Ziffern von Datum/Uhrzeit und Zufallszahl);
    ' ein Chip trägt die ersten 16 Stellen
    Private Const IDAdmin As String = "151220261015001234567890"
    Private Const IDHuber As String = "151220261015006543210987"
    Private Const IDRoth As String = "151220261015007777777777"
    Private Verbindung As BeTa7_DB_Connector.clsDB_Connector
    Private Hauptfenster As Form
    Private Zentrale As frmZentral
    Private Chips As New List(Of String)
    Private Meldungen As New List(Of String)

    Public Sub New()
        Verbindung = NeuerTestBetrieb(TestDB)
        Verbindung.SQLCommand("UPDATE system SET intRFIDModus = 1")
        Verbindung.SQLCommand("INSERT INTO personal (PersonalID,Name,Vorname,Barcode,BeTaStatus,Passwort,ID) VALUES " &
                              "(1001,'Admin','Anna',200001,1,'geheim','" & IDAdmin & "'),(1002,'Huber','Paul',200002,0,'','" & IDHuber & "')," &
                              "(1003,'Roth','Eva',200003,0,'','" & IDRoth & "')")
        Verbindung.SQLCommand("INSERT INTO stdtaetigkeiten (StdTaetigkeitID,Taetigkeiten,Barcode) VALUES (1001,'Gießen',400001)")

        ' wie frmZentral.DatenbankVerbindungenHerstellen mit den Werten aus der Registry
        ProgrammVerbindungsdaten(TestDB)
        Zentrale = New frmZentral
        Zentrale.DatenbankVerbindungenHerstellen()
        Assert.True(Zentral.BeTaEinstellungen.RFIDModus)

        Hauptfenster = NeuesHauptfenster()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        HauptfensterSchliessen(Hauptfenster)
        timMeldungen.Dispose()
        timModal.Dispose()
        Environment.SetEnvironmentVariable("BETA7_RFID_TAG", Nothing)
        For Each strChip As String In Chips
            IO.File.Delete(strChip)
        Next
        If Variablen01.blnDBVerbindungOK Then BeTaClassLibrary01.mdlDBAbfragen.DB_Schliessen()
        ZentralDB.DB_Schliessen()
        Zentral.BeTaEinstellungen.RFIDModus = False
        Zentral.strDatenbank = ""
        Zentrale.Dispose()
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
    End Sub

    ''' <summary>
    ''' Ein Chip mit der UID bytUID (Seite 0 der Datei); mit strPersonalID codiert ihn clsRFID_GIS wie
    ''' die Einstellungen (erste 16 Stellen). Der Chip liegt danach nicht auf dem Lesegerät.
    ''' </summary>
    Private Function Chip(bytUID As Byte, Optional strPersonalID As String = "") As String
        Dim strChip As String = IO.Path.GetTempFileName()
        Chips.Add(strChip)
        IO.File.WriteAllBytes(strChip, {bytUID, bytUID, bytUID, bytUID})
        If strPersonalID <> "" Then
            Auflegen(strChip)
            Assert.True(New BrateLor.clsRFID_GIS().RFID_Schreiben(strPersonalID.Substring(0, 16)))
            Auflegen(Nothing)
        End If
        Return strChip
    End Function

    ''' <summary>Legt den Chip auf das Lesegerät (Nothing: kein Chip).</summary>
    Private Sub Auflegen(strChip As String)
        Environment.SetEnvironmentVariable("BETA7_RFID_TAG", strChip)
    End Sub

    ''' <summary>
    ''' Beantwortet jedes Meldungsfenster (MsgBox) mit OK und merkt sich den Text. Ein zweiter Timer
    ''' bedient einmal das modale Fenster Modal, sobald es sichtbar ist (ein Fehler dabei landet in
    ''' ModalFehler, das Fenster wird geschlossen); unter Mono läuft ein Timer nicht in seinem eigenen
    ''' Tick weiter, daher beantwortet timMeldungen auch Meldungen, die beim Bedienen erscheinen.
    ''' </summary>
    Private WithEvents timMeldungen As New Timer With {.Interval = 100, .Enabled = True}
    Private WithEvents timModal As New Timer With {.Interval = 100, .Enabled = True}
    Private Modal As Form
    Private ModalBedienen As Action
    Private ModalFehler As Exception

    Private Sub timMeldungen_Tick(sender As Object, e As EventArgs) Handles timMeldungen.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                Meldungen.Add(Meldungstext(f))
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Sub timModal_Tick(sender As Object, e As EventArgs) Handles timModal.Tick
        If Modal IsNot Nothing AndAlso Modal.Visible AndAlso ModalBedienen IsNot Nothing Then
            Dim Bediener As Action = ModalBedienen
            ModalBedienen = Nothing
            Try
                Bediener()
            Catch ex As Exception
                ModalFehler = ex
            Finally
                If Not Modal.IsDisposed AndAlso Modal.Visible Then Modal.Close()
            End Try
        End If
    End Sub

#End Region

#Region "Einstellungen: Chip codieren"

    ''' <summary>
    ''' Das Admin-Tor der Einstellungen über den Chip: Einstellungen > Optionen im
    ''' RFID-Modus bleibt abgedeckt, bis der Admin-Chip gelesen ist; dann codiert "Karte codieren"
    ''' einen leeren Chip für Paul Huber. Die Datei hält danach die ersten 16 Stellen seiner ID,
    ''' vorn auf 20 Zeichen aufgefüllt, in den Seiten 16-20 je 4 Bytes rückwärts; das Lesegerät
    ''' liest daraus wieder Paul Huber.
    ''' </summary>
    <Fact>
    Public Sub Einstellungen_AdminChip_dann_Chip_fuer_Mitarbeiter_codieren()
        Dim ChipAdmin As String = Chip(&H11, IDAdmin)
        Dim ChipLeer As String = Chip(&H22)
        Auflegen(ChipAdmin)
        Dim blnFrei, blnAbgedeckt As Boolean
        Dim strEmpfang As String = ""

        ' wie frmZentral.OptionenToolStripMenuItem_Click
        Zentral.Einstellungen = New frmEinstellungen
        Zentral.Einstellungen.Name = "Einstellungen"
        Modal = Zentral.Einstellungen
        ModalBedienen = Sub()
                            Dim d As frmEinstellungen = Zentral.Einstellungen
                            Dim Abdeckung As Panel = Privat(Of Panel)(d, "panAbdeckung")
                            blnAbgedeckt = Abdeckung.Visible
                            Assert.True(Warten(Function() Not Abdeckung.Visible, 5))
                            blnFrei = Not Abdeckung.Visible
                            Assert.True(Warten(Function() d.butKarteCodieren.Enabled, 5))
                            ' leeren Chip auflegen, Paul Huber wählen, codieren
                            Auflegen(ChipLeer)
                            d.cboRFIDPersonal.SelectedIndex = d.cboRFIDPersonal.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString() = "Paul Huber")
                            d.butKarteCodieren.PerformClick()
                            Assert.True(Warten(Function() d.lblRFIDEmpfang.Text = "Paul Huber", 5))
                            strEmpfang = d.lblRFIDEmpfang.Text
                            d.cmdAbbrechen.PerformClick()
                        End Sub
        Zentral.Einstellungen.ShowDialog()
        Application.DoEvents()
        If ModalFehler IsNot Nothing Then Throw ModalFehler

        Assert.True(blnAbgedeckt)
        Assert.True(blnFrei)
        Assert.Empty(Meldungen)
        Dim strErwartet As String = "    " & IDHuber.Substring(0, 16)
        Dim bytErwartet(19) As Byte
        For i As Integer = 0 To 19
            bytErwartet(i) = CByte(AscW(strErwartet((i \ 4) * 4 + 3 - i Mod 4)))
        Next
        Dim bytChip() As Byte = IO.File.ReadAllBytes(ChipLeer)
        Assert.Equal({&H22, &H22, &H22, &H22}, bytChip.Take(4).ToArray())
        Assert.Equal(bytErwartet, bytChip.Skip(64).Take(20).ToArray())
        Assert.Equal("Paul Huber", strEmpfang)
    End Sub

#End Region

#Region "Eingabefenster: Chip wählt die Person"

    ''' <summary>
    ''' Eingabe mit Maus: Paul Hubers Chip wählt ihn und sperrt die Personalauswahl (ein Klick
    ''' auf Eva Roth ändert nichts); ein unbekannter Chip löscht alle Eingaben; der Admin-Chip wählt
    ''' Anna Admin und lässt die Auswahl offen.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitMaus_Chip_waehlt_Person_und_sperrt()
        Dim ChipHuber As String = Chip(&H11, IDHuber)
        Dim ChipUnbekannt As String = Chip(&H22, "9999999999999999")
        Dim ChipAdmin As String = Chip(&H33, IDAdmin)
        Auflegen(ChipHuber)
        Dim f As BeTaClassLibrary01.BeTaDatenEingabe01 = MdiKindOeffnen(Hauptfenster, New BeTaClassLibrary01.BeTaDatenEingabe01 With {.TouchscreenModus = False})
        Dim Personal As BrateLor.clsDatenAuswahl = f.DatenPersonal.Datenauswahl

        Assert.True(Warten(Function() Personal.AnzahlDaten = 1, 5))
        Assert.Equal({1002, 1}, {Personal(1).Key, Personal.AnzahlDaten})
        Assert.True(Personal.Gesperrt)
        KnotenAnklicken(f.DatenPersonal, "E1003")
        Assert.Equal({1002, 1}, {Personal(1).Key, Personal.AnzahlDaten})
        KnotenAnklicken(f.DatenTaetigkeiten, "E1001")
        f.cboZeitdauerStunden.SelectedIndex = 2
        Assert.Equal(1, f.DatenTaetigkeiten.Datenauswahl.AnzahlDaten)

        Auflegen(ChipUnbekannt)
        Assert.True(Warten(Function() Personal.AnzahlDaten = 0, 5))
        Assert.Equal(0, f.DatenTaetigkeiten.Datenauswahl.AnzahlDaten)
        Assert.Equal(0, f.cboZeitdauerStunden.SelectedIndex)
        Assert.True(Personal.Gesperrt)

        Auflegen(ChipAdmin)
        Assert.True(Warten(Function() Personal.AnzahlDaten = 1, 5))
        Assert.Equal(1001, Personal(1).Key)
        Assert.False(Personal.Gesperrt)
        KnotenAnklicken(f.DatenPersonal, "E1003")
        Assert.Equal({1001, 1003}, {Personal(1).Key, Personal(2).Key})
        Assert.Empty(Meldungen)
    End Sub

    ''' <summary>
    ''' Eingabe mit Barcodeleser: Paul Hubers Chip wählt ihn und sperrt die Personalauswahl
    ''' (Eva Roths Barcode ändert nichts); ein unbekannter Chip setzt alle Eingaben zurück; der
    ''' Admin-Chip wählt Anna Admin und lässt die Auswahl offen.
    ''' </summary>
    <Fact>
    Public Sub EingabeMitBarcodeleser_Chip_waehlt_Person_und_sperrt()
        Dim ChipHuber As String = Chip(&H11, IDHuber)
        Dim ChipUnbekannt As String = Chip(&H22, "9999999999999999")
        Dim ChipAdmin As String = Chip(&H33, IDAdmin)
        Auflegen(ChipHuber)
        Dim f As BeTaClassLibrary01.BeTaDatenEingabe02 = MdiKindOeffnen(Hauptfenster, New BeTaClassLibrary01.BeTaDatenEingabe02)
        Aktivieren(f)
        Dim Scannen = Sub(strCode As String)
                          f.txtBarcode.Text = strCode
                          Application.DoEvents()
                      End Sub

        Assert.True(Warten(Function() f.DatenauswahlPersonal.AnzahlDaten = 1, 5))
        Assert.Equal({1002, 1}, {f.DatenauswahlPersonal(1).Key, f.DatenauswahlPersonal.AnzahlDaten})
        Assert.True(f.DatenauswahlPersonal.Gesperrt)
        Scannen("200003")
        Assert.Equal({1002, 1}, {f.DatenauswahlPersonal(1).Key, f.DatenauswahlPersonal.AnzahlDaten})
        Scannen("400001")
        Assert.Equal(1, f.DatenauswahlTaetigkeiten.AnzahlDaten)

        Auflegen(ChipUnbekannt)
        Assert.True(Warten(Function() f.DatenauswahlPersonal.AnzahlDaten = 0, 5))
        Assert.Equal(0, f.DatenauswahlTaetigkeiten.AnzahlDaten)
        Assert.True(f.DatenauswahlPersonal.Gesperrt)

        Auflegen(ChipAdmin)
        Assert.True(Warten(Function() f.DatenauswahlPersonal.AnzahlDaten = 1, 5))
        Assert.Equal(1001, f.DatenauswahlPersonal(1).Key)
        Assert.False(f.DatenauswahlPersonal.Gesperrt)
        Scannen("200003")
        Assert.Equal({1001, 1003}, {f.DatenauswahlPersonal(1).Key, f.DatenauswahlPersonal(2).Key})
        Assert.Empty(Meldungen)
    End Sub

#End Region

#Region "Korrektur: Admin-Tor"

    ''' <summary>
    ''' Korrektur (BeTaDatenKorrektur01, Modus 0 wie in frmZentral): mit dem Admin-Chip fällt
    ''' die Abdeckung; mit dem Chip eines Mitarbeiters fragt das Fenster nach Admin und Passwort: das
    ''' richtige gibt es frei, ein falsches schließt es.
    ''' </summary>
    <Fact>
    Public Sub Korrektur_AdminChip_oder_AdminPasswort()
        Dim ChipAdmin As String = Chip(&H11, IDAdmin)
        Dim ChipHuber As String = Chip(&H22, IDHuber)
        Auflegen(ChipAdmin)
        Dim f As BeTaClassLibrary01.BeTaDatenKorrektur01 = MdiKindOeffnen(Hauptfenster, New BeTaClassLibrary01.BeTaDatenKorrektur01 With {.Modus = 0})
        Dim Abdeckung As Panel = Privat(Of Panel)(f, "panAbdeckung")
        Assert.True(Abdeckung.Visible)
        Assert.True(Warten(Function() Not Abdeckung.Visible, 5))
        f.Close()

        Auflegen(ChipHuber)
        For Each strPasswort As String In {"geheim", "falsch"}
            f = MdiKindOeffnen(Hauptfenster, New BeTaClassLibrary01.BeTaDatenKorrektur01 With {.Modus = 0})
            Abdeckung = Privat(Of Panel)(f, "panAbdeckung")
            Dim cboAdmins As ComboBox = Privat(Of ComboBox)(f, "cboAdmins")
            Assert.True(Warten(Function() cboAdmins.Items.Count = 2, 5))
            Assert.True(Abdeckung.Visible)
            Assert.Equal("Anna Admin", cboAdmins.Items(1).ToString())
            cboAdmins.SelectedIndex = 1
            Privat(Of TextBox)(f, "txtAdminPasswort").Text = strPasswort
            Privat(Of Button)(f, "butAdminLogIn").PerformClick()
            Application.DoEvents()
            If strPasswort = "geheim" Then
                Assert.False(Abdeckung.Visible)
                Assert.False(f.IsDisposed)
                f.Close()
            Else
                Assert.True(f.IsDisposed)
            End If
        Next
        Assert.Empty(Meldungen)
    End Sub

#End Region

End Class
