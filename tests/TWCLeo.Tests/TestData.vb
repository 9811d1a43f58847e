Imports System.Drawing
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestHome>

''' <summary>
''' Runs around every test: before the first one reaches the program's code, TestData seeds the
''' tests' home; a message box that a test reached and did not clear fails it.
''' </summary>
Friend NotInheritable Class TestHomeAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(ByVal methodUnderTest As Reflection.MethodInfo)
        TestData.MessageBoxes.Clear()
        TestData.MessageBoxAnswer = DialogResult.Cancel
    End Sub

    Public Overrides Sub After(ByVal methodUnderTest As Reflection.MethodInfo)
        Assert.Empty(TestData.MessageBoxes)
    End Sub

End Class

''' <summary>
''' The tests' own data: their home (test.runsettings) holds Mono's registry, whose value Personal
''' points the program at Documents there; both are emptied once per run.
''' </summary>
Friend Module TestData

    Friend ReadOnly Documents As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Documents")

    ''' <summary>The captions of the message boxes shown since the test began, each closed at once so that none hangs the host.</summary>
    Friend ReadOnly MessageBoxes As New Collections.Generic.List(Of String)

    ''' <summary>The button that closes each message box; Cancel unless the test chose another.</summary>
    Friend MessageBoxAnswer As DialogResult = DialogResult.Cancel

    Sub New()
        For Each folder As String In {Documents, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono")}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        Directory.CreateDirectory(Documents)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(".DEFAULT\Software\Microsoft\Windows\CurrentVersion\Explorer\User Shell Folders")
            key.SetValue("Personal", Documents)
        End Using
        AddHandler Application.Idle,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
                    MessageBoxes.Add(box.Text)
                    box.DialogResult = MessageBoxAnswer
                Next
            End Sub
    End Sub

    ''' <summary>A picture folder with red.png at its top and sub/blue.png, written as the wizard gives it.</summary>
    Friend Function Pictures(ByVal name As String) As String
        Dim root As String = Path.Combine(Documents, "pics-" & name)
        Directory.CreateDirectory(Path.Combine(root, "sub"))
        SavePicture(Path.Combine(root, "red.png"), Color.Red)
        SavePicture(Path.Combine(root, "sub", "blue.png"), Color.Blue)
        Return root & "\"
    End Function

    Friend Sub SavePicture(ByVal file As String, ByVal color As Color)
        Using bmp As New Bitmap(64, 48)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(color)
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>The wizard's profile (adopted, with its list) over a new picture folder; 640x480 wallpapers.</summary>
    Friend Sub NewProfile(ByVal name As String)
        Assert.True(Main.AddFirstProfile(name, Pictures(name)))
        Main.PD.BasicProperty.WallpaperSize = 2
        Main.TLC.SaveProfile(Main.PD)
    End Sub

    ''' <summary>Runs open, which shows a modal form of type T; a timer hands that form to answer once it is up.</summary>
    Friend Sub AnswerModal(Of T As Form)(ByVal open As Action, ByVal answer As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim modal As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                If modal Is Nothing Then Return
                timer.Stop()
                answer(modal)
            End Sub
        timer.Start()
        open()
        timer.Dispose()
    End Sub

    ''' <summary>Runs TWCLeoRun.exe as a scheduler would; gives what it printed, the desktop stand-in's lines among it.</summary>
    Friend Function RunSwitch(Optional ByVal expectedExitCode As Integer = 0) As String
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TWCLeoRun.exe") & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Equal(expectedExitCode, p.ExitCode)
            Return output
        End Using
    End Function

End Module
