''' <summary>A method that takes nothing and returns nothing, run on the UI thread through Invoke.</summary>
Public Delegate Sub VoidCallback()

Public Module ProcessCheck

    ''' <summary>
    ''' True while a process started from the executable file exeFileName (such as
    ''' "fake-alsa-pcm.exe") runs.
    ''' </summary>
    Public Function CheckApplicationIsRun(ByVal exeFileName As String) As Boolean
        For Each proc As Process In Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(exeFileName))
            Try
                If String.Equals(proc.MainModule.ModuleName, exeFileName, StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            Catch ex As InvalidOperationException
                ' The process ended meanwhile: it no longer runs.
            Catch ex As ComponentModel.Win32Exception
                ' Its module can't be read: it is not the one looked for.
            End Try
        Next
        Return False
    End Function
End Module
