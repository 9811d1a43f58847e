''' <summary>
''' Runs the separate switch program as a scheduler would and checks its output and the saved
''' changer state. Each unpaused run moves CurrentImageNo on by one, first to 0 and then to 1, while
''' a paused run prints nothing and leaves the number at 0. The frame test puts a lime underlay in a
''' Frames folder beside the test binaries and sets 25-pixel margins, so the corner shows the frame
''' and the centre shows a picture.
''' </summary>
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

    <Fact>
    Public Sub UnderlayFrameFromTheFramesFolderIsDrawnAroundThePicture()
        Dim underlays As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Frames", "TestFrame", "Underlays")
        Directory.CreateDirectory(underlays)
        TestData.SavePicture(Path.Combine(underlays, "green.png"), Drawing.Color.Lime)
        TestData.NewProfile("Frame")
        With Main.PD.BasicProperty
            .FrameMode = "1"
            .FrameName = "TestFrame\Underlays\green.png"
            .LeftSpace = 25
            .RightSpace = 25
            .TopSpace = 25
            .BottomSpace = 25
        End With
        Main.TLC.SaveProfile(Main.PD)

        Dim output As String = TestData.RunSwitch()
        Using wallpaper As New Drawing.Bitmap(Path.GetFullPath(output.Substring(output.IndexOf(":") + 1).Trim()))
            Assert.Equal(Drawing.Color.Lime.ToArgb(), wallpaper.GetPixel(5, 5).ToArgb())
            ' Either picture may be the current one, so both red and blue are accepted.
            Assert.Contains(wallpaper.GetPixel(320, 240).ToArgb(), {Drawing.Color.Red.ToArgb(), Drawing.Color.Blue.ToArgb()})
        End Using
    End Sub

End Class
