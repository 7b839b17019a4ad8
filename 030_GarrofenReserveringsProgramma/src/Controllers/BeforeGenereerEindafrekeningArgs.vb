' Event arguments that pair the inherited Cancel flag with a FacturenZonderProvisie list of
' Reservering objects.
Imports System.ComponentModel
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class BeforeGenereerEindafrekeningArgs
        Inherits CancelEventArgs


        Public Property FacturenZonderProvisie As List(Of Reservering)

    End Class
End Namespace
