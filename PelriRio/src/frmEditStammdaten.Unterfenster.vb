' Deletes a material group and opens editing dialogs from the master-data form. It also pulls
' stored location periods inside the dates set in the Kulturbeginn and Kulturende pickers. When
' intAenderungsArt is 11, both button handlers first call SpeichernVerteiler and raise
' AnzeigeAktualisieren if requested. They then set the mode to 2 and clear blnGruppe before
' opening their dialog. All writes go through DB_Connection.SQLCommand, using SQL built from
' intKey and form values, and show a message box on failure.
Imports BrateLor
Partial Public Class frmEditStammdaten
    Inherits System.Windows.Forms.Form

    ' Klassen

#Region "Eigentliche Löschvorgang für Material eingebaut"
    ''' <summary>
    ''' Returns True only when both the reassignment and the delete succeed; a failing Select, no
    ''' matching row or a failed statement leaves the default False.
    ''' </summary>
    Private Function LoeschenMaterialGruppe() As Boolean

        Dim strSQL As String
        Dim blnErfolg As Boolean = True
        Dim tabDaten As New DataTable
        Dim rowsDaten() As DataRow
        Dim intAnzahl As Integer
        Dim intUeberID As Integer

        ' Fills tabDaten with material rows so the group's own row can be found by intKey.
        DatenSammelnMaterial(tabDaten)

        Try
            rowsDaten = tabDaten.Select("MaterialID = " & intKey)
        Catch ex As Exception
            Exit Function
        End Try

        ' An empty result array has upper bound -1, so intAnzahl becomes 0 and nothing is deleted.
        intAnzahl = rowsDaten.GetUpperBound(0) + 1

        If intAnzahl = 0 Then
        Else
            ' The group's members inherit the group's own parent, e.g. deleting group 7 whose
            ' UeberID is 3 moves every row with UeberID 7 to UeberID 3.
            intUeberID = Zusatzfunktionen.CInt2(Zusatzfunktionen.AuslesenRows(rowsDaten, 0, "UeberID"))
            ' Untypische Materialien der Gruppe einer anderen Gruppe zuordnen

            strSQL = "Update material Set UeberID = " & intUeberID & " Where UeberID = " & intKey


            ' Members are moved before the group row is deleted, so none are left pointing to a
            ' missing UeberID. A failed move stops the delete.
            If DB_Connection.SQLCommand(strSQL) = False Then MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler) : blnErfolg = False

            strSQL = "Delete From material Where MaterialID = " & intKey


            If blnErfolg AndAlso DB_Connection.SQLCommand(strSQL) = False Then MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler) : blnErfolg = False

            If blnErfolg Then LoeschenMaterialGruppe = True
        End If

    End Function
#End Region

    Private Sub cmdStandortverteilung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStandortverteilung.Click

        ' Switching to mode 2 means later clicks skip saving again.
        If intAenderungsArt = 11 Then
            If SpeichernVerteiler() Then
                If blnAnzeigeAktualisieren Then RaiseEvent AnzeigeAktualisieren(intKategorie)
                intAenderungsArt = 2
                blnGruppe = False
            Else
                ' Ohne gespeicherte Kultur ist intKey noch die Gruppe, die Verteilung hinge sonst an ihr
                Exit Sub
            End If
        End If

        Standorteverteilung = New frmEditStandortverteilung
        Standorteverteilung.Key = intKey
        Standorteverteilung.Kulturbeginn = dtpKulturbeginn.Value
        Standorteverteilung.Kulturende = dtpKulturende.Value
        Standorteverteilung.ShowDialog()

    End Sub

    ''' <summary>
    ''' Bei Ändern des Kulturbeginnes oder Kulturendes werden relevante Standotverteilungen angepasst
    ''' </summary>
    Public Sub AbgleichKulturbeginnKulturendeStandortverteilungen()
        Dim strSQL As String = ""

        ' Only periods reaching outside the new range are changed; a period starting later than
        ' the new begin keeps its date. A failed first update does not stop the second.
        strSQL = "Update kulturstandorte Set Beginn = '" & Zusatzfunktionen.MySQLDate(dtpKulturbeginn.Value) & "' Where KulturID = " & intKey & " And Beginn < '" & Zusatzfunktionen.MySQLDate(dtpKulturbeginn.Value) & "'"
        If DB_Connection.SQLCommand(strSQL) = False Then MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
        strSQL = "Update kulturstandorte Set Ende = '" & Zusatzfunktionen.MySQLDate(dtpKulturende.Value) & "' Where KulturID = " & intKey & " And Ende > '" & Zusatzfunktionen.MySQLDate(dtpKulturende.Value) & "'"
        If DB_Connection.SQLCommand(strSQL) = False Then MsgBox(My.Resources.TexteAllgemein.strFehlerUebertragung, MsgBoxStyle.Exclamation, My.Resources.TexteAllgemein.strFehler)
    End Sub

    Private Sub cmdMaterialVEVerwalten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMaterialVEVerwalten.Click

        If intAenderungsArt = 11 Then
            ' Unlike the distribution button, a failed save does not stop the dialog from opening.
            If SpeichernVerteiler() Then
                If blnAnzeigeAktualisieren Then RaiseEvent AnzeigeAktualisieren(intKategorie)
                intAenderungsArt = 2
                blnGruppe = False
            End If
        End If

        EditorVE = New frmEditVE
        EditorVE.ShowDialog()

        ' Reloads the material display so changes made in the dialog appear.
        AnzeigenMaterialDaten()

    End Sub

#Region "Steuergröße zur Beschreibung im Kopf der Form"
#End Region
#Region "Key, um den betreffenden Datensatz zu erhalten"
#End Region

#Region "EVENT AnzeigeAktualisieren"
    ''' <summary>
    ''' Handlers receive the intKategorie value passed when the event is raised.
    ''' </summary>
    Public Delegate Sub AnzeigeAktualisierenEventHandler(ByVal intKategorie As Integer)
#End Region

End Class
