''' <summary>
''' Starts the program by running the DashBoard form as its main window.
''' </summary>
Module Program
    Sub Main()
        Application.Run(DashBoard)
    End Sub
End Module
