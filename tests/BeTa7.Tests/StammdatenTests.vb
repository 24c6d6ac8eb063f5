Imports System.Reflection
Imports Xunit
Imports PelriRio
Imports BeTa_DD_DatenEingabe

''' <summary>
''' Stammdatenverwaltung (PelriRio): das Fenster BeTaStammdaten wird geöffnet wie im Hauptfenster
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
        Hauptfenster = NeuesHauptfenster()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        HauptfensterSchliessen(Hauptfenster)
        If PelriRio.mdlVariablen.blnDBVerbindungOK Then PelriRio.mdlDBAbfragen.DB_Schliessen()
        Verbindung.DBSchliessen()
        TestBetriebLoeschen(TestDB)
    End Sub

    ''' <summary>Öffnet die Stammdatenverwaltung wie frmZentral (DatenbankVerbindungenHerstellen, StammdatenverwaltungToolStripMenuItem_Click).</summary>
    Private Sub Oeffnen()
        VerbindungsdatenUebergeben(New clsBeTa_CL03_DatenUebergabe, TestDB)
        Stammdaten = New BeTaStammdaten
        Bedienen(Sub()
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
                 End Sub)
    End Sub

    Private Function Baum(Kategorie As Integer) As ucoBeTa_DD_DatenEingabe
        Return {Nothing, Stammdaten.DatenPersonal, Stammdaten.DatenKulturen, Stammdaten.DatenStandorte, Stammdaten.DatenTaetigkeiten, Stammdaten.DatenMaterialeinsatz}(Kategorie)
    End Function

    ''' <summary>Knoten "G1234" (Gruppe) oder "E1234" (Eintrag) im Baum, sonst Nothing.</summary>
    Private Function Knoten(uco As ucoBeTa_DD_DatenEingabe, strName As String) As TreeNode
        Dim Gefunden() As TreeNode = uco.tvwDaten.Nodes.Find(strName, True)
        Return If(Gefunden.Length > 0, Gefunden(0), Nothing)
    End Function

    Private Function Wert(strSQL As String) As Object
        Return Zeilen(Verbindung, strSQL).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Führt aktion aus. Solange sie läuft, beantwortet ein Timer jede Meldung mit antwort (ihr Text
    ''' landet in Meldungen) und ruft für jedes neu geöffnete modale Fenster einmal bediener auf.
    ''' </summary>
    Private Sub Bedienen(aktion As Action, Optional bediener As Action(Of Form) = Nothing, Optional antwort As DialogResult = DialogResult.OK)
        Dim erledigt As New HashSet(Of Form)
        Dim Fehler As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If erledigt.Contains(f) OrElse Not f.Visible OrElse Not f.Modal Then Continue For
                                   erledigt.Add(f)
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       Meldungen.Add(Meldungstext(f))
                                       f.DialogResult = antwort
                                   ElseIf bediener IsNot Nothing Then
                                       ' als eigene Nachricht, damit der Timer weiterläuft, während bediener in einer modalen Schleife steht
                                       Dim Fenster As Form = f
                                       f.BeginInvoke(New Action(Sub()
                                                                    Try
                                                                        bediener(Fenster)
                                                                    Catch ex As Exception
                                                                        If Fehler Is Nothing Then Fehler = ex
                                                                        Fenster.Close()
                                                                    End Try
                                                                End Sub))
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
        If Fehler IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Fehler).Throw()
    End Sub

    ''' <summary>
    ''' Wählt im Baum einen Knoten (oder keinen) und klickt einen Befehl des Kontextmenüs, während
    ''' bediener den Dialog ausfüllt; ein Unterdialog (Standortverteilung, Verpackungseinheiten) geht an unterdialog.
    ''' </summary>
    Private Sub Befehl(Kategorie As Integer, strKnoten As String, Menue As Func(Of ucoBeTa_DD_DatenEingabe, ToolStripMenuItem), bediener As Action(Of frmEditStammdaten), Optional unterdialog As Action(Of Form) = Nothing)
        Dim uco As ucoBeTa_DD_DatenEingabe = Baum(Kategorie)
        uco.tvwDaten.SelectedNode = If(strKnoten = "", Nothing, Knoten(uco, strKnoten))
        If strKnoten <> "" Then Assert.NotNull(uco.tvwDaten.SelectedNode)
        Bedienen(Sub() Menue(uco).PerformClick(), Sub(f)
                                                      If TypeOf f Is frmEditStammdaten Then bediener(CType(f, frmEditStammdaten)) Else unterdialog(f)
                                                  End Sub)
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

    ''' <summary>Das Feld strSpalte in der Zeile einer Liste (frmEditStandortverteilung, frmEditVE), in der ein Feld strText zeigt ("" = die Zeile).</summary>
    Private Function Zelle(Liste As Panel, strText As String, strSpalte As String) As Control
        For Each Zeile As Control In Liste.Controls
            If Zeile.Controls.Cast(Of Control).Any(Function(c) c.Text = strText) Then
                Return If(strSpalte = "", Zeile, Zeile.Controls(strSpalte))
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Klick der linken Maustaste auf einen Knoten des Baums.</summary>
    Private Sub KnotenKlicken(uco As ucoBeTa_DD_DatenEingabe, strKnoten As String)
        Dim k As TreeNode = Knoten(uco, strKnoten)
        Ausloesen(uco.tvwDaten, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(k, MouseButtons.Left, 1, k.Bounds.X + k.Bounds.Width \ 2, k.Bounds.Y + k.Bounds.Height \ 2))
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
            Dim g As DataRow = Zeilen(Verbindung, "SELECT * FROM " & Tabelle(k) & " WHERE " & NamensSpalte(k) & " = 'Obergruppe'").Rows(0)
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
            Dim e As DataRow = Zeilen(Verbindung, "SELECT * FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1002").Rows(0)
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
            e = Zeilen(Verbindung, "SELECT * FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1002").Rows(0)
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

#Region "Regeln beim Speichern"

    ''' <summary>
    ''' Ein leerer Name wird abgelehnt (Meldung, nichts gespeichert), ein schon vergebener Barcode wird
    ''' durch den nächsten freien ersetzt, und OK bei einer Person lässt die Standortverteilung der Kultur
    ''' mit derselben Nummer unberührt.
    ''' </summary>
    <Fact>
    Public Sub Leerer_Name_abgelehnt_Barcode_eindeutig_Kulturzeitraum_nur_bei_Kulturen()
        Verbindung.SQLCommand("INSERT INTO personal (PersonalID,Name,Barcode) VALUES (1001,'Meier',200005)")
        Verbindung.SQLCommand("INSERT INTO kulturen (KulturID,Kulturname,Kulturbeginn,Kulturende) VALUES (1001,'Tomaten','2020-01-01','2030-12-31')")
        Verbindung.SQLCommand("INSERT INTO kulturstandorte (KulturID,StandortID,Beginn,Ende) VALUES (1001,1000,'2020-01-01','2030-12-31')")
        Oeffnen()
        Befehl(1, "", Function(u) u.mnuNeuerEintrag, Sub(f)
                                                           Assert.Equal("200000", f.txtPersonalBarcode.Text)
                                                           f.cmdOK.PerformClick()
                                                           Assert.Equal(1L, CLng(Wert("SELECT COUNT(*) FROM personal WHERE PersonalID > 1000")))
                                                           Assert.True(f.Visible)
                                                           Eintippen(f.txtPersonalName, "Huber")
                                                           Eintippen(f.txtPersonalBarcode, "200005")
                                                           f.cmdOK.PerformClick()
                                                       End Sub)
        Assert.Equal({PelriRio.My.Resources.TexteAllgemein.strFehlendeEingaben}, Meldungen)
        Assert.Equal(200006, CInt(Wert("SELECT Barcode FROM personal WHERE Name = 'Huber'")))

        Befehl(1, "E1001", Function(u) u.mnuBearbeiten, Sub(f) f.cmdOK.PerformClick())
        Assert.Equal({New Date(2020, 1, 1), New Date(2030, 12, 31)}, {CDate(Wert("SELECT Beginn FROM kulturstandorte")), CDate(Wert("SELECT Ende FROM kulturstandorte"))})

        ' neue Kultur ohne Namen: die Standortverteilung öffnet sich erst nach dem Speichern
        Dim blnVerteilung As Boolean = False
        Befehl(2, "", Function(u) u.mnuNeuerEintrag, Sub(f)
                                                           f.cmdStandortverteilung.PerformClick()
                                                           f.cmdAbbrechen.PerformClick()
                                                       End Sub, Sub(d)
                                                                    blnVerteilung = True
                                                                    d.Close()
                                                                End Sub)
        Assert.False(blnVerteilung)
        Assert.Equal(2, Meldungen.Count)
    End Sub

#End Region

#Region "Verschieben, Anzeige"

    ''' <summary>Ein Eintrag wird im Baum auf eine Gruppe gezogen (in jeder der fünf Kategorien).</summary>
    <Fact>
    Public Sub Eintrag_in_Gruppe_ziehen()
        For k As Integer = 1 To 5
            Verbindung.SQLCommand("INSERT INTO " & Tabelle(k) & " (" & Schluessel(k) & "," & NamensSpalte(k) & ",UeberID,Gliederungspunkt) VALUES (1001,'Gruppe',1000,1),(1002,'Eintrag',1000,0)")
        Next
        Oeffnen()
        For k As Integer = 1 To 5
            Dim uco As ucoBeTa_DD_DatenEingabe = Baum(k)
            uco.Visible = True
            Application.DoEvents()
            Dim Ziel As TreeNode = Knoten(uco, "G1001")
            Dim pt As Point = uco.tvwDaten.PointToScreen(New Point(Ziel.Bounds.X + 5, Ziel.Bounds.Y + Ziel.Bounds.Height \ 2))
            Bedienen(Sub() Ausloesen(uco.tvwDaten, "OnDragDrop", New DragEventArgs(New DataObject(Knoten(uco, "E1002")), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move)))
            Assert.Equal(1001, CInt(Wert("SELECT UeberID FROM " & Tabelle(k) & " WHERE " & Schluessel(k) & " = 1002")))
            Assert.Same(Knoten(uco, "G1001"), Knoten(uco, "E1002").Parent)
        Next
        Assert.Empty(Meldungen)
    End Sub

    ''' <summary>Eine Kategorie wird in der Anzeigeauswahl aus- und wieder eingeblendet; die Wahl gilt auch beim nächsten Öffnen.</summary>
    <Fact>
    Public Sub Kategorie_aus_und_einblenden()
        Oeffnen()
        Assert.True(Stammdaten.DatenKulturen.Visible)
        Stammdaten.clbAnzeige.SetItemChecked(1, False)
        Stammdaten.clbAnzeige.SetSelected(1, True)
        Application.DoEvents()
        Assert.Equal(1, CInt(Wert("SELECT AnzeigeKulturen FROM beta7")))
        Assert.False(Stammdaten.DatenKulturen.Visible)

        Stammdaten.Close()
        Oeffnen()
        Assert.False(Stammdaten.clbAnzeige.GetItemChecked(1))
        Assert.False(Stammdaten.DatenKulturen.Aktiv)
        Stammdaten.clbAnzeige.SetItemChecked(1, True)
        Stammdaten.clbAnzeige.SetSelected(1, True)
        Application.DoEvents()
        Assert.Equal(0, CInt(Wert("SELECT AnzeigeKulturen FROM beta7")))
        Assert.True(Stammdaten.DatenKulturen.Visible)
    End Sub

#End Region

#Region "Standortverteilung, Verpackungseinheiten"

    ''' <summary>
    ''' Standortverteilung einer Kultur (aus ihrem Bearbeiten-Dialog): ein vorhandener Eintrag wird auf
    ''' den Kulturzeitraum begrenzt, ein Standort wird per Klick zugeordnet, Fläche (mit Nachkommastelle)
    ''' und Beginn werden geändert, ein Eintrag wird gelöscht.
    ''' </summary>
    <Fact>
    Public Sub Standortverteilung_zuordnen_aendern_loeschen()
        Verbindung.SQLCommand("INSERT INTO kulturen (KulturID,Kulturname,Kulturbeginn,Kulturende) VALUES (1001,'Tomaten','2026-01-01','2026-12-31')")
        Verbindung.SQLCommand("INSERT INTO standorte (StandortID,Standortname) VALUES (1001,'Haus 1'),(1002,'Haus 2')")
        Verbindung.SQLCommand("INSERT INTO kulturstandorte (KulturID,StandortID,Flaeche,Beginn,Ende) VALUES (1001,1002,40,'2025-06-01','2027-03-01')")
        Oeffnen()
        Dim Begrenzt As DataRow = Nothing
        Befehl(2, "E1001", Function(u) u.mnuBearbeiten,
               Sub(f)
                   f.cmdStandortverteilung.PerformClick()
                   f.cmdAbbrechen.PerformClick()
               End Sub,
               Sub(d)
                   Dim sv As frmEditStandortverteilung = CType(d, frmEditStandortverteilung)
                   Begrenzt = Zeilen(Verbindung, "SELECT * FROM kulturstandorte WHERE StandortID = 1002").Rows(0)
                   KnotenKlicken(sv.DatenStandorte, "E1001")
                   Klicken(Zelle(sv.panScrollAnzeige, "Haus 1", "lblFlaeche"))
                   sv.txtEdit.Text = CStr(12.5)
                   Ausloesen(sv.txtEdit, "OnLostFocus", EventArgs.Empty)
                   Klicken(Zelle(sv.panScrollAnzeige, "Haus 1", "lblBeginn"))
                   sv.dtpEdit.Value = New Date(2026, 4, 1)
                   Ausloesen(sv.dtpEdit, "OnLostFocus", EventArgs.Empty)
                   Klicken(Zelle(sv.panScrollAnzeige, "Haus 2", ""))
                   sv.cmdEintragLoeschen.PerformClick()
                   sv.cmdSchliessen.PerformClick()
               End Sub)
        Assert.Equal({New Date(2026, 1, 1), New Date(2026, 12, 31)}, {CDate(Begrenzt("Beginn")), CDate(Begrenzt("Ende"))})
        Dim dt As DataTable = Zeilen(Verbindung, "SELECT * FROM kulturstandorte")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal({1001, 1001}, {CInt(dt.Rows(0)("KulturID")), CInt(dt.Rows(0)("StandortID"))})
        Assert.Equal(12.5, CDbl(dt.Rows(0)("Flaeche")))
        Assert.Equal({New Date(2026, 4, 1), New Date(2026, 12, 31)}, {CDate(dt.Rows(0)("Beginn")), CDate(dt.Rows(0)("Ende"))})
        Assert.Equal({PelriRio.My.Resources.TexteAllgemein.strLoeschenStandortverteilung}, Meldungen)
    End Sub

    ''' <summary>
    ''' Verpackungseinheiten (aus dem Bearbeiten-Dialog eines Materials): Liste, neue Einheit, Name und
    ''' Kürzel ändern, Einheit löschen (ihr Material geht auf Einheit 1000); Einheit 1000 bleibt.
    ''' </summary>
    <Fact>
    Public Sub Verpackungseinheiten_neu_aendern_loeschen()
        Verbindung.SQLCommand("INSERT INTO material (MaterialID,MaterialName,UnitID) VALUES (1001,'Dünger',1001)")
        Oeffnen()
        Dim VEListe As New List(Of String)
        Befehl(5, "E1001", Function(u) u.mnuBearbeiten,
               Sub(f)
                   f.cmdMaterialVEVerwalten.PerformClick()
                   For Each Eintrag As Object In f.cboMaterialVE.Items
                       VEListe.Add(Eintrag.ToString())
                   Next
                   f.cmdAbbrechen.PerformClick()
               End Sub,
               Sub(d)
                   Dim ve As frmEditVE = CType(d, frmEditVE)
                   Assert.NotNull(Zelle(ve.panScrollAnzeige, "Kilogramm", ""))
                   Assert.NotNull(Zelle(ve.panScrollAnzeige, "-", ""))
                   ve.cmdNeu.PerformClick()
                   Klicken(Zelle(ve.panScrollAnzeige, ve.cmdNeu.Text, "lblUnitName"))
                   ve.txtEdit.Text = "Sack"
                   Ausloesen(ve.txtEdit, "OnLostFocus", EventArgs.Empty)
                   Klicken(Zelle(ve.panScrollAnzeige, "Sack", "lblUnitKuerzel"))
                   ve.txtEdit.Text = "sk"
                   Ausloesen(ve.txtEdit, "OnLostFocus", EventArgs.Empty)
                   Klicken(Zelle(ve.panScrollAnzeige, "Kilogramm", ""))
                   ve.cmdEintragLoeschen.PerformClick()
                   Klicken(Zelle(ve.panScrollAnzeige, "-", ""))
                   ve.cmdEintragLoeschen.PerformClick()
                   ve.cmdSchliessen.PerformClick()
               End Sub)
        Dim dt As DataTable = Zeilen(Verbindung, "SELECT * FROM units ORDER BY UnitID")
        Assert.Equal({1000, 1002}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("UnitID"))).ToArray())
        Assert.Equal({"Sack", "sk"}, {dt.Rows(1)("UnitName").ToString(), dt.Rows(1)("UnitKuerzel").ToString()})
        Assert.Equal(1000, CInt(Wert("SELECT UnitID FROM material WHERE MaterialID = 1001")))
        Assert.Equal({PelriRio.My.Resources.TexteAllgemein.strLoeschenVE}, Meldungen)
        Assert.Equal({"-", "Sack"}, VEListe)
    End Sub

#End Region

#Region "RFID-Modus"

    ''' <summary>
    ''' Im RFID-Modus ist das Fenster abgedeckt, bis ein Admin-Chip gelesen wird; bei einem anderen Chip
    ''' fragt es nach Admin und Passwort: das richtige gibt es frei, ein falsches schließt es.
    ''' </summary>
    <Fact>
    Public Sub RFID_Admin_Chip_oder_Passwort()
        Verbindung.SQLCommand("UPDATE system SET intRFIDModus = 1")
        Verbindung.SQLCommand("INSERT INTO personal (PersonalID,Name,Vorname,BeTaStatus,Passwort,ID) VALUES (1001,'Admin','Anna',1,'geheim','2024051712345678AAAAAA'),(1002,'Huber','Paul',0,'','2024051787654321BBBBBB')")
        Dim strTag As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(strTag, {&H12, &H34, &H56, &H78})
        Environment.SetEnvironmentVariable("BETA7_RFID_TAG", strTag)
        Try
            Assert.True(New BrateLor.clsRFID_GIS().RFID_Schreiben("2024051712345678"))
            Oeffnen()
            Dim Abdeckung As Panel = Privat(Of Panel)(Stammdaten, "panAbdeckung")
            Assert.True(Abdeckung.Visible)
            Warten(Function() Not Abdeckung.Visible, 15)
            Assert.False(Abdeckung.Visible)
            Stammdaten.Close()

            Assert.True(New BrateLor.clsRFID_GIS().RFID_Schreiben("2024051787654321"))
            For Each strPasswort As String In {"geheim", "falsch"}
                Oeffnen()
                Abdeckung = Privat(Of Panel)(Stammdaten, "panAbdeckung")
                Dim cboAdmins As ComboBox = Privat(Of ComboBox)(Stammdaten, "_cboAdmins")
                Warten(Function() cboAdmins.Items.Count > 0, 15)
                Assert.Equal(2, cboAdmins.Items.Count)
                Assert.True(Abdeckung.Visible)
                cboAdmins.SelectedIndex = 1
                Privat(Of TextBox)(Stammdaten, "txtAdminPasswort").Text = strPasswort
                Privat(Of Button)(Stammdaten, "_butAdminLogIn").PerformClick()
                Application.DoEvents()
                If strPasswort = "geheim" Then
                    Assert.False(Abdeckung.Visible)
                    Assert.False(Stammdaten.IsDisposed)
                    Stammdaten.Close()
                Else
                    Assert.True(Stammdaten.IsDisposed)
                End If
            Next
        Finally
            Environment.SetEnvironmentVariable("BETA7_RFID_TAG", Nothing)
            IO.File.Delete(strTag)
        End Try
    End Sub

#End Region

End Class
