Public Class Form5

    ''' <summary>
    ''' OK keeps the total the host typed as the saved jackpot.
    ''' </summary>
    Private Sub btnJackpotOK_Click(sender As System.Object, e As System.EventArgs) Handles btnJackpotOK.Click
        My.Settings.JackpotTotal = Val(TextBoxTotalJackpotAmount.Text)
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btnJackpotCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnJackpotCancel.Click
        Me.Close()
    End Sub

End Class
