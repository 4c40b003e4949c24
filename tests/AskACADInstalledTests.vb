' The README's test command points HOME and MONO_REGISTRY_PATH at temporary folders, so the stand-in
' installs made here never reach the registry of the machine that runs the tests.
Public Class AskACADInstalledTests

    ' Runs the stand-in AutoCAD install from stubs/ for one release key, with the machine hive and
    ' the install folder under machineHive.
    Private Shared Sub Install(ByVal release As String, ByVal machineHive As String)
        Dim stub = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "install-autocad.sh")
        Dim start As New ProcessStartInfo("sh", String.Join(" ", stub, release, Path.Combine(machineHive, release))) With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = machineHive
        Process.Start(start).WaitForExit()
    End Sub

    <Fact>
    Public Sub WritesInstalledReleasesOldestFirst()
        ' A machine hive of its own, so the other test's installs don't count here.
        Dim machineHive = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "job")
        Install("R17.1", machineHive)
        Install("R16.1", machineHive)
        Install("R18.0", machineHive)
        File.Delete(Path.Combine(machineHive, "R18.0", "ACAD.EXE"))
        Dim start As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AskACADInstalled.exe")) With {.UseShellExecute = False}
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = machineHive
        Using program = Process.Start(start)
            ' With nothing found the message box would wait for a click.
            If Not program.WaitForExit(60000) Then program.Kill()
        End Using
        Assert.Equal("AutoCAD 2005|AutoCAD 2008", readRegStr("AllACAD"))
    End Sub

    <Fact>
    Public Sub OnlyReleases2004To2014Count()
        Dim machineHive = Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH")
        Install("R16.0", machineHive)
        Install("R19.1", machineHive)
        ' The key AutoCAD 2015 would have.
        Install("R20.0", machineHive)
        Using form As New Form1
            Assert.True(form.sub_AskAutoCADInstalled("AutoCAD 2004"))
            Assert.True(form.sub_AskAutoCADInstalled("AutoCAD 2014"))
            Assert.False(form.sub_AskAutoCADInstalled("AutoCAD 2015"))
        End Using
    End Sub
End Class
