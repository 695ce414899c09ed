' Sets up a form that carries a program as an embedded resource. The form can run that program
' from the temp folder, install it under Program Files with an optional desktop shortcut, or
' remove it. The load handler fills the path and name fields that every other method uses, so it
' must run before any button does. CopyStreamToFile is the one route by which the embedded bytes
' reach disk; both running and installing go through it and stop if it returns False. Errors are
' shown as message boxes through ErrorManager rather than thrown.
Imports System.IO
Imports System.Reflection


Public Class frmMain

    ''' <summary>
    ''' These four fields stay empty until the form loads. The path ends with a backslash, so the
    ''' file name is joined to it without a separator.
    ''' </summary>
    Dim SoftwareVersion As String
    Dim SoftwareInstallToFileName As String
    Dim SoftwareInstallToFilePath As String
    Dim SoftwareInstallEmbededFile As String

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SoftwareVersion = "v1.9.1"
        SoftwareInstallToFilePath = FileIO.SpecialDirectories.ProgramFiles & "\Mimetro.com\SSD Tweaker\"
        SoftwareInstallToFileName = "SSD Tweaker.exe"
        SoftwareInstallEmbededFile = "SSD Tweaker.exe"

        CheckIfAlreadyInstalled()

        ' Command() returns the raw argument text. IndexOf is a case-sensitive substring test, so
        ' "/install" anywhere, even inside a longer argument, starts the install while the form is
        ' still loading.
        If Command().IndexOf("/install") <> -1 Then
            Installer()
        End If


    End Sub


    ''' <summary>
    ''' The label depends only on whether the target file exists; versions are not compared.
    ''' </summary>
    Public Sub CheckIfAlreadyInstalled()
        If File.Exists(SoftwareInstallToFilePath & SoftwareInstallToFileName) Then
            cmdInstall.Text = "Update SSD Tweaker to " & SoftwareVersion
        Else
            cmdInstall.Text = "Install SSD Tweaker " & SoftwareVersion
        End If
    End Sub


    ''' <summary>
    ''' On failure it shows the error and returns False, which makes Installer skip launching the
    ''' program.
    ''' </summary>
    Public Function CreateShortCutOnDesktop(ByVal FileNameAndPath As String) As Boolean

        Try
            Dim DesktopPath As String = FileIO.SpecialDirectories.Desktop

            Dim objShell As New IWshRuntimeLibrary.WshShellClass
            Dim objShortCut As IWshRuntimeLibrary.IWshShortcut

            objShortCut = CType(objShell.CreateShortcut(DesktopPath & "\SSD Tweaker.lnk"), IWshRuntimeLibrary.IWshShortcut)
            With objShortCut
                .TargetPath = FileNameAndPath
                .WindowStyle = 1
                .Description = "Run SSD Tweaker for Windows"
                .WorkingDirectory = FolderFromFileName(FileNameAndPath)
                ' ", 0" selects the first icon in the target file.
                .IconLocation = FileNameAndPath & ", 0"
                .Save()
            End With
            Return True

        Catch ex As Exception
            ErrorManager(ex.Message, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' A missing resource makes GetManifestResourceStream return Nothing, so the first use throws
    ''' and the function returns False after showing the error. FileMode.Create overwrites an
    ''' existing file of the same name.
    ''' </summary>
    Public Function CopyStreamToFile(ByVal StreamName As String, ByVal FileName As String) As Boolean

        Try
            'Read Stream
            ' The manifest name is the root namespace plus the file name, so the embedded file
            ' must be named "SSD Tweaker.exe" within this project.
            Using resourceStream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("SSDTweaker.Launcher." & StreamName)


                'CopyIt
                Using fs As New FileStream(FileName, FileMode.Create)

                    ' Copies one byte per pass for exactly Length bytes.
                    For i As Long = 1 To resourceStream.Length
                        fs.WriteByte(CType(resourceStream.ReadByte(), Byte))
                    Next

                End Using
            End Using
            Return True


        Catch ex As Exception
            ErrorManager(ex.Message, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Keeps the path up to and including the last backslash. For "C:\A\b.exe" the index is 4, plus
    ''' 1 gives 5, and Substring yields "C:\A\". With no backslash, -1 plus 1 gives 0 and an empty
    ''' string.
    ''' </summary>
    Public Function FolderFromFileName(ByVal FileFullPath As String) As String

        Dim i As Integer = FileFullPath.LastIndexOfAny(CType("\", Char()))
        i = i + 1

        Return FileFullPath.Substring(0, i)

    End Function


    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click

        'Create Tempry File
        Dim FullTempFile As String = FileIO.SpecialDirectories.Temp & "\" & SoftwareInstallToFileName

        ' The program is extracted again on every run, replacing any earlier temp copy.
        If Not CopyStreamToFile(SoftwareInstallEmbededFile, FullTempFile) Then Exit Sub
        Try
            Dim startprog As New Process
            With startprog
                .StartInfo.FileName = FullTempFile
                .Start()
            End With

            ' The form closes only if Start succeeded. Failures are shown and leave the form
            ' open.
            Me.Close()

        Catch ex As Exception
            ErrorManager(ex.Message, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Each link handler passes a web address to Process.Start, which opens it in the default
    ''' browser.
    ''' </summary>
    Private Sub lnkHomePage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHomePage.LinkClicked
        Process.Start("http://www.mimetro.com")
    End Sub

    Private Sub lnkChangeLog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkChangeLog.LinkClicked
        Process.Start("http://mimetro.com/Downloads.aspx?Name=SSD%20Tweaker_ChangeLog")
    End Sub

    Private Sub cmdCheckForUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckForUpdate.Click
        Process.Start("http://mimetro.com/Downloads.aspx?Name=SSD%20Tweaker")
    End Sub

    Private Sub cmdInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        Installer()
    End Sub

    Public Sub Installer()

        'Create Directory if not exists
        Try
            ' A failure here is shown but does not stop the install; the copy below then fails and
            ' ends it.
            Directory.CreateDirectory(SoftwareInstallToFilePath)
        Catch ex As Exception
            ErrorManager(ex.Message, MessageBoxIcon.Error)
        End Try

        'Copy File
        If Not CopyStreamToFile(SoftwareInstallEmbededFile, SoftwareInstallToFilePath & SoftwareInstallToFileName) Then
            Exit Sub
        End If

        'Create Shortcut
        If chkDesktopIcon.Checked Then
            If CreateShortCutOnDesktop(SoftwareInstallToFilePath & SoftwareInstallToFileName) Then
                Dim startprog As New Process
                With startprog
                    .StartInfo.FileName = SoftwareInstallToFilePath & SoftwareInstallToFileName
                    .Start()
                End With

            End If
            Me.Close()

        Else
            MessageBox.Show("Installed", "SSD Tweaker Launcher", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Public Sub ErrorManager(ByVal ErrorDesc As String, ByVal ErrorType As MessageBoxIcon)
        MessageBox.Show(ErrorDesc, "SSD Tweaker Launcher", MessageBoxButtons.OK, ErrorType)
    End Sub

    Private Sub lnkBugReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBugReport.LinkClicked
        Process.Start("http://mimetro.com/Contact.aspx")
    End Sub

    Private Sub cmdUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUninstall.Click

        Try
            ' Mono's File.Delete does not throw for a missing folder, as the .NET Framework does.
            If Not Directory.Exists(SoftwareInstallToFilePath) Then Throw New DirectoryNotFoundException(SoftwareInstallToFilePath)
            ' A failed delete, such as when the program is running, gets one message, and the
            ' steps below still run.
            File.Delete(SoftwareInstallToFilePath & SoftwareInstallToFileName)
        Catch ex As Exception
            ErrorManager("Error Deleting File: " & SoftwareInstallToFilePath & SoftwareInstallToFileName & vbCrLf & "Please make sure this program is not running or restart your computer and try again.", MessageBoxIcon.Information)
        End Try

        Try
            ' Without recursion this removes only an empty folder; errors are ignored so that the
            ' shortcut is still removed.
            Directory.Delete(SoftwareInstallToFilePath)
        Catch ex As Exception
        End Try

        Try
            File.Delete(FileIO.SpecialDirectories.Desktop & "\SSD Tweaker.lnk")
        Catch ex As Exception
        End Try

        ' Completion is reported only when the file is really gone.
        If Not File.Exists(SoftwareInstallToFilePath & SoftwareInstallToFileName) Then ErrorManager("Removal Complete.", MessageBoxIcon.Information)

    End Sub
End Class
