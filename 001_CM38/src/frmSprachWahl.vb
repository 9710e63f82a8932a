Public Class frmSprachWahl

    ''' <summary>
    ''' Die gewählte Sprache wird in My.Settings.Sprache übernommen; OK schließt mit DialogResult.OK.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If rbDe.Checked Then My.Settings.Sprache = "de"
        If rbEn.Checked Then My.Settings.Sprache = "en"
        If rbEs.Checked Then My.Settings.Sprache = "es"
        If rbFr.Checked Then My.Settings.Sprache = "fr"
        If rbIt.Checked Then My.Settings.Sprache = "it"
    End Sub
End Class
