Public Class frmGenSettings

    Private Sub frmGenSettings_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' The dialog is shown again and again from the same instance, so it reads the settings
        ' each time it opens.
        If Not Me.Visible Then Exit Sub
        txtMyEbay.Text = _sMyEbaySite
        chkCheckforUpdates.Checked = _bCheckforUpdates
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' SaveSettings writes both values when frmMain closes.
        _sMyEbaySite = Trim(txtMyEbay.Text)
        _bCheckforUpdates = chkCheckforUpdates.Checked
    End Sub
End Class
