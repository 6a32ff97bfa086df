''' <summary>
''' Closes this form when the btnAboutOK button is clicked.
''' </summary>
Public Class Form2

    Private Sub btnAboutOK_Click(sender As System.Object, e As System.EventArgs) Handles btnAboutOK.Click
        Me.Close()
    End Sub


End Class
