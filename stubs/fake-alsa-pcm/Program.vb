' Stand-in for fake-alsa-pcm.exe, the process that forwards the phone's audio: it forwards
' nothing and runs until it is ended (by Kill.exe).
Module Program
    Sub Main()
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
