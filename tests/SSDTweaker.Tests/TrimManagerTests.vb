Imports System.ComponentModel
Imports Microsoft.Win32

Public Class TrimManagerTests

    ''' <summary>
    ''' These are the last seven output lines of a successful run, joined with vbNewLine by the two
    ''' tests that check the end of the output.
    ''' </summary>
    Private Shared ReadOnly Closing As String() = {"Freeing Successful....", "", "TRIM Data has been reset.", "",
        "Windows may slowdown for the next few minutes.", "Please leave the computer idle for 5-10min.", "You can close this window while you wait."}

    <Fact>
    Public Sub ReportOnLoadListsTheFixedDriveThenItsSectionsInOrder()
        Using dialog As New dialogTRIM
            dialog.Show()
            ' Showing the dialog fills the drive list and selects the root drive.
            Assert.StartsWith("/ - ", dialog.cboDriveList.Text)
            ' Empty entries are kept so the blank separator lines count when indexes are compared.
            Dim lines As List(Of String) = dialog.txtOutput.Text.Split({vbNewLine}, StringSplitOptions.None).ToList()
            Dim windows As Integer = lines.FindIndex(Function(l) l.StartsWith("Windows 7 "))
            Dim free As Integer = lines.FindIndex(Function(l) l.StartsWith("Drive Free Space: "))
            Assert.Equal("Device Info:", lines(0))
            ' The Windows line comes after "Device Info:" and at least two lines before the free
            ' space line; for example, with the free space line at 5 it may be at 1 to 3.
            Assert.InRange(windows, 1, free - 2)
            Assert.StartsWith("Drive Total Space: ", lines(free + 1))
            Assert.Equal({"", "Press OK to start the process."}, lines.Skip(free + 2))
        End Using
    End Sub

    ''' <summary>
    ''' Each call uses a new dialog that is never shown, so the output holds only what DetectAHCI
    ''' writes.
    ''' </summary>
    Private Shared Function AhciReport() As String
        Using dialog As New dialogTRIM
            dialog.DetectAHCI()
            Return dialog.txtOutput.Text
        End Using
    End Function

    <Fact>
    Public Sub AhciLinesFollowTheStartValueAndNoKeyPrintsNothing()
        Dim key As String = "SYSTEM\CurrentControlSet\services\msahci"
        Dim made As String = key
        ' This finds the highest key on the path that does not exist yet, so the Finally block
        ' deletes only what this test creates. If SYSTEM\CurrentControlSet exists but services
        ' does not, the services key is removed; if all three exist, only msahci is removed.
        For Each parent As String In {"SYSTEM", "SYSTEM\CurrentControlSet", "SYSTEM\CurrentControlSet\services"}
            If Registry.LocalMachine.OpenSubKey(parent) Is Nothing Then
                made = parent
                Exit For
            End If
        Next
        Try
            Assert.Equal("", AhciReport())
            Registry.LocalMachine.CreateSubKey(key).SetValue("Start", 0)
            ' A Start value of 0 counts as AHCI, and 3 gives the three-line warning.
            Assert.Equal("AHCI Detected. OK", AhciReport())
            Registry.LocalMachine.CreateSubKey(key).SetValue("Start", 3)
            Assert.Equal(String.Join(vbNewLine, "AHCI Not Detected. ERROR", "This Function may not work with your drivers.", "Refer to Help for More info."), AhciReport())
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(made, False)
        End Try
    End Sub

    <Fact>
    Public Sub SpaceOfTheRootAndOfARootThatIsNotThere()
        Dim root As New DriveInfo("/")
        Using dialog As New dialogTRIM
            ' Free space comes back in MB less about 20. With 10000 MB available the expected
            ' range is 9978 to 9982, which allows for rounding and for small changes between the
            ' two readings.
            Assert.InRange(dialog.GetFreeSpace("/"), root.AvailableFreeSpace \ 1048576 - 22, root.AvailableFreeSpace \ 1048576 - 18)
            ' Total space comes back in whole GB, rounded.
            Assert.Equal(CLng(Math.Round(root.TotalSize / 1073741824)), dialog.GetTotalSpace("/"))
            ' A root that is not there gives 0 for both values, with no exception.
            Assert.Equal(0L, dialog.GetFreeSpace("Q:\"))
            Assert.Equal(0L, dialog.GetTotalSpace("Q:\"))
        End Using
    End Sub

    <Fact>
    Public Sub MakeTrimFileFillsTheFreeSpaceLess20MBThenFreesIt()
        Using dialog As New dialogTRIM
            ' This is the size the fill file should reach, in bytes; the assert allows 4 MB either
            ' way for space that changes while the file is written.
            Dim expected As Long = dialog.GetFreeSpace("/") * 1048576 + 1
            Dim largest As Long = 0
            Dim watching As Boolean = True
            ' The fill file is deleted before MakeTRIMFile returns, so this thread polls every 20
            ' ms and keeps the largest size it sees.
            Dim watcher As New Threading.Thread(Sub()
                                                   While watching
                                                       If File.Exists("/TRIM_Fill.tmp") Then largest = Math.Max(largest, New FileInfo("/TRIM_Fill.tmp").Length)
                                                       Threading.Thread.Sleep(20)
                                                   End While
                                               End Sub)
            watcher.Start()
            Dim shown As List(Of String) = MessagesShownBy(Sub() dialog.MakeTRIMFile("/"))
            ' The watcher is stopped and joined before largest is read, so its last write is seen.
            watching = False
            watcher.Join()
            Assert.Empty(shown)
            Assert.InRange(largest, expected - 4194304, expected + 4194304)
            Assert.False(File.Exists("/TRIM_Fill.tmp"))
            Assert.EndsWith(String.Join(vbNewLine, {"Writing TRIM Data....", "Freeing TRIM Data...."}.Concat(Closing)), dialog.txtOutput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MakeTrimFileWhereTheFileCannotBeMadeShowsBothErrorsAndNoSuccess()
        Using dialog As New dialogTRIM
            ' In a folder that does not exist the file cannot be made, so two message boxes
            ' appear; the second names the path. The output stops at the freeing step, without the
            ' closing lines.
            Dim shown As List(Of String) = MessagesShownBy(Sub() dialog.MakeTRIMFile("/no-such-folder/"))
            Assert.Equal(2, shown.Count)
            Assert.Equal("Error Finding TRIM File: /no-such-folder/TRIM_Fill.tmp", shown(1))
            Assert.EndsWith("Freeing TRIM Data....", dialog.txtOutput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OkRunsOnTheChosenDriveThenOffersCloseAndDisablesOk()
        Using dialog As New dialogTRIM
            dialog.Show()
            ' OK runs on the drive chosen at load with no message boxes. It replaces the prompt
            ' with the run's output, then turns Cancel into Close and disables OK.
            Assert.Empty(MessagesShownBy(Sub() dialog.OK_Button.PerformClick()))
            Assert.DoesNotContain("Press OK to start the process.", dialog.txtOutput.Text)
            Assert.EndsWith(String.Join(vbNewLine, Closing), dialog.txtOutput.Text)
            Assert.Equal("Close", dialog.Cancel_Button.Text)
            Assert.False(dialog.OK_Button.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesTheDialogWithCancel()
        Dim dialog As New dialogTRIM
        dialog.Show()
        ' Closing a form shown modelessly also disposes it, which the second assert checks.
        dialog.Cancel_Button.PerformClick()
        Assert.Equal(DialogResult.Cancel, dialog.DialogResult)
        Assert.True(dialog.IsDisposed)
    End Sub

    <Fact>
    Public Sub OfferShowsItsThanksAndCancelClosesWithCancel()
        Dim offer As New WarezOffer
        offer.Show()
        ' The label shows the text stored in the form's resources.
        Assert.Equal(New ComponentResourceManager(GetType(WarezOffer)).GetString("lblThanks.Text"), offer.lblThanks.Text)
        Assert.StartsWith("Thank you for using SSD Tweaker.", offer.lblThanks.Text)
        offer.Cancel_Button.PerformClick()
        Assert.Equal(DialogResult.Cancel, offer.DialogResult)
        Assert.True(offer.IsDisposed)
    End Sub

End Class
