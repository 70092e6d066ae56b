' Stand-in for Kill.exe, which ends forwarding: it ends every running process started from
' fake-alsa-pcm.exe.
Module Program
    Sub Main()
        For Each proc As Process In Process.GetProcesses()
            Try
                If IO.Path.GetFileName(proc.MainModule.FileName) = "fake-alsa-pcm.exe" Then
                    proc.Kill()
                End If
            Catch ex As Exception
                ' A process that ended meanwhile or can't be read is not the forwarding process.
            End Try
        Next
    End Sub
End Module
