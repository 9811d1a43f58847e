Public Class SwitchRunTests

    <Fact>
    Public Sub EachRunHandsTheNextPictureToTheDesktopUnlessPaused()
        TestData.NewProfile("Run")

        Assert.Contains("desktop wallpaper:", TestData.RunSwitch())
        Assert.Equal(0, Main.TLC.LoadChanger().CurrentImageNo)

        Main.GD.Pause = True
        Main.TLC.SaveGlobal(Main.GD)
        Assert.Equal("", TestData.RunSwitch())
        Assert.Equal(0, Main.TLC.LoadChanger().CurrentImageNo)

        Main.GD.Pause = False
        Main.TLC.SaveGlobal(Main.GD)
        Assert.Contains("desktop wallpaper:", TestData.RunSwitch())
        Assert.Equal(1, Main.TLC.LoadChanger().CurrentImageNo)
    End Sub

End Class
