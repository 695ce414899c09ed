Imports Microsoft.VisualBasic.FileIO
Imports SSDTweaker.Launcher

Public Class LauncherTests
    Implements IDisposable

    ' The paths that frmMain_Load and the handlers build, with the backslashes that MONO_IOMAP maps.
    Private ReadOnly Company As String = SpecialDirectories.ProgramFiles & "/Mimetro.com"
    ''' <summary>
    ''' Every installed path sits under Company, so deleting Company in Dispose removes the whole
    ''' install, whichever test made it.
    ''' </summary>
    Private ReadOnly Installed As String = Company & "/SSD Tweaker/SSD Tweaker.exe"
    Private ReadOnly Shortcut As String = SpecialDirectories.Desktop & "/SSD Tweaker.lnk"
    Private ReadOnly TempCopy As String = SpecialDirectories.Temp & "/SSD Tweaker.exe"
    ' The install folder as frmMain_Load writes it, which the shortcut and the error message show.
    Private ReadOnly WrittenFolder As String = SpecialDirectories.ProgramFiles & "\Mimetro.com\SSD Tweaker\"
    ''' <summary>
    ''' The program the launcher carries, as built beside the test assembly; the installed, updated
    ''' and temporary copies must match these bytes exactly.
    ''' </summary>
    Private ReadOnly Built As Byte() = File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SSD Tweaker.exe"))
    ''' <summary>
    ''' Each launcher that OpenLauncher shows is kept here so Dispose can dispose it, even when a
    ''' test fails before the launcher closes itself.
    ''' </summary>
    Private ReadOnly Opened As New List(Of frmMain)

    Private Function OpenLauncher() As frmMain
        Dim launcher As New frmMain
        Opened.Add(launcher)
        launcher.Show()
        Return launcher
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for each test and calls this after each one, so the forms, any
    ''' running copies of the program, the install folder, the shortcut and the temporary copy never
    ''' carry over. File.Delete does nothing when the file is not there.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Opened.ForEach(Sub(launcher) launcher.Dispose())
        ProcessesRunning("SSD Tweaker").ForEach(Sub(p) p.Kill())
        If Directory.Exists(Company) Then Directory.Delete(Company, True)
        File.Delete(Shortcut)
        File.Delete(TempCopy)
    End Sub

    <Fact>
    Public Sub OpensWithTheInstallText()
        Assert.Equal("Install SSD Tweaker v1.9.1", OpenLauncher().cmdInstall.Text)
    End Sub

    <Fact>
    Public Sub InstallWithDesktopIconCopiesSavesTheShortcutStartsTheProgramAndCloses()
        Dim launcher As frmMain = OpenLauncher()
        ' The desktop icon box is left as the form sets it (checked), so a successful install
        ' shows no message box.
        Assert.Empty(MessagesShownBy(Sub() launcher.cmdInstall.PerformClick()))
        Assert.Equal(Built, File.ReadAllBytes(Installed))
        Dim target As String = WrittenFolder & "SSD Tweaker.exe"
        ' These are the lines the shortcut's Save writes: the backslash paths that frmMain_Load
        ' builds, window style 1, and the icon taken from the target at index 0.
        Assert.Equal({"TargetPath=" & target, "WindowStyle=1", "Description=Run SSD Tweaker for Windows",
                      "WorkingDirectory=" & WrittenFolder, "IconLocation=" & target & ", 0"},
                     File.ReadAllLines(Shortcut))
        ' EndStarted also kills the program, so it does not outlive the test.
        Assert.True(EndStarted("SSD Tweaker.exe"))
        Assert.True(launcher.IsDisposed)
    End Sub

    <Fact>
    Public Sub InstallWithoutDesktopIconCopiesAndSaysInstalledThenTheNextStartUpdatesOverALargerFile()
        Dim launcher As frmMain = OpenLauncher()
        launcher.chkDesktopIcon.Checked = False
        Assert.Equal({"Installed"}, MessagesShownBy(Sub() launcher.cmdInstall.PerformClick()))
        Assert.Equal(Built, File.ReadAllBytes(Installed))
        Assert.False(File.Exists(Shortcut))
        ' A second launcher finds the installed file and offers an update instead of an install.
        Dim update As frmMain = OpenLauncher()
        Assert.Equal("Update SSD Tweaker to v1.9.1", update.cmdInstall.Text)
        ' The installed file is made twice as long as Built, for example 2N bytes against N. The
        ' byte comparison after the update then shows that the copy replaced the file rather than
        ' writing over its first N bytes.
        File.WriteAllBytes(Installed, Built.Concat(Built).ToArray())
        update.chkDesktopIcon.Checked = False
        Assert.Equal({"Installed"}, MessagesShownBy(Sub() update.cmdInstall.PerformClick()))
        Assert.Equal(Built, File.ReadAllBytes(Installed))
    End Sub

    <Fact>
    Public Sub InstallArgumentInstallsAsTheFormLoads()
        ' The launcher runs as its own mono process with /install. The path is quoted because it
        ' contains a space, and MONO_IOMAP=all lets the backslash paths it builds resolve.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SSDTweakerLauncher.exe") & """ /install")
        start.UseShellExecute = False
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Using launcher As Process = Process.Start(start)
            ' The process gets at most 60 seconds. If it has not exited, it is killed before the
            ' assert so it cannot outlive the test.
            Dim closed As Boolean = launcher.WaitForExit(60000)
            If Not closed Then launcher.Kill()
            Assert.True(closed)
        End Using
        Assert.Equal(Built, File.ReadAllBytes(Installed))
        Assert.True(EndStarted("SSD Tweaker.exe"))
    End Sub

    <Fact>
    Public Sub RunPortableCopiesToTempStartsItAndCloses()
        Dim launcher As frmMain = OpenLauncher()
        Assert.Empty(MessagesShownBy(Sub() launcher.cmdRun.PerformClick()))
        Assert.Equal(Built, File.ReadAllBytes(TempCopy))
        Assert.True(EndStarted("SSD Tweaker.exe"))
        Assert.True(launcher.IsDisposed)
    End Sub

    <Fact>
    Public Sub UninstallRemovesTheProgramItsFolderAndTheShortcut()
        ' Calling Installer directly sets up an installation; it starts the program, which
        ' EndStarted ends without checking the result.
        OpenLauncher().Installer()
        EndStarted("SSD Tweaker.exe")
        Dim launcher As frmMain = OpenLauncher()
        Assert.Equal({"Removal Complete."}, MessagesShownBy(Sub() launcher.cmdUninstall.PerformClick()))
        Assert.False(Directory.Exists(Path.GetDirectoryName(Installed)))
        Assert.False(File.Exists(Shortcut))
    End Sub

    <Fact>
    Public Sub UninstallWithNothingInstalledReportsTheDeleteErrorFirst()
        Dim launcher As frmMain = OpenLauncher()
        Dim shown As List(Of String) = MessagesShownBy(Sub() launcher.cmdUninstall.PerformClick())
        Assert.Equal(2, shown.Count)
        ' With nothing installed, the delete fails first and its message starts with the path as
        ' written. The completion message still follows, so exactly two boxes appear.
        Assert.StartsWith("Error Deleting File: " & WrittenFolder & "SSD Tweaker.exe", shown(0))
        Assert.Equal("Removal Complete.", shown(1))
    End Sub

    <Fact>
    Public Sub CopyStreamToFileOfAMissingResourceShowsTheErrorAndReturnsFalse()
        Dim launcher As New frmMain
        Dim target As String = Path.GetTempFileName()
        Try
            ' copied starts True, so the later assert proves the method returned False and did not
            ' merely leave the default.
            Dim copied As Boolean = True
            Assert.Single(MessagesShownBy(Sub() copied = launcher.CopyStreamToFile("Missing.exe", target)))
            Assert.False(copied)
        Finally
            File.Delete(target)
            launcher.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FolderFromFileNameKeepsTheTrailingBackslashOrGivesEmpty()
        Using launcher As New frmMain
            ' The folder keeps its trailing backslash, so "C:\A\B.exe" gives "C:\A\". A name with
            ' no backslash gives an empty string.
            Assert.Equal("C:\A\", launcher.FolderFromFileName("C:\A\B.exe"))
            Assert.Equal("", launcher.FolderFromFileName("B.exe"))
        End Using
    End Sub

End Class
