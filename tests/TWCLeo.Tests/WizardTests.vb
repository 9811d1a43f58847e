''' <summary>
''' Checks the first-profile path and the form setup without showing any form. AddFirstProfile must
''' store the root path, build a two-entry list from red.png and sub/blue.png, and adopt the profile
''' in the global data. Profile names containing any of the eight characters that file names refuse
''' are rejected, while a Japanese name passes. Every form must construct with an icon from its
''' resources.
''' </summary>
Public Class WizardTests

    <Fact>
    Public Sub FirstProfileMakesTheProfileTheGlobalDataAndTheList()
        Dim root As String = TestData.Pictures("Wizard")

        Assert.True(Main.AddFirstProfile("Wizard", root))

        Dim core As New TWCLeoCore
        core.ProfileName = "Wizard"
        Assert.Equal(root, core.LoadProfile().Basic.RootPath)
        Assert.Equal(2, core.LoadProfile().Basic.ListCount)
        Assert.Equal("Wizard", core.LoadGlobal().SelectedProfileName)
    End Sub

    <Theory>
    <InlineData("a\b", False), InlineData("a/b", False), InlineData("a:b", False), InlineData("a*b", False)>
    <InlineData("a?b", False), InlineData("a<b", False), InlineData("a>b", False), InlineData("a|b", False)>
    <InlineData("マイプロファイル", True)>
    Public Sub ProfileNamesRefuseFileNameCharacters(ByVal name As String, ByVal valid As Boolean)
        Assert.Equal(valid, Main.IsValidProfileName(name))
    End Sub

    <Fact>
    Public Sub EveryFormConstructsWithItsResources()
        Dim forms As Form() = {New FormBase, New frmWizFirst, New frmWizProfileName, New frmWizContinue, New frmVer,
            New frmAuthor, New frmPos, New frmPlayer, New frmPropertyExplorer, New frmPropertyEditor, New frmProfEditor,
            New frmProfSelector}
        For Each f As Form In forms
            Assert.NotNull(f.Icon)
            f.Dispose()
        Next
    End Sub

End Class
