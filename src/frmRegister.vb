''' <summary>
''' Fills the edition and version labels on load, each after its caption.
''' </summary>
Public Class frmRegister

    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblEdition.Text = "Edition: " & VERSION_TYPE
        lblVersion.Text = "Version: " & VERSION
    End Sub
End Class
