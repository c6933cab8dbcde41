''' <summary>
''' Declares settings load and save routines whose bodies are empty.
''' </summary>
Module ModSettings

    Public Sub LoadSettings()
    End Sub

    Public Sub SaveSettings()
    End Sub

End Module
