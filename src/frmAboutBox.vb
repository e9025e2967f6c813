''' <summary>
''' Fills the About dialog on load from the application title and the VERSION and VERSION_TYPE
''' values.
''' </summary>
Public NotInheritable Class frmAboutBox

    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "Version " & VERSION
        lblEdition.Text = VERSION_TYPE & " Edition"
    End Sub
End Class
