' Defines four list controllers that differ only in the ReserveringLijstType they select. Each
' derives from ReserveringenLijstMetMemo, runs the base constructor, writes its type into the
' inherited _lijst field, and then calls Initialize.
Imports Garrofen.Dto.Enums
Imports Garrofen.Shared
Imports Garrofen.Dto.Dto.Reserveringen
Imports Garrofen.Business.Interfaces

Namespace Controllers
    ''' <summary>
    ''' Aankomstlijst klanten alle plaatsen
    ''' </summary>
    Public Class AankomstlijstGasten
        Inherits ReserveringenLijstMetMemo
        Public Sub New()
            MyBase.New()
            ' _lijst is set after MyBase.New() and before Initialize(), so any read of _lijst
            ' inside Initialize sees this list type.
            _lijst = ReserveringLijstType.AankomstlijstKlanten
            Initialize()
        End Sub
    End Class

    ''' <summary>
    ''' Vertreklijst klanten alle plaatsen
    ''' </summary>
    Public Class VertreklijstGasten
        Inherits ReserveringenLijstMetMemo
        Public Sub New()
            MyBase.New()
            _lijst = ReserveringLijstType.VertreklijstKlanten
            Initialize()
        End Sub
    End Class

    Public Class Aanwezigheidslijst
        Inherits ReserveringenLijstMetMemo
        Public Sub New()
            MyBase.New()
            _lijst = ReserveringLijstType.Aanwezigheidslijst
            Initialize()
        End Sub
    End Class

    Public Class ReserveringenAlle
        Inherits ReserveringenLijstMetMemo
        Public Sub New()
            MyBase.New()
            ' The same order applies here: the type must be in place before Initialize runs.
            _lijst = ReserveringLijstType.AlleReserveringen
            Initialize()
        End Sub
    End Class

End Namespace
