' Recalculates VAT on the lines of a batch of reservations. The batch is chosen by status, by
' inclusive arrival and departure date ranges and by an inclusive reservation number range. A
' first unit of work gathers the matching reservation IDs. It rejects the whole batch if any of
' them is already in a final settlement or in a collective invoice. Each remaining reservation is
' then loaded into its own controller. It is rewritten and saved only when HeeftExtraKosten
' reports true for at least one id in accIds.
#Region " Imports "

Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.InstellingTypeInfo
Imports Garrofen.Data
Imports Garrofen.Data.Mail
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.BusinessInfo
Imports Garrofen.Data.Models.GuestInfo
Imports Garrofen.Data.Models.PropertyInfo
Imports Garrofen.Data.Models.Validation
Imports Garrofen.Data.Utils
Imports Garrofen.Dto
Imports Garrofen.Shared
Imports Garrofen.Shared.Enumerations
Imports Garrofen.Shared.Extensions
Imports Garrofen.Shared.Validation
Imports WordsInfo

Imports ServiceStack.Client


#End Region

Namespace Controllers

Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)

#Region " Methods "

    Public Shared Sub BtwInReserveringenHerberekenen(statussen As List(Of ReserveringStatus), aankomstVanaf As Date, aankomstTotEnMet As Date, vertrekVanaf As Date, vertrekTotEnMet As Date, reserveringsnummerVanaf As Integer, reserveringsnummerTotEnMet As Integer, accIds As List(Of Integer))
        ' An empty status list throws before any database access, because the Contains filter
        ' would otherwise match nothing.
        If Not statussen.Any Then
            Throw New Exception(My.Resources.ControllerStrings.GeenReserveringsstatussenGekozen)
        End If

        Dim teLockenReserveringen As List(Of Integer)
        Using context As New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' The join with ReserveringRegel keeps only reservations that have lines, and it
            ' yields one row per line, so Distinct is needed. For example, a reservation with
            ' three lines appears three times before Distinct and once after. Dates are compared
            ' without their time part.
            teLockenReserveringen = (From r In context.Reservering.IncludeOptimizedByPath("ReserveringRegel")
                                         Join rr In context.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                                         Where (statussen.Contains(r.Status) And
                                         r.IsDeleted Is Nothing And
                                        DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date And
                                        DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date And
                                        DbFunctions.TruncateTime(r.Vertrekdatum) >= vertrekVanaf.Date And
                                        DbFunctions.TruncateTime(r.Vertrekdatum) <= vertrekTotEnMet.Date And
                                        (r.Reserveringnummer >= reserveringsnummerVanaf) And
                                        (r.Reserveringnummer <= reserveringsnummerTotEnMet)) Select r.ID).Distinct().ToList()



            'Controleer of de reserveringen die we met z'n allen willen verwerken niet al verwerkt zijn
            If context.Reservering.AsNoTracking.Where(Function(r) teLockenReserveringen.Contains(r.ID) AndAlso r.VerwerktInEindafrekening > 0).Select(Function(r) r).Any Then
                ' Both checks run before any reservation is changed, so one already processed
                ' reservation aborts the batch with nothing written.
                Throw New Exception(My.Resources.ControllerStrings.ErZittenReserveringenInDeSelectieDieAlZijn)
            End If

            'Controleer of de facturen die verwerkt willen worden niet al in een verzamelfactuur zitten
            If context.Reservering.AsNoTracking.Where(Function(r) teLockenReserveringen.Contains(r.ID) AndAlso r.VerzamelFactuurID > 0).Select(Function(r) r).Any Then
                Throw New Exception(My.Resources.ControllerStrings.ErZittenFacturenInDieVerwerktZijnInEenVerz)
            End If

        End Using

        ' Holds each line's original Lock flag so it can be put back after the VAT change.
        Dim isLocked As Boolean

        For Each resID As Integer In teLockenReserveringen
            Using edit As New ReserveringBeheerController
                edit.Read(resID)

                ' With an empty accIds list this is never true, so no reservation is touched.
                If accIds.Any(Function(a) edit.HeeftExtraKosten(a)) Then

                    For i As Integer = 0 To edit.Reservering.ReserveringRegel.Count - 1

                        isLocked = edit.Reservering.ReserveringRegel(i).Lock
                        ' The Lock flag is cleared only around the VAT change and restored
                        ' afterwards, even for lines whose VAT is left as it is.
                        edit.Reservering.ReserveringRegel(i).Lock = False
                        If edit.Reservering.ReserveringRegel(i).Extrakosten.HasValue Then
                            ' Extra cost lines take the rate of their cost definition.
                            ' Accommodation lines use the accommodation's own rate or, if it has
                            ' none, the accommodation rate from the settings. Lines with neither
                            ' are left unchanged.
                            Dim kost As ExtraKosten = KostenLijstController.InstanceGet().GetKostenById(edit.Reservering.ReserveringRegel(i).Extrakosten.Value, Nothing)
                            edit.WijzigBtw(i, kost.BtwPercentage)
                        ElseIf edit.Reservering.ReserveringRegel(i).Accommodatie.HasValue Then
                            Dim acc As Accommodatie = AccommodatieLijstController.InstanceGet().GetById(edit.Reservering.ReserveringRegel(i).Accommodatie.Value, Nothing)
                            If acc.BtwTarief.HasValue Then
                                edit.WijzigBtw(i, acc.BtwTarief.Value)
                            Else
                                edit.WijzigBtw(i, InstellingenBeheerController.InstanceGet().GetObservableObject().BtwPercentageAccommodaties)
                            End If

                        End If
                        edit.Reservering.ReserveringRegel(i).Lock = isLocked
                    Next
                    ' Each reservation is saved on its own after all its lines are rewritten. If a
                    ' later reservation fails, those saved before it stay updated.
                    edit.Update(UpdateCheckAction.ThrowException, False, True, False)
                End If
            End Using
        Next
    End Sub

#End Region

End Class

End Namespace
