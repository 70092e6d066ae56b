' Stand-in for the command-line tool that talks to the phone: it prints one line with its own
' file name and the arguments it was given, so each run shows in Form1's log.
Module Program
    Sub Main(ByVal args As String())
        Console.WriteLine(IO.Path.GetFileName(Environment.ProcessPath) & " " & String.Join(" ", args))
    End Sub
End Module
