''' <summary>
''' Create, cancel, delete and save commands that an implementer carries out; none takes arguments.
''' </summary>
Public Interface IMaintenance

    Sub Create()
    Sub Cancel()
    Sub Delete()
    Sub Save()

End Interface
