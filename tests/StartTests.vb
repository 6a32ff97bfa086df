Imports Master_Mind_Hoster

Public Class StartTests

    <Fact>
    Public Sub StartConnectsAndLoadsTheSavedSettings()
        Run(Sub(form)
                Settings.Rounds = 7
                Settings.Save()
            End Sub, {"World: hello"}, show:=False)
        Run(Sub(form)
                Assert.True(form.Visible)
                Assert.True(form.btnStartGame.Enabled)
                Assert.Equal("Players 0", form.ListView1.Columns(0).Text)
            End Sub, {"World: hello"})
    End Sub

End Class
