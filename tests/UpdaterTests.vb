''' <summary>
''' The updater run as Form1 runs it, in the program's folder, against the stand-in update server.
''' </summary>
Public Class UpdaterTests
    ''' <summary>
    ''' The updater runs in a temp folder, so its renames and deletions touch only copies.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "garnonex-update")

    Public Sub New()
        RunPortal()
    End Sub

    ''' <summary>
    ''' The folder is recreated empty on every run, so files from an earlier run cannot enter the
    ''' listing asserted later. The text "current build" marks the old program. The updater runs
    ''' under mono in that folder, the wait is at most a minute, and its log is then read from the
    ''' same folder.
    ''' </summary>
    Private Function RunUpdater() As String
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        IO.File.Copy(Path.Combine(TestFolder(), "garnonex_updater.exe"), Path.Combine(folder, "garnonex_updater.exe"))
        IO.File.WriteAllText(Path.Combine(folder, "garnonex.exe"), "current build")
        Using updater As Process = Process.Start(New ProcessStartInfo("mono", "garnonex_updater.exe") With {.WorkingDirectory = folder, .UseShellExecute = False})
            updater.WaitForExit(60000)
        End Using
        Return IO.File.ReadAllText(Path.Combine(folder, "update_debug.log"))
    End Function

    <Fact>
    Public Sub UpdaterSwapsInTheNewBuildAndRestartsIt()
        ' This file is the build the updater should fetch. The Finally removes it so that the
        ' other test finds no new build.
        IO.File.WriteAllText(Path.Combine(Offered, "garnonex.exe"), "new build")
        Try
            Dim log As String = RunUpdater()
            Assert.Equal("new build", IO.File.ReadAllText(Path.Combine(folder, "garnonex.exe")))
            ' The ordinal sort fixes the expected order. Exactly three names means no renamed copy
            ' of the old build is left behind.
            Assert.Equal({"garnonex.exe", "garnonex_updater.exe", "update_debug.log"}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(name) name, StringComparer.Ordinal))
            Assert.Contains("renamed existing ex$ to exe", log)
            Assert.Contains("restart", log)
        Finally
            IO.File.Delete(Path.Combine(Offered, "garnonex.exe"))
        End Try
    End Sub

    <Fact>
    Public Sub WithoutANewBuildTheProgramStays()
        ' With no new build offered, the old file stays, and the log reports a miss and no
        ' restart.
        Dim log As String = RunUpdater()
        Assert.Equal("current build", IO.File.ReadAllText(Path.Combine(folder, "garnonex.exe")))
        Assert.Contains("update missed", log)
        Assert.DoesNotContain("restart", log)
    End Sub
End Class
