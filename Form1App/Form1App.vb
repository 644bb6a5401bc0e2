''' <summary>
''' The start of Form1, the plot upload window, which is a main window of its own.
''' </summary>
Module Form1App

    Sub Main()
        Application.Run(New WindowsApplication1.Form1)
    End Sub

End Module
