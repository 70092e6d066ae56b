Namespace My

    Partial Friend Class MyApplication

        ''' <summary>The program opens with Form1 as its one window.</summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.安卓投屏音频转发.Form1
        End Sub
    End Class
End Namespace
