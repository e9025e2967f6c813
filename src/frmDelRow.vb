Public Class frmDelRow
    Public obj As frmMain.MyObjectsClass

    Private Sub frmDelRow_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' The same instance asks for every removal, so the question is set each time it opens.
        If Me.Visible Then lblMessage.Text = "Remove item " & obj.sItemNo & "?" & vbCrLf & obj.sItemTitle
    End Sub
End Class
