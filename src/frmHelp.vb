''' <summary>
''' Declares the help form, with no code of its own.
''' </summary>
Public Class frmHelp

End Class
