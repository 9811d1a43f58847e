''' <summary>
''' Drives the player's buttons against a seeded two-picture profile and reads the effects back from
''' storage: the changer's current image number and name, the global pause flag, and the window
''' position kept between openings. With two pictures, Last gives number 1 and Next from there wraps
''' to 0. Pause is written as soon as its button is clicked, and Settings opens one explorer whose
''' closing re-enables the button.
''' </summary>
Public Class PlayerTests

    <Fact>
    Public Sub ButtonsSwitchThroughTheList()
        TestData.NewProfile("Player")
        Using player As New frmPlayer
            player.Show()
            player.btnLast.PerformClick()
            Assert.Equal(1, Main.TLC.LoadChanger().CurrentImageNo)
            Dim last As String = Main.TLC.LoadChanger().CurrentImageName
            player.btnNext.PerformClick()
            Assert.Equal(0, Main.TLC.LoadChanger().CurrentImageNo)
            player.btnPrev.PerformClick()
            ' Prev from 0 wraps back to the last picture.
            Assert.Equal(last, Main.TLC.LoadChanger().CurrentImageName)
            player.btnFirst.PerformClick()
            Assert.NotEqual(last, Main.TLC.LoadChanger().CurrentImageName)
        End Using
    End Sub

    <Fact>
    Public Sub PauseIsSavedAtOnceAndShownByTheOnOffPicture()
        TestData.NewProfile("Pause")
        Using player As New frmPlayer
            player.Show()
            player.btnPlay.PerformClick()
            Assert.True(Main.TLC.LoadGlobal().Pause)
            Assert.True(player.picOff.Visible AndAlso Not player.picOn.Visible)
            player.btnPause.PerformClick()
            Assert.False(Main.TLC.LoadGlobal().Pause)
            Assert.True(player.picOn.Visible AndAlso Not player.picOff.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsButtonOpensOneExplorerAndThePlayerKeepsItsPlace()
        TestData.NewProfile("Settings")
        ' Not in a Using block, because closing the shown form ends it, and the next player must
        ' start at the saved Left 123 and Top 45.
        Dim player As New frmPlayer
        player.Show()
        player.btnSetting.PerformClick()
        Assert.False(player.btnSetting.Enabled)
        Application.OpenForms.OfType(Of frmPropertyExplorer)().Single().Close()
        Assert.True(player.btnSetting.Enabled)
        player.Left = 123
        player.Top = 45
        player.Close()

        Using again As New frmPlayer
            again.Show()
            Assert.Equal(123, again.Left)
            Assert.Equal(45, again.Top)
        End Using
    End Sub

End Class
