Module Program

    ' Runs the default instance of Form1: the one the modules write into through Form1.List1.
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(Form1)
    End Sub

End Module
