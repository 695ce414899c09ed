Imports System.Reflection

' The forms share one display, and each test cleans the files and processes of the last.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers

    ' Runs the action, closing each message box that it shows, and returns their texts.
    Function MessagesShownBy(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function

    ' The running processes whose command line names the file.
    Function ProcessesRunning(ByVal fileName As String) As List(Of Process)
        Dim found As New List(Of Process)
        For Each folder As String In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Integer.TryParse(Path.GetFileName(folder), id) Then
                Try
                    If File.ReadAllText(folder & "/cmdline").Contains(fileName) Then found.Add(Process.GetProcessById(id))
                Catch ex As Exception
                End Try
            End If
        Next
        Return found
    End Function

    ' Waits up to 20 seconds for a process of the file to start, ends it, and tells whether one ran.
    Function EndStarted(ByVal fileName As String) As Boolean
        For wait As Integer = 1 To 200
            Dim started As List(Of Process) = ProcessesRunning(fileName)
            If started.Count > 0 Then
                started.ForEach(Sub(p) p.Kill())
                Return True
            End If
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

End Module
