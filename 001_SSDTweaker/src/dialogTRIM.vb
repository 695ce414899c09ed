' Shows facts about a chosen fixed drive, then on OK fills almost all of that drive's free space
' with one temporary file and deletes it. Load fills the drive list and selects the first entry,
' which raises the selection handler that rebuilds the report. All text goes through AddOutputText
' into one box. The drive is passed around as its first three characters, such as "C:\", and
' compared with "=", which Option Compare Text makes case-insensitive.
Option Compare Text

Imports System.Management
Imports System.IO

Public Class dialogTRIM

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Removes the prompt line so the progress lines follow the report without it.
        txtOutput.Text = Replace(txtOutput.Text, "Press OK to start the process.", "")
        MakeTRIMFile(Strings.Left(cboDriveList.Text, 3))
        Cancel_Button.Text = "Close"
        ' Disabling OK allows only one fill per opening of the dialog.
        OK_Button.Enabled = False
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboDriveList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDriveList.SelectedIndexChanged
        txtOutput.Clear()
        GetDriveSerialNumbers()
        DetectWindowsVersion()
        DetectAHCI()
        AddOutputText("")
        AddOutputText("Drive Free Space: " & GetFreeSpace(Strings.Left(cboDriveList.Text, 3)) & "MB")
        AddOutputText("Drive Total Space: " & GetTotalSpace(Strings.Left(cboDriveList.Text, 3)) & "GB")
        AddOutputText("")
        AddOutputText("Press OK to start the process.")
    End Sub

    Sub AddOutputText(ByVal OutputText As String)
        ' In VB, an empty Text compares equal to Nothing, so the first line gets no leading
        ' newline.
        If txtOutput.Text = Nothing Then
            txtOutput.Text = OutputText
        Else
            txtOutput.Text = txtOutput.Text & vbNewLine & OutputText
        End If
    End Sub

    Sub MakeTRIMFile(ByVal DriveLetter As String)

        Dim TRIMFile As String = DriveLetter & "TRIM_Fill.tmp"

        'Delete file if exists (from error)
        Try
            ' FileMode.CreateNew throws if the file exists, so a file left by an earlier failed
            ' run is removed first.
            If File.Exists(TRIMFile) Then File.Delete(TRIMFile)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        AddOutputText("")
        AddOutputText("Processing TRIM Data....(" & GetFreeSpace(DriveLetter) & "MB)")

        'Create Text
        Try
            AddOutputText("Writing TRIM Data....")
            Using FS As New FileStream(TRIMFile, FileMode.CreateNew)
                ' Free space is read again here. Seeking past the end and writing one byte sets
                ' the file length, so 10,000 MB gives 10,000*1024*1024+1 bytes.
                FS.Seek(GetFreeSpace(DriveLetter) * 1024 * 1024, SeekOrigin.Begin)
                FS.WriteByte(0)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'sleep
        System.Threading.Thread.Sleep(1000)

        'Delete Text
        Try
            AddOutputText("Freeing TRIM Data....")
            ' If the file is missing, the method returns before any success lines are printed.
            If File.Exists(TRIMFile) Then File.Delete(TRIMFile) Else MsgBox("Error Finding TRIM File: " & TRIMFile) : Exit Sub
            AddOutputText("Freeing Successful....")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        AddOutputText("")
        AddOutputText("TRIM Data has been reset.")
        AddOutputText("")
        AddOutputText("Windows may slowdown for the next few minutes.")
        AddOutputText("Please leave the computer idle for 5-10min.")
        AddOutputText("You can close this window while you wait.")

    End Sub

    Public Function GetFreeSpace(ByVal DriveLetter As String) As Long
        For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives
            If drive.RootDirectory.ToString = DriveLetter And drive.IsReady = True Then
                ' Decimal rounding to whole MB, then 20 MB is subtracted. For example,
                ' 10,506,731,520 bytes is 10,020 MB, which gives 10,000. If no ready drive
                ' matches, the function returns 0.
                GetFreeSpace = Math.Round(CDec(drive.AvailableFreeSpace / 1024 / 1024), 0) - 20 'We remove 20MB so we don't fill up drive 100%
            End If
        Next
    End Function

    Public Function GetTotalSpace(ByVal DriveLetter As String) As Long
        For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives
            If drive.RootDirectory.ToString = DriveLetter And drive.IsReady = True Then
                ' For example, 256,060,514,304 bytes is 238.47 GB, which rounds to 238.
                GetTotalSpace = Math.Round(CDec(drive.TotalSize / 1024 / 1024 / 1024), 0)
            End If
        Next
    End Function

    Sub FillDriveList()
        cboDriveList.Items.Clear()
        For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives
            If drive.IsReady = True And drive.DriveType = IO.DriveType.Fixed Then
                Dim sDriveSize As String = GetTotalSpace(drive.RootDirectory.ToString) & "GB"
                ' Each entry starts with the root directory, so Left(Text, 3) in the handlers gets
                ' it back.
                cboDriveList.Items.Add(drive.RootDirectory.ToString & " - " & drive.VolumeLabel & " (" & sDriveSize & ") =  - " & drive.DriveFormat)
            End If
        Next
    End Sub

    Private Sub dialogTRIM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FillDriveList()
            ' Setting SelectedIndex raises SelectedIndexChanged. An empty list throws here and the
            ' catch hides it.
            cboDriveList.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    Public Sub DetectAHCI()

        Dim reg As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine
        Dim ahci As String

        Try

            With reg
                Using key As Microsoft.Win32.RegistryKey = .OpenSubKey("SYSTEM\CurrentControlSet\services\msahci")
                    ' "5" is the default when the Start value is missing, and only "0" counts as
                    ' AHCI. A missing subkey leaves key as Nothing, and the resulting exception is
                    ' caught with no message.
                    ahci = key.GetValue("Start", "5").ToString
                End Using
                If ahci = "0" Then
                    AddOutputText("AHCI Detected. OK")
                Else
                    AddOutputText("AHCI Not Detected. ERROR")
                    AddOutputText("This Function may not work with your drivers.")
                    AddOutputText("Refer to Help for More info.")
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    Public Sub DetectWindowsVersion()
        ' OSVersion begins with major.minor, so "6.1.7601…" becomes "6.1".
        Dim osversion As String = Strings.Left(My.Computer.Info.OSVersion, 3)
        If osversion = "6.1" Then
            AddOutputText("Windows 7 Detected. OK")
        Else
            AddOutputText("Windows 7 Not Detectded. ERROR")
            AddOutputText("This function may not work with your operating system, but your drive may support Garbage Collection still")
        End If
    End Sub

    Public Sub GetDriveSerialNumbers()
        AddOutputText("Device Info:")
        Try
            With New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
                For Each Result As ManagementObject In .Get
                    ' Every disk from the WMI query is listed, not only the one behind the
                    ' selected volume.
                    AddOutputText(Result("Model") & " FW:" & Result("FirmwareRevision") & " SN:" & Result("SerialNumber"))
                    AddOutputText("")
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

End Class
