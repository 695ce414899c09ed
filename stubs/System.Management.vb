' Stand-in for WMI (System.Management), whose queries Mono does not implement. Only what
' dialogTRIM.GetDriveSerialNumbers calls: Win32_DiskDrive answers one object per disk in
' /sys/block that has a device folder, with Model, FirmwareRevision and SerialNumber read
' from that folder's model, rev (or firmware_rev) and serial files, empty where it has none.

Imports System.IO

Namespace Global.System.Management

    Friend Class ManagementObjectSearcher
        Private ReadOnly QueryString As String

        Public Sub New(ByVal queryString As String)
            Me.QueryString = queryString
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            If Not QueryString.Trim().EndsWith(" Win32_DiskDrive", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Only Win32_DiskDrive is answered: " & QueryString)
            End If
            Dim disks As New List(Of ManagementObject)
            For Each disk As String In Directory.GetDirectories("/sys/block")
                Dim device As String = Path.Combine(disk, "device")
                If Directory.Exists(device) Then
                    Dim found As New ManagementObject
                    found.Properties("Model") = ReadDeviceFile(device, "model")
                    found.Properties("FirmwareRevision") = ReadDeviceFile(device, "rev", "firmware_rev")
                    found.Properties("SerialNumber") = ReadDeviceFile(device, "serial")
                    disks.Add(found)
                End If
            Next
            Return disks
        End Function

        Private Shared Function ReadDeviceFile(ByVal device As String, ByVal ParamArray names As String()) As String
            For Each name As String In names
                Dim file As String = Path.Combine(device, name)
                If System.IO.File.Exists(file) Then Return System.IO.File.ReadAllText(file).Trim()
            Next
            Return ""
        End Function
    End Class

    Friend Class ManagementObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class

End Namespace
