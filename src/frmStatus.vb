Public Class frmStatus

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centred on the owner, as frmHistory does.
        Me.Location = New Point(Me.Owner.Location.X + (Me.Owner.Width \ 2) - (Me.Width \ 2), _
                                Me.Owner.Location.Y + (Me.Owner.Height \ 2) - (Me.Height \ 2))
    End Sub

    Private Sub frmStatus_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' frmMain loads the saved items without pumping messages, so the text is painted now.
        If Me.Visible Then Me.Refresh()
    End Sub
End Class
