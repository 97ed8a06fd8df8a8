''' <summary>
''' Entry point that runs the main window until it closes.
''' </summary>
Module Main

    Sub Main()
        Application.Run(New MainForm)
    End Sub

End Module
