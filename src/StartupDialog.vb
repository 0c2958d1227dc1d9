''' <summary>
''' The start-up dialog that GARVEVEL_APP_Shown shows: one OK button closes it.
''' </summary>
Public Class StartupDialog
    Inherits Form

    Public Sub New()
        Dim ButtonOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Controls.Add(ButtonOK)
        AcceptButton = ButtonOK
    End Sub
End Class
