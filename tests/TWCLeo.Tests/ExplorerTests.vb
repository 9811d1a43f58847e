''' <summary>
''' Drives the property explorer over a seeded profile whose root holds red.png and a sub folder
''' holding blue.png. Tree and list labels carry a ■ or □ mark before the plain name, and the tests
''' read ■ as a node that has its own property. Previews load on a timer, so the Preview helper
''' pumps messages until the private _resultBitmap field is set or five seconds pass. Results are
''' read back through the saved profile and by reflection into private members.
''' </summary>
Public Class ExplorerTests

    <Fact>
    Public Sub TreeAndFileListShowPlainNamesAndThePreviewSwitchIsSaved()
        TestData.NewProfile("Explorer")
        Using explorer As New frmPropertyExplorer
            explorer.Show()
            Dim root As TreeNode = explorer.tvFolder.Nodes(0)
            ' The root shows its path without the trailing backslash and is marked ■ because it
            ' carries its own property.
            Assert.Equal("■" & Main.PD.Basic.RootPath.TrimEnd("\"c), root.Text)
            Assert.Equal("□sub", root.Nodes(0).Text)

            explorer.tvFolder.SelectedNode = root
            Assert.Equal("□red.png", explorer.lvFile.Items(0).Text)
            ' 64 is the width of red.png, so the preview keeps the picture's own width here.
            Assert.Equal(64, Preview(explorer, 0).Width)

            explorer.chkPreview.Checked = False
            ' Unchecking is saved to the profile at once, as the fresh load shows.
            Assert.False(Main.TLC.LoadProfile().Basic.zPropertyExplorer_Preview)
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeReadAfterAPreviewLeavesNoPreviewToResize()
        TestData.NewProfile("Unreadable")
        ' Text in a .png file, so it is listed but cannot load; broken.png sorts ahead of red.png,
        ' which makes item 0 broken.png and item 1 red.png.
        IO.File.WriteAllText(Path.Combine(TestData.Documents, "pics-Unreadable", "broken.png"), "not a picture")
        Using explorer As New frmPropertyExplorer
            explorer.Show()
            explorer.tvFolder.SelectedNode = explorer.tvFolder.Nodes(0)
            ' A real preview of red.png loads first, so the later check proves the failed load
            ' dropped it.
            Assert.NotNull(Preview(explorer, 1))
            explorer.lvFile.Items(1).Selected = False
            explorer.lvFile.Items(0).Selected = True
            ' The preview timer's load is run here: a message box shown inside DoEvents would get
            ' no Idle event to close it.
            explorer.Timer1.Enabled = False
            ' Runs the private CreateBitmap directly; its failure on broken.png must raise exactly
            ' one message box.
            GetType(frmPropertyExplorer).GetMethod("CreateBitmap", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(explorer, Nothing)
            Assert.Single(TestData.MessageBoxes)
            TestData.MessageBoxes.Clear()

            ' A resize after the failed load must find the bitmap field Nothing rather than the
            ' earlier red preview.
            explorer.Width += 40
            Assert.Null(PreviewBitmap.GetValue(explorer))
        End Using
    End Sub

    ''' <summary>
    ''' Renaming that private field would make GetField return Nothing and break every preview
    ''' check.
    ''' </summary>
    Private Shared ReadOnly PreviewBitmap As Reflection.FieldInfo = GetType(frmPropertyExplorer).GetField("_resultBitmap", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ''' <summary>Selects the item and waits for the preview timer to load it; gives the preview's bitmap.</summary>
    Private Shared Function Preview(ByVal explorer As frmPropertyExplorer, ByVal item As Integer) As Drawing.Bitmap
        explorer.lvFile.Items(item).Selected = True
        ' Gives up after five seconds and returns whatever the field then holds, possibly Nothing.
        Dim until As Date = Now.AddSeconds(5)
        While PreviewBitmap.GetValue(explorer) Is Nothing AndAlso Now < until
            Application.DoEvents()
        End While
        Return DirectCast(PreviewBitmap.GetValue(explorer), Drawing.Bitmap)
    End Function

    <Fact>
    Public Sub EditorOkSavesAFolderPropertyThatMarksTheFolderAndAppliesToItsPictures()
        TestData.NewProfile("Edit")
        Using explorer As New frmPropertyExplorer
            explorer.Show()
            Dim folder As TreeNode = explorer.tvFolder.Nodes(0).Nodes(0)
            explorer.tvFolder.SelectedNode = folder
            ' The Property Editor is modal: it gets the mono filter and OK.
            TestData.AnswerModal(Of frmPropertyEditor)(Sub() explorer.miTvEdit.PerformClick(),
                Sub(editor)
                    editor.chkFilter_0.Checked = False
                    editor.chkFilter_1.Checked = True
                    editor.cmdOK.PerformClick()
                End Sub)

            ' The mark changes on OK without a refresh, and a full refresh must keep it.
            Assert.Equal("■sub", folder.Text)
            explorer.cmdRefresh.PerformClick()
            Assert.Equal("■sub", explorer.tvFolder.Nodes(0).Nodes(0).Text)
        End Using
        Dim picture As String = Directory.GetFiles(Main.PD.Basic.RootPath & "sub")(0)
        ' The picture inside sub picks up the mono filter from its folder through the hierarchy
        ' lookup.
        Assert.True(TWCLeoCore.GetPropertyWithHierarchy(picture, False, Main.TLC.LoadProfile()).FilterMono)
    End Sub

    <Fact>
    Public Sub DeletingAFolderPropertyUnmarksItButTheRootKeepsItsOwn()
        TestData.NewProfile("Delete")
        ' The folder property is saved before the explorer opens, so sub starts out marked.
        Main.PD.EditorRow().FilterMono = True
        Main.PD.SetPropertiesAfterEdit(Path.GetFullPath(Main.PD.Basic.RootPath & "sub") & "\", {""}, Types.PropertyType.Folder)
        Main.TLC.SaveProfile(Main.PD)
        Using explorer As New frmPropertyExplorer
            explorer.Show()
            Dim root As TreeNode = explorer.tvFolder.Nodes(0)
            Assert.Equal("■sub", root.Nodes(0).Text)

            explorer.tvFolder.SelectedNode = root.Nodes(0)
            explorer.miTvDelete.PerformClick()
            Assert.Equal("□sub", root.Nodes(0).Text)
            explorer.tvFolder.SelectedNode = root
            explorer.miTvDelete.PerformClick()
            ' Deleting on the root leaves its mark, and one property row, the root's own,
            ' survives.
            Assert.StartsWith("■", root.Text)
        End Using
        Assert.Equal(1, Main.TLC.LoadProfile().Properties.Rows.Count)
    End Sub

End Class
