Imports System.Reflection
Imports Xunit
Imports PelriRio
Imports BeTa_DD_DatenEingabe

''' <summary>
''' Stammdatenverwaltung (003_PelriRio): das Fenster BeTaStammdaten wird geöffnet wie im Hauptfenster
''' (frmZentral: Verbindungsdaten über clsBeTa_CL03_DatenUebergabe, MDI-Kind) und arbeitet gegen einen
''' Testbetrieb in MariaDB. Die Dialoge (frmEditStammdaten, frmEditStandortverteilung, frmEditVE) und
''' die Meldungen (MsgBox) bedient ein Timer der Oberfläche, der auch in ihren modalen Schleifen läuft.
''' </summary>
Public Class StammdatenTests
    Implements IDisposable

#Region "Testumgebung"

    Private Const TestDB As String = "t_stammdaten003"
    Private Verbindung As BeTa7_DB_Connector.clsDB_Connector
    Private Hauptfenster As Form
    Private Stammdaten As BeTaStammdaten
    Private Meldungen As New List(Of String)

    ''' <summary>Tabelle, Schlüssel, Namensspalte und Feldpräfix im Dialog je Kategorie 1 bis 5.</summary>
    Private ReadOnly Tabelle() As String = {"", "personal", "kulturen", "standorte", "stdtaetigkeiten", "material"}
    Private ReadOnly Schluessel() As String = {"", "PersonalID", "KulturID", "StandortID", "StdTaetigkeitID", "MaterialID"}
    Private ReadOnly NamensSpalte() As String = {"", "Name", "Kulturname", "Standortname", "Taetigkeiten", "MaterialName"}
    Private ReadOnly Praefix() As String = {"", "Personal", "Kulturen", "Standorte", "Taetigkeiten", "Material"}
    Private ReadOnly TaetigkeitSpalte() As String = {"", "PersonalID", "KulturID", "StandortID", "TaetigkeitID", "MaterialID"}
    Private ReadOnly Barcodeziffer() As Integer = {0, 2, 1, 3, 4, 5}

    Public Sub New()
        Verbindung = NeuerTestBetrieb(TestDB)
        Verbindung.SQLCommand("INSERT INTO units (UnitID,UnitName,UnitKuerzel) VALUES (1001,'Kilogramm','kg')")
        Hauptfenster = New Form With {.IsMdiContainer = True, .Width = 1200, .Height = 800}
        Hauptfenster.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Hauptfenster.MdiChildren
            f.Close()
        Next
        Hauptfenster.Close()
        Application.DoEvents()
        If mdlVariablen.blnDBVerbindungOK Then mdlDBAbfragen.DB_Schliessen()
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
    End Sub

    ''' <summary>Öffnet die Stammdatenverwaltung wie frmZentral (DatenbankVerbindungenHerstellen, StammdatenverwaltungToolStripMenuItem_Click).</summary>
    Private Sub Oeffnen()
        Dim Uebergabe As New clsBeTa_CL03_DatenUebergabe
        Uebergabe.DBArt = 1
        Uebergabe.Server = DBServer
        Uebergabe.Port = CStr(DBPort)
        Uebergabe.User = DBUser
        Uebergabe.Passwort = DBPasswort
        Uebergabe.Datenbank = TestDB
        Uebergabe.ProdisModus = False
        Stammdaten = New BeTaStammdaten
        With Stammdaten
            .MdiParent = Hauptfenster
            .Name = "Stammdaten"
            .Visible = True
            .Top = 0
            .Left = 0
            .Height = 700
            .Width = 1150
        End With
        Application.DoEvents()
    End Sub

    Private Function Baum(Kategorie As Integer) As ucoBeTa_DD_DatenEingabe
        Return {Nothing, Stammdaten.DatenPersonal, Stammdaten.DatenKulturen, Stammdaten.DatenStandorte, Stammdaten.DatenTaetigkeiten, Stammdaten.DatenMaterialeinsatz}(Kategorie)
    End Function

    ''' <summary>Knoten "G1234" (Gruppe) oder "E1234" (Eintrag) im Baum, sonst Nothing.</summary>
    Private Function Knoten(uco As ucoBeTa_DD_DatenEingabe, strName As String) As TreeNode
        Dim Gefunden() As TreeNode = uco.tvwDaten.Nodes.Find(strName, True)
        Return If(Gefunden.Length > 0, Gefunden(0), Nothing)
    End Function

    Private Function Zeilen(strSQL As String) As DataTable
        Dim dt As New DataTable
        Assert.True(Verbindung.SQLSelect(strSQL, dt), strSQL)
        Return dt
    End Function

    Private Function Wert(strSQL As String) As Object
        Return Zeilen(strSQL).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Führt aktion aus. Solange sie läuft, beantwortet ein Timer jede Meldung mit antwort (ihr Text
    ''' landet in Meldungen) und ruft für jedes neu geöffnete modale Fenster einmal bediener auf.
    ''' </summary>
    Private Sub Bedienen(aktion As Action, Optional bediener As Action(Of Form) = Nothing, Optional antwort As DialogResult = DialogResult.OK)
        Dim erledigt As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If erledigt.Contains(f) OrElse Not f.Visible OrElse Not f.Modal Then Continue For
                                   erledigt.Add(f)
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = antwort
                                   ElseIf bediener IsNot Nothing Then
                                       bediener(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            aktion()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Wählt im Baum einen Knoten (oder keinen) und klickt einen Befehl des Kontextmenüs, während bediener den Dialog ausfüllt.</summary>
    Private Sub Befehl(Kategorie As Integer, strKnoten As String, Menue As Func(Of ucoBeTa_DD_DatenEingabe, ToolStripMenuItem), bediener As Action(Of frmEditStammdaten))
        Dim uco As ucoBeTa_DD_DatenEingabe = Baum(Kategorie)
        uco.tvwDaten.SelectedNode = If(strKnoten = "", Nothing, Knoten(uco, strKnoten))
        If strKnoten <> "" Then Assert.NotNull(uco.tvwDaten.SelectedNode)
        Bedienen(Sub() Menue(uco).PerformClick(), Sub(f) bediener(CType(f, frmEditStammdaten)))
        Application.DoEvents()
    End Sub

    ''' <summary>Tippt in ein Feld wie ein Anwender (das Feld hat den Fokus).</summary>
    Private Sub Eintippen(Feld As Control, strText As String)
        Feld.Focus()
        Feld.Text = strText
    End Sub

    Private Function Feld(Of T As Control)(f As Form, strName As String) As T
        Return CType(f.Controls.Find(strName, True)(0), T)
    End Function

    Private Function Privat(Of T)(obj As Object, strName As String) As T
        Return CType(obj.GetType().GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj), T)
    End Function

    ''' <summary>Ruft eine geschützte On...-Methode eines Steuerelements auf (Maus- und Fokus-Ereignisse).</summary>
    Private Sub Ausloesen(ctl As Control, strMethode As String, e As EventArgs)
        Dim Methode As MethodInfo = Nothing
        Dim Typ As Type = ctl.GetType()
        Do While Methode Is Nothing
            Methode = Typ.GetMethod(strMethode, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            Typ = Typ.BaseType
        Loop
        Methode.Invoke(ctl, {e})
    End Sub

    Private Sub Klicken(ctl As Control)
        Ausloesen(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 3, 3, 0))
    End Sub

#End Region

#Region "Stammdaten anlegen, bearbeiten, löschen"

    ''' <summary>
    ''' Je Kategorie über das Kontextmenü des Baums: neue Gruppe, neuer Eintrag in der Gruppe,
    ''' Eintrag bearbeiten, Eintrag löschen (seine Tagebucheinträge gehen auf 1000), Gruppe löschen
    ''' (ihre Einträge rücken zur übergeordneten Gruppe auf).
    ''' </summary>
    <Fact>
    Public Sub Neu_Gruppe_Bearbeiten_Loeschen_je_Kategorie()
        Oeffnen()
        For k As Integer = 1 To 5
            Dim kat As Integer = k
            Dim p As String = Praefix(k)
            ' neue Gruppe auf oberster Ebene
            Befehl(k, "", Function(u) u.mnuNeueGruppe, Sub(f)
                                                             Eintippen(f.txtGruppenName, "Obergruppe")
                                                             f.cmdOK.PerformClick()
                                                         End Sub)
            Dim g As DataRow = Zeilen("SELECT * FROM " & Tabelle(k) & " WHERE " & NamensSpalte(k) & " = 'Obergruppe'").Rows(0)
            Dim intGruppe As Integer = CInt(g(Schluessel(k)))
            Assert.Equal(1001, intGruppe)
            Assert.Equal({1, 1000, 1}, {CInt(g("Gliederungspunkt")), CInt(g("UeberID")), CInt(g("Aktuell"))})
            Assert.Equal("obergr", g("Kuerzel"))
            Assert.Equal(Barcodeziffer(k), CInt(g("Barcode")) \ 100000)
            Assert.NotNull(Knoten(Baum(k), "G1001"))

            ' neuer Eintrag in der gewählten Gruppe; Kürzel und Barcode schlägt der Dialog vor
            Dim intVorschlag As Integer
            Befehl(k, "G1001", Function(u) u.mnuNeuerEintrag, Sub(f)
                                                                    intVorschlag = CInt(Feld(Of TextBox)(f, "txt" & p & "Barcode").Text)
                                                                    Eintippen(Feld(Of TextBox)(f, "txt" & p & "Name"), "Tomatenhaus")
                                                                    If kat = 1 Then Eintippen(f.txtPersonalVorname, "Anna")
                                                                    f.cmdOK.PerformClick()
                                                                End Sub)
            Dim e As DataRow = Zeilen("SELECT * FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1002").Rows(0)
            Assert.Equal({0, intGruppe}, {CInt(e("Gliederungspunkt")), CInt(e("UeberID"))})
            Assert.Equal(If(k = 1, "tomatean", "tomate"), e("Kuerzel"))
            Assert.Equal(CInt(g("Barcode")) + 1, intVorschlag)
            Assert.Equal(intVorschlag, CInt(e("Barcode")))
            If k = 5 Then Assert.Equal(1000, CInt(e("UnitID")))
            Assert.NotNull(Knoten(Baum(k), "E1002"))
            Assert.Same(Knoten(Baum(k), "G1001"), Knoten(Baum(k), "E1002").Parent)

            ' bearbeiten
            Befehl(k, "E1002", Function(u) u.mnuBearbeiten, Sub(f)
                                                                  Assert.Equal("Tomatenhaus", Feld(Of TextBox)(f, "txt" & p & "Name").Text)
                                                                  Eintippen(Feld(Of TextBox)(f, "txt" & p & "Name"), "Gurkenhaus")
                                                                  Eintippen(Feld(Of TextBox)(f, "txt" & p & "Kuerzel"), "gh")
                                                                  Eintippen(Feld(Of TextBox)(f, "txt" & p & "Barcode"), CStr(intVorschlag + 50))
                                                                  Eintippen(Feld(Of TextBox)(f, "txt" & p & "Bemerkung"), "Süd'seite")
                                                                  Feld(Of ComboBox)(f, "cbo" & p & "Aktuell").SelectedIndex = 0
                                                                  Select Case kat
                                                                      Case 1
                                                                          Eintippen(f.txtPersonalVorname, "Berta")
                                                                          Eintippen(f.txtPersonalPersonalnummer, "P-17")
                                                                          Eintippen(f.txtPersonalBeTaPasswort, "geheim")
                                                                          f.cboPersonalStatus.SelectedIndex = 1
                                                                      Case 2
                                                                          f.dtpKulturbeginn.Value = New Date(2026, 3, 1)
                                                                          f.dtpKulturende.Value = New Date(2026, 10, 31)
                                                                      Case 5
                                                                          f.cboMaterialVE.SelectedIndex = f.cboMaterialVE.FindStringExact("Kilogramm")
                                                                  End Select
                                                                  f.cmdOK.PerformClick()
                                                              End Sub)
            e = Zeilen("SELECT * FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1002").Rows(0)
            Assert.Equal({"Gurkenhaus", "gh", "Süd'seite"}, {e(NamensSpalte(k)).ToString(), e("Kuerzel").ToString(), e("Bemerkungen").ToString()})
            Assert.Equal({intVorschlag + 50, 0}, {CInt(e("Barcode")), CInt(e("Aktuell"))})
            Select Case k
                Case 1
                    Assert.Equal({"Berta", "P-17", "geheim", "1"}, {e("Vorname").ToString(), e("Personalnummer").ToString(), e("Passwort").ToString(), e("BeTaStatus").ToString()})
                Case 2
                    Assert.Equal({New Date(2026, 3, 1), New Date(2026, 10, 31)}, {CDate(e("Kulturbeginn")), CDate(e("Kulturende"))})
                Case 5
                    Assert.Equal(1001, CInt(e("UnitID")))
            End Select
            Assert.EndsWith("Gurkenhaus", Knoten(Baum(k), "E1002").Text)

            ' Eintrag löschen: sein Tagebucheintrag geht auf 1000
            Verbindung.SQLCommand("INSERT INTO taetigkeiten (" & TaetigkeitSpalte(k) & ",Datum,Zeitdauer) VALUES (1002,'2026-05-01',1)")
            Befehl(k, "E1002", Function(u) u.mnuLoeschen, Sub(f)
                                                                Assert.Contains("Gurkenhaus", f.lblHinweisLoeschen.Text)
                                                                f.cmdOK.PerformClick()
                                                            End Sub)
            Assert.Equal(0L, CLng(Wert("SELECT COUNT(*) FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1002")))
            Assert.Equal(1000, CInt(Wert("SELECT " & TaetigkeitSpalte(k) & " FROM taetigkeiten")))
            Assert.Null(Knoten(Baum(k), "E1002"))
            Verbindung.SQLCommand("DELETE FROM taetigkeiten")

            ' Gruppe löschen: ihr Eintrag rückt zur übergeordneten Gruppe (1000) auf
            Verbindung.SQLCommand("INSERT INTO " & Tabelle(k) & " (" & Schluessel(k) & "," & NamensSpalte(k) & ",UeberID) VALUES (1003,'Kind'," & intGruppe & ")")
            Befehl(k, "G1001", Function(u) u.mnuLoeschen, Sub(f) f.cmdOK.PerformClick())
            Assert.Equal(0L, CLng(Wert("SELECT COUNT(*) FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1001")))
            Assert.Equal(1000, CInt(Wert("SELECT UeberID FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1003")))
            Assert.Null(Knoten(Baum(k), "G1001"))
            Assert.NotNull(Knoten(Baum(k), "E1003"))
        Next
        Assert.Empty(Meldungen)
    End Sub

#End Region

End Class
