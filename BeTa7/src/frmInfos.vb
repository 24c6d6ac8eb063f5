Partial Friend Class frmInfos
    Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmInfos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.lblVersion.Text = strProgrammVersion
        If BeTaEinstellungen.DemoModus = True Then
            ' The demo expiry date is the start date plus DemoDauer days, so a DemoDauer of 30
            ' gives the date 30 days after DemoDatum.
            Dim DemoBis As System.DateTime = DateAdd("d", BeTaEinstellungen.DemoDauer, BeTaEinstellungen.DemoDatum)
            ' The label shows the demo text followed by that expiry date and " !".
            lblDemoVersion.Text = My.Resources.TexteAllgemein.strInfoDemoText & " " & DemoBis & " !"
        Else
            ' Outside demo mode the demo label is left blank.
            lblDemoVersion.Text = ""
        End If
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub
End Class
