Imports System.Text

''' <summary>
''' Each test seeds a fresh profile through TestData, drives the editor forms directly, and reads
''' the results back from the shared Main state or from files on disk.
''' </summary>
Public Class EditorTests

    <Fact>
    Public Sub CutPositionGoesFromThePropertyRowThroughTheChooserAndBack()
        TestData.NewProfile("CutPos")
        ' The editor works on a row prepared from the profile's basic property, and the test keeps
        ' that row so it can see what the editor writes back.
        Dim row As Pririnex.TWCLeo.Data.Prof.PropertyRow = Main.PD.PrepareEditorRow(Main.PD.BasicProperty, Types.PropertyType.Basic)
        row.AlignMode = "0"
        row.CutPos = 5
        Using editor As New frmPropertyEditor
            editor.BootParams = New Hashtable From {{"Targets", 1}, {"Property", row}}
            editor.Show()
            ' Checked against GetText(5) rather than a literal, so the assertion follows the
            ' chooser's own table.
            Assert.Equal(frmPos.GetText(5), editor.cmdPos.Text)

            Using chooser As New frmPos
                ' Passing the editor's text in lets the chooser focus the current position when it
                ' loads.
                chooser.CurrentPosText = editor.cmdPos.Text
                chooser.Show()
                ' Index 7 sets CurrentPosText to that button's text and DialogResult to OK.
                chooser.cmdPos(7).PerformClick()
                Assert.Equal(DialogResult.OK, chooser.DialogResult)
                editor.cmdPos.Text = chooser.CurrentPosText
            End Using
            ' The row is checked only after this toggle and after the editor is disposed, so the
            ' test expects one of these steps to write the chosen position back.
            editor.chkDesktopColor.Checked = Not editor.chkDesktopColor.Checked
        End Using
        ' The expected 7 is GetIndex of the text picked from button 7, replacing the 5 set above.
        Assert.Equal(7, row.CutPos)
    End Sub

    <Fact>
    Public Sub SetAsWallpaperNowWithoutAutomaticPreviewComposesTheCurrentSettings()
        TestData.NewProfile("Manual")
        ' With automatic preview off, only the set-as-wallpaper button composes the wallpaper.
        Main.PD.Basic.zPropertyEditor_AutoRefresh = False
        Dim row As Pririnex.TWCLeo.Data.Prof.PropertyRow = Main.PD.PrepareEditorRow(Main.PD.BasicProperty, Types.PropertyType.File)
        ' Points the file row at red.png in the profile root, a solid red 64x48 picture.
        row.Path = Main.PD.Basic.RootPath
        row.Filename = "red.png"
        Using editor As New frmPropertyEditor
            editor.BootParams = New Hashtable From {{"Targets", 1}, {"Property", row}}
            editor.Show()
            ' The grey check below relies on filter 1 being the mono filter and filter 0 being
            ' off.
            editor.chkFilter_0.Checked = False
            editor.chkFilter_1.Checked = True
            editor.cmdSetWall.PerformClick()
        End Using
        ' Exactly one LEO_*Manual.BMP file must exist in the User folder; Single throws on none or
        ' on several.
        Dim wallpaper As String = Directory.GetFiles(Path.Combine(TestData.Documents, "TWC.NET Leo", "User"), "LEO_*Manual.BMP").Single()
        Using bmp As New Drawing.Bitmap(wallpaper)
            Dim grey As Drawing.Color = bmp.GetPixel(bmp.Width \ 2, bmp.Height \ 2)
            ' Pure red through a mono filter gives equal R, G and B, and B > 0 rules out an
            ' all-black result.
            Assert.True(grey.R = grey.G AndAlso grey.G = grey.B AndAlso grey.B > 0, grey.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub ProfileEditorSavesTheIntervalSettings()
        TestData.NewProfile("ProfEditor")
        Using editor As New frmProfEditor
            editor.Show()
            editor.rdoInterval_1.Checked = True
            editor.txtCountDown.Text = "3"
            editor.cmdOK.PerformClick()
        End Using
        ' Read back from storage rather than from Main.PD, so the assertions check what OK
        ' actually saved: IntervalMode as the string "1" and CountDownInterval as the integer 3.
        Dim saved As ProfileData = Main.TLC.LoadProfile()
        Assert.Equal("1", saved.Basic.IntervalMode)
        Assert.Equal(3, saved.Basic.CountDownInterval)
    End Sub

    <Fact>
    Public Sub ProfileEditorKeepsAFolderChangeSignalledAndRebuildsTheListAfterTheOrderChanges()
        TestData.NewProfile("MakeList")
        ' Reset first, so the assertion below proves that the make-list clicks raised the flag.
        Main.Changed = False
        ' Every message box is answered Yes, so each confirmation goes ahead.
        TestData.MessageBoxAnswer = DialogResult.Yes
        Using editor As New frmProfEditor
            editor.Show()
            ' A second picture folder that differs from the profile's own folder.
            editor.txtPath.Text = TestData.Pictures("MakeListOther")
            editor.rdoSort_0.Checked = True
            editor.cmdMakeList.PerformClick()
            editor.cmdMakeList.PerformClick()
            Assert.True(Main.Changed)

            ' Changing the sort order after the list was made is what makes OK ask again; the
            ' count of 4 is ask and report, report, and then that last ask.
            editor.rdoSort_1.Checked = True
            editor.cmdOK.PerformClick()
        End Using
        ' Make list asks and reports, then only reports; OK asks before it rebuilds.
        Assert.Equal(4, TestData.MessageBoxes.Count)
        ' Cleared because the after-test hook fails any test that leaves message boxes recorded.
        TestData.MessageBoxes.Clear()
        Dim list As String = Directory.GetFiles(Path.Combine(TestData.Documents, "TWC.NET Leo", "System", "Profiles"), "*_MakeList.lst").Single()
        ' The rebuilt list's first line ends with blue.png from sub, so the new order puts it
        ' ahead of red.png at the root.
        Assert.EndsWith("blue.png", File.ReadAllLines(list)(0))
    End Sub

    <Fact>
    Public Sub ProfileManagerRefusesToDeleteTheAdoptedAndTheEditedProfile()
        TestData.NewProfile("Edited")
        TestData.NewProfile("Other")
        ' Made last, so Adopted is the selected profile in the global data.
        TestData.NewProfile("Adopted")
        Using manager As New frmProfSelector
            manager.BootParams = New Hashtable From {{"EditProfile", "Edited"}}
            manager.Show()
            For Each name As String In {"Adopted", "Edited", "Other"}
                manager.lstMain.SelectedItem = name
                ' Delete is enabled only for Other, the one profile that is neither adopted nor
                ' being edited.
                Assert.Equal(name = "Other", manager.cmdDelete.Enabled)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ProfileManagerNewKeepsTheEditedProfileBeingEdited()
        TestData.NewProfile("Home")
        Dim trip As String = TestData.Pictures("Trip")
        Using manager As New frmProfSelector
            manager.BootParams = New Hashtable From {{"EditProfile", "Home"}}
            manager.Show()
            ' The wizard's name page is modal: it gets the name and folder and Next.
            TestData.AnswerModal(Of frmWizProfileName)(Sub() manager.cmdNew.PerformClick(),
                Sub(page)
                    page.txtPath.Text = trip
                    page.txtMyProfile.Text = "Trip"
                    page.cmdNext.PerformClick()
                End Sub)
            Assert.Contains("Trip", manager.lstMain.Items.Cast(Of String)())
        End Using
        ' Creating Trip must not move the core, the editor's data or the adopted selection away
        ' from Home.
        Assert.Equal("Home", Main.TLC.ProfileName)
        Assert.Equal("Home", Main.PD.Basic.ProfileName)
        Assert.Equal("Home", Main.TLC.LoadGlobal().SelectedProfileName)
    End Sub

    <Fact>
    Public Sub AuthorBoxShowsTheFramesAuthorTxt()
        Dim file As String = Path.Combine(TestData.Documents, "Author.txt")
        ' Written in Shift_JIS as key=value lines, so the Japanese values also exercise the
        ' loader's decoding; each key lands in one control below.
        IO.File.WriteAllText(file, "Author=作者" & vbCrLf & "URL=http://frames.example/" & vbCrLf & "MailTo=a@frames.example" & vbCrLf & "Comment=枠",
            Encoding.GetEncoding("Shift_JIS"))
        Using box As New frmAuthor
            box.AD = AuthorData.LoadAuthor(file)
            box.Show()
            Assert.Equal("作者", box.lblAuthor.Text)
            Assert.Equal("http://frames.example/", box.lnkUrl.Text)
            Assert.Equal("a@frames.example", box.lnkMailto.Text)
            Assert.Equal("枠", box.txtComment.Text)
        End Using
    End Sub

End Class
