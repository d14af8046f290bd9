Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The program starts with Form1 as its main form; closing it ends the program.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CameraAxeRemote.Form1
        End Sub

    End Class

End Namespace
