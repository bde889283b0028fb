' Each test starts the built launcher under Mono as the README does, on the stand-ins in stubs/,
' with Outlook's registration in a registry of its own, and reads what it asked of them.
Public Class LauncherTests

    Private Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../stubs"))
    Private Shared ReadOnly Removals As String() = {
        "msiexec /quiet /x{4A61D8C1-99FF-4944-9D6F-C55D94B08BB4}",
        "msiexec /quiet /x{DAF617F1-4E72-469A-AFC8-6087BA022591}",
        "msiexec /quiet /x{A8F13D81-472E-437A-834A-8A9388106611}",
        "msiexec /quiet /x{45BDF7DA-167D-419E-A899-CA56BDA0FE85}"}
    Private Const RemoveSelf As String = "msiexec /quiet /x{DC83AD92-3101-40F2-BEB8-367784C6669E}"

    <Fact>
    Public Sub RemovesEarlierVersionsThenRunsTheSetupForOutlook2010()
        Assert.Equal(0, Run("Outlook.Application.14", Removals.Concat({"Office2010\Setup.exe", RemoveSelf})))
    End Sub

    <Theory>
    <InlineData("Outlook.Application.11", "Office2003\Setup.exe", 0)>
    <InlineData("Outlook.Application.12", "Office2007\Setup.exe", 0)>
    <InlineData("Outlook.Application.16", "Office2010\Setup.exe", 1)>
    <InlineData("Outlook.Application", Nothing, 1)>
    Public Sub OutlooksVersionChoosesTheSetup(curVer As String, setup As String, messages As Integer)
        Dim expected = If(setup Is Nothing, Removals, Removals.Concat({setup}))
        Assert.Equal(messages, Run(curVer, expected.Concat({RemoveSelf})))
    End Sub

    <Fact>
    Public Sub RunningOfficeApplicationStopsTheInstall()
        Using word = StartSleeping("winword")
            Try
                Assert.Equal(1, Run("Outlook.Application.14", {RemoveSelf}))
            Finally
                word.Kill()
                word.WaitForExit()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WithoutOutlookOnlyTheEarlierVersionsAreRemoved()
        Assert.Equal(0, Run(Nothing, Removals))
    End Sub

    <Fact>
    Public Sub HangingMsiexecIsEndedBeforeTheRemovals()
        Using msiexec = StartSleeping("msiexec")
            Try
                Run("Outlook.Application.14", Removals.Concat({"Office2010\Setup.exe", RemoveSelf}))
                Assert.True(msiexec.HasExited)
            Finally
                If Not msiexec.HasExited Then msiexec.Kill()
            End Try
        End Using
    End Sub

    ' Runs the launcher with CurVer's value curVer (Nothing: no Outlook key), answers its message
    ' boxes, checks that installer.log comes to hold the expected lines, and returns the count of
    ' messages.
    Private Shared Function Run(curVer As String, expected As IEnumerable(Of String)) As Integer
        Dim registry = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        If curVer IsNot Nothing Then
            Dim key = Path.Combine(registry, "ClassesRoot/outlook.application/curver")
            Directory.CreateDirectory(key)
            File.WriteAllText(Path.Combine(key, "values.xml"), "<values><value name="""" type=""string"">" & curVer & "</value></values>")
        End If
        Dim log = Path.Combine(Stubs, "installer.log")
        File.Delete(log)

        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppContext.BaseDirectory, "AlveRio.exe") & """") With {
            .WorkingDirectory = Stubs, .UseShellExecute = False}
        start.EnvironmentVariables("PATH") = Stubs & ":" & Environment.GetEnvironmentVariable("PATH")
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = registry
        Dim answered As New HashSet(Of String)
        Using launcher = Process.Start(start)
            Do Until launcher.WaitForExit(200)
                For Each box In Xdotool("search --name ^AlveRio$").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    answered.Add(box)
                    Xdotool("windowfocus --sync " & box & " key Return")
                Next
            Loop
        End Using

        ' The launcher does not wait for the removal of its own entry, so its line may come later.
        Dim lines As String() = {}
        For tries = 1 To 50
            If File.Exists(log) Then lines = File.ReadAllLines(log)
            If lines.SequenceEqual(expected) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(expected, lines)
        Return answered.Count
    End Function

    Private Shared Function Xdotool(args As String) As String
        Using tool = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output
        End Using
    End Function

    ' A copy of sleep under another name, that Mono sees as a process of that name.
    Private Shared Function StartSleeping(name As String) As Process
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        File.Copy("/bin/sleep", Path.Combine(folder, name))
        Return Process.Start(Path.Combine(folder, name), "120")
    End Function
End Class
