''' <summary>
''' The program's start: ViewDeleted needs the DVConfiguration read from app.config.
''' </summary>
Module Program

    Sub Main()
        Application.Run(New ViewDeleted(New DVConfiguration()))
    End Sub

End Module
