Public Class frmGenLogin

    Private Sub frmGenLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' The site list shows the first column of modEbay.Sites; the current site is chosen, or
        ' US when none is set yet.
        cboSite.Items.Clear()
        For i = 0 To Sites.GetUpperBound(0)
            cboSite.Items.Add(Sites(i, 0))
        Next
        If _sSiteIDName = "" Then _sSiteIDName = "US"
        cboSite.SelectedItem = _sSiteIDName

        ' On re-login the current user ID is shown again.
        txtUserID.Text = _sEbayLogin
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If Trim(txtUserID.Text) = "" Then
            MsgBox("Please enter your eBay user ID", MsgBoxStyle.Exclamation, "Login")
            Exit Sub
        End If
        Call SetLogin(Trim(txtUserID.Text), txtPassword.Text)
    End Sub

    Private Sub btnTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrial.Click
        Call SetLogin("Trial", "")
    End Sub

    Private Sub SetLogin(ByVal sLogin As String, ByVal sPwd As String)
        _sEbayLogin = sLogin
        _sEbayPwd = sPwd
        _sSiteIDName = Sites(cboSite.SelectedIndex, 0)
        _sSiteIDCode = Sites(cboSite.SelectedIndex, 1)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
