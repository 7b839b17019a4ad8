Namespace Koppeling
    ''' <summary>
    ''' Outcome of one exported or imported item in a bookkeeping sync (Sync.Status).
    ''' </summary>
    Public Enum ImportStatus
        Gelukt
        DeelsGelukt
        Mislukt
        Fout
        Waarschuwing
    End Enum
End Namespace
