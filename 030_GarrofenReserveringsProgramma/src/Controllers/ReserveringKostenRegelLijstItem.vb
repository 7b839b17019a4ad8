' Holds one extra-cost line of a reservation list, linked by the ExtraKosten ID. Group and code
' are not stored on the item. Each read looks them up in the list from KostenLijstController, so
' they follow the current cost list. Values assigned to those two properties are discarded.
Imports Garrofen.Data.Models

Namespace Controllers
Public Class ReserveringKostenRegelLijstItem
    Inherits ReserveringBaseItem

    ''' <summary>
    ''' This is nullable, so Nothing can stand for a line without a first accommodation.
    ''' </summary>
    Public Property EersteAccommodatie As Integer?
    Public Property EersteAccommodatieNaam As String

    Public Property ExtraKosten As Integer
    Public Property ExtraKostenOmschrijving As String
    Public Property TotaalInclusief As Decimal
    Public Property TotaalExclusief As Decimal

    Public Property ExtraKostenGroep As String
        Get
            ' Each read fetches the whole list and scans it for the first matching ID. If
            ' ExtraKosten is 7 and no entry has ID 7, the lookup yields Nothing.
            Dim extraKosten123 = KostenLijstController.InstanceGet().FetchAll().FirstOrDefault(Function(x) x.ID = Me.ExtraKosten)
            If extraKosten123 Is Nothing Then
                ' An unmatched ID returns the Verwijderd1 resource text instead of an empty group.
                Return My.Resources.ControllerStrings.Verwijderd1
            Else
                Return extraKosten123.Group
            End If
        End Get
        Set(value As String)

        End Set
    End Property

    ''' <summary>
    ''' This uses the same lookup as ExtraKostenGroep, so an unmatched ID gives the same Verwijderd1
    ''' text for the code.
    ''' </summary>
    Public Property ExtraKostenCode As String
        Get
            Dim extraKosten123 = KostenLijstController.InstanceGet().FetchAll().FirstOrDefault(Function(x) x.ID = Me.ExtraKosten)
            If extraKosten123 Is Nothing Then
                Return My.Resources.ControllerStrings.Verwijderd1
            Else
                Return extraKosten123.Code
            End If
        End Get
        Set(value As String)

        End Set
    End Property

    Public Property CatCodes As String
    Public Property CancellationReason As String
End Class
End Namespace
