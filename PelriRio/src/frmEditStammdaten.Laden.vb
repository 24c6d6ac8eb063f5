' Sets up a form for creating, editing or deleting master-data entries and groups, driven by three
' values the caller sets before showing it. On load it reads the category names, then picks a
' branch by AenderungsArt (11 new entry, 12 new group, 2 edit, 3 delete) and by Kategorie (1 to
' 5). The branch brings the matching panel to the front and calls a fill routine. The properties
' only write backing fields, so they must be set before the Load event runs. Values outside these
' cases bring no panel forward and fill nothing.
Partial Public Class frmEditStammdaten
    Inherits System.Windows.Forms.Form

    'Rückgabewerte------------------------------------------------------
    'Änderung in DB durchgeführt------------------------------------------------------

    'Wenn "bearbeiten", welche Kategorie
    Public Property Kategorie() As Integer

        Get
            Return intKategorie
        End Get

        Set(ByVal Value As Integer)
            ' Load reads intKategorie directly, so changing it after the form is shown has no
            ' effect on which panel appears.
            intKategorie = Value
        End Set
    End Property

    'Wenn "bearbeiten", zeigt an, welches die Änderungsart ist
    Public Property AenderungsArt() As Integer

        Get
            Return intAenderungsArt
        End Get

        Set(ByVal Value As Integer)
            ' Load recognises only 11, 12, 2 and 3; any other value skips every branch and leaves
            ' the panels in designer order.
            intAenderungsArt = Value
        End Set
    End Property

    'Zeigt den zu bearbeitenden Key an
    Public Property Key() As Integer

        Get
            Return intKey
        End Get

        Set(ByVal Value As Integer)
            ' Stored without a range check; Load itself never reads it.
            intKey = Value
        End Set
    End Property

    'Legt fest, ob Kategorie Einzeln oder Gruppe angezeigt werden soll
    'Werte: True = Gruppe; False = Einzeln
    Public Property Gruppe() As Boolean
        Get
            Return blnGruppe
        End Get

        Set(ByVal Value As Boolean)
            ' Only consulted for AenderungsArt 2 and 3; for 11 and 12 the change type alone
            ' decides between entry and group.
            blnGruppe = Value
        End Set
    End Property

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Closes without writing anything, so nothing is changed in the database when this path is
        ' taken.
        Me.Close()
    End Sub

    Private Sub frmEditStammdaten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run first because the title replacements below take the configured category names
        ' from KategorienDaten.
        KategorienDatenAusDBLesen(KategorienDaten)

        Select Case intAenderungsArt
            Case 11 'Neue Kategorie
                Select Case intKategorie
                    Case 1 'Personal
                        ' Ersetze swaps the placeholder token in the designer label text for the
                        ' stored category name, so the title shows whatever the name in the
                        ' database is.
                        lblTitelPersonal.Text = Ersetze(lblTitelPersonal.Text, "<Personal>", KategorienDaten.PersonalName)
                        ' The panels are stacked, and the one brought to the front is the one the
                        ' user sees and fills in.
                        panPersonalEinzeln.BringToFront()
                        AnzeigenNeuPersonalDaten()
                    Case 2 'Kulturen
                        lblTitelKulturen.Text = Ersetze(lblTitelKulturen.Text, "<Kulturen>", KategorienDaten.KulturenName)
                        panKulturenEinzeln.BringToFront()
                        ' Each single-entry case follows the same three steps: title, panel, then
                        ' the routine that fills its controls.
                        AnzeigenNeuKulturenDaten()
                    Case 3 'Standorte
                        lblTitelStandorte.Text = Ersetze(lblTitelStandorte.Text, "<Standorte>", KategorienDaten.StandorteName)
                        panStandorteEinzeln.BringToFront()
                        AnzeigenNeuStandorteDaten()
                    Case 4 'Tätigkeiten
                        lblTitelTaetigkeiten.Text = Ersetze(lblTitelTaetigkeiten.Text, "<Taetigkeiten>", KategorienDaten.TaetigkeitenName)
                        panTaetigkeitenEinzeln.BringToFront()
                        AnzeigenNeuTaetigkeitenDaten()
                    Case 5 'Material
                        lblTitelMaterial.Text = Ersetze(lblTitelMaterial.Text, "<Material>", KategorienDaten.MaterialName)
                        panMaterialEinzeln.BringToFront()
                        AnzeigenNeuMaterialDaten()
                End Select
            Case 12 'Neue Gruppe
                ' All five categories share one group panel. It gets no title replacement and is
                ' raised before the category's fill routine runs.
                panGruppe.BringToFront()

                Select Case intKategorie
                    Case 1 'Personal
                        AnzeigenNeuPersonalGruppeDaten()
                    Case 2 'Kulturen
                        AnzeigenNeuKulturenGruppeDaten()
                    Case 3 'Standorte
                        AnzeigenNeuStandorteGruppeDaten()
                    Case 4 'Tätigkeiten
                        AnzeigenNeuTaetigkeitenGruppeDaten()
                    Case 5 'Material
                        AnzeigenNeuMaterialGruppeDaten()
                End Select
            Case 2 'Kategorie bearbeiten
                ' Editing needs Gruppe to choose between the single-entry panels and the shared
                ' group panel.
                If Not blnGruppe Then
                    Select Case intKategorie
                        Case 1 'Personal
                            lblTitelPersonal.Text = Ersetze(lblTitelPersonal.Text, "<Personal>", KategorienDaten.PersonalName)
                            panPersonalEinzeln.BringToFront()
                            ' Edit branches call the non-"Neu" routines, which differ from the
                            ' new-entry calls above only in which routine fills the panel.
                            AnzeigenPersonalDaten()
                        Case 2 'Kulturen
                            lblTitelKulturen.Text = Ersetze(lblTitelKulturen.Text, "<Kulturen>", KategorienDaten.KulturenName)
                            panKulturenEinzeln.BringToFront()
                            AnzeigenKulturenDaten()
                        Case 3 'Standorte
                            lblTitelStandorte.Text = Ersetze(lblTitelStandorte.Text, "<Standorte>", KategorienDaten.StandorteName)
                            panStandorteEinzeln.BringToFront()
                            AnzeigenStandorteDaten()
                        Case 4 'Tätigkeiten
                            lblTitelTaetigkeiten.Text = Ersetze(lblTitelTaetigkeiten.Text, "<Taetigkeiten>", KategorienDaten.TaetigkeitenName)
                            panTaetigkeitenEinzeln.BringToFront()
                            AnzeigenTaetigkeitenDaten()
                        Case 5 'Material
                            lblTitelMaterial.Text = Ersetze(lblTitelMaterial.Text, "<Material>", KategorienDaten.MaterialName)
                            panMaterialEinzeln.BringToFront()
                            AnzeigenMaterialDaten()
                    End Select
                Else
                    panGruppe.BringToFront()

                    Select Case intKategorie
                        Case 1 'Personal
                            AnzeigenPersonalGruppeDaten()
                        Case 2 'Kulturen
                            AnzeigenKulturenGruppeDaten()
                        Case 3 'Standorte
                            AnzeigenStandorteGruppeDaten()
                        Case 4 'Tätigkeiten
                            AnzeigenTaetigkeitenGruppeDaten()
                        Case 5 'Material
                            AnzeigenMaterialGruppeDaten()
                    End Select
                End If
            Case 3 'Kategorie loeschen
                ' The delete panel is shared by all categories. This branch chooses the routine by
                ' Gruppe alone and does not check intKategorie.
                panLoeschen.BringToFront()
                If Not blnGruppe Then
                    AnzeigenLoeschenEinzeln()
                Else
                    AnzeigenLoeschenGruppe()
                End If
        End Select
    End Sub
End Class
