' Loads every accommodation that is not deleted and not marked as an object, once, and keeps the
' result in the shared varCache field guarded by varLock. FetchAll queries the selected columns
' through a UnitOfWork without tracking and copies each row into a new Accommodatie. It then has
' the Fill helpers add related data to those objects using the same open unit of work. Only after
' all helpers finish is the list wrapped in a BindingList and stored, so later calls return that
' same instance without touching the database.
Imports System.ComponentModel
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
Partial Public Class AccommodatieLijstController
    Inherits Observable(Of List(Of Accommodatie), ViewUpdateArgs)

#Region " Lists "

    ''' <summary>
    ''' Returns the cached list, building it on first use. Every caller gets the same BindingList
    ''' instance, so adding, removing or editing items through one caller's reference is visible to
    ''' all others that hold it.
    ''' </summary>
    Public Function FetchAll() As BindingList(Of Accommodatie)

        ' This unlocked check lets calls after the first return at once without taking the lock.
        If varCache Is Nothing Then
            SyncLock varLock
                ' The check is repeated inside the lock for callers that waited. For example, if
                ' two threads both find varCache empty, one loads while the other blocks on
                ' varLock. When the second thread enters, it now sees the filled cache and skips a
                ' second load.
                If varCache Is Nothing Then
                    ' The unit of work is disposed at End Using. So the projection query and every
                    ' Fill helper that takes uow must run inside this block.
                    Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        ' In Entity Framework, a LINQ to Entities query cannot construct a mapped
                        ' entity type directly. The columns are therefore projected into an
                        ' anonymous type and copied into Accommodatie objects below. Order By Naam
                        ' fixes the order in which items appear in the BindingList. A column left
                        ' out of this Select is not loaded and stays at its default value on the
                        ' copied objects.
                        Dim lijst = (From a In uow.Accommodatie.AsNoTracking
                                     Where a.IsDeleted = Nothing And a.IsObject = False
                                     Order By a.Naam
                                     Select New With {a.AanbetalingsBedrag, a.AanbetalingsPercentage, a.Aankomsttijd, a.AantalHuisdieren, a.AccommodationAvailability, a.Adres, a.AfrekenenUitPoule, a.ATLCode, a.ATLCommission, a.ATLPassword,
                                    a.ATLPriceCode, a.ATLPriceSyncType, a.ATLToeslag, a.ATLToeslagIsPercentage, a.ATLUsername, a.BtwTarief, a.ChannelManagerRateCode, a.Code, a.ColorHeader, a.CubilisId,
                                    a.DatumtijdLaatstGewijzigd, a.Eigenaar, a.ExludeFromReports, a.ExternID, a.GeoCode, a.Grootboekrekening, a.Guid, a.HcontrolEmail, a.HcontrolMargin,
                                    a.HcontrolPassword, a.HControlReceivedOn, a.HcontrolSecret, a.HControlSendOn, a.HotekCode, a.HuisdierenToegestaan, a.ICalCalendars, a.ID, a.IsDeleted, a.IsMaster, a.IsObject,
                                    a.KleurInPlanbord, a.LandID, a.LastLegionellaUpdate, a.LegionellaApiKey, a.LegionellaID, a.LegionellaLocationID, a.LinkedAccommodations, a.Locatie, a.MinAantalPersonen, a.Naam,
                                    a.OmzetEigenaarTonen, a.OnlineBeschikbaar, a.OnlineBoekenTotEnMet, a.Oppervlakte, a.OppervlakteBuiten, a.ParkID, a.PercentageVooruitBetalingen, a.Plaats, a.Postcode, a.PrijsPerPersoon,
                                    a.ReserveringGroepID, a.Slaapplaatsen, a.SpecificatieCode, a.SyncWithChannelManager, a.TorCode, a.TorPassword, a.TorPriceSyncType, a.TorToeslag, a.TorToeslagIsPercentage, a.TorType,
                                    a.TorUsername, a.UrlWebsite, a.Vertrektijd, a.VrijVeld1, a.VrijVeld2, a.VrijVeld3, a.VrijVeld4, a.VrijVeld5, a.WebhotelierCode
                                    }).ToList


                        ' Plain Accommodatie objects built here are not materialized by the
                        ' context, and AsNoTracking is used. So the unit of work holds no
                        ' reference to them, and changes made to cached items are not saved
                        ' through this uow.
                        Dim listAcco As New List(Of Accommodatie)
                        For Each accommodatie In lijst
                            ' Each property assigned below must also appear in the Select above. A
                            ' new column needs to be added in both places, or the anonymous type
                            ' will have no member to copy.
                            Dim obj As New Accommodatie
                            With obj
                                .AanbetalingsBedrag = accommodatie.AanbetalingsBedrag
                                .AanbetalingsPercentage = accommodatie.AanbetalingsPercentage
                                .Aankomsttijd = accommodatie.Aankomsttijd
                                .AantalHuisdieren = accommodatie.AantalHuisdieren
                                .AccommodationAvailability = accommodatie.AccommodationAvailability
                                .Adres = accommodatie.Adres
                                .AfrekenenUitPoule = accommodatie.AfrekenenUitPoule
                                .ATLCode = accommodatie.ATLCode
                                .ATLCommission = accommodatie.ATLCommission
                                .ATLPassword = accommodatie.ATLPassword
                                .ATLPriceCode = accommodatie.ATLPriceCode
                                .ATLPriceSyncType = accommodatie.ATLPriceSyncType
                                .ATLToeslag = accommodatie.ATLToeslag
                                .ATLToeslagIsPercentage = accommodatie.ATLToeslagIsPercentage
                                .ATLUsername = accommodatie.ATLUsername
                                .BtwTarief = accommodatie.BtwTarief
                                .ChannelManagerRateCode = accommodatie.ChannelManagerRateCode
                                .Code = accommodatie.Code
                                .ColorHeader = accommodatie.ColorHeader
                                .CubilisId = accommodatie.CubilisId
                                .DatumtijdLaatstGewijzigd = accommodatie.DatumtijdLaatstGewijzigd
                                .Eigenaar = accommodatie.Eigenaar
                                .ExludeFromReports = accommodatie.ExludeFromReports
                                .ExternID = accommodatie.ExternID
                                .GeoCode = accommodatie.GeoCode
                                .Grootboekrekening = accommodatie.Grootboekrekening
                                .Guid = accommodatie.Guid
                                .HotekCode = accommodatie.HotekCode
                                .HcontrolEmail = accommodatie.HcontrolEmail
                                .HcontrolMargin = accommodatie.HcontrolMargin
                                .HcontrolPassword = accommodatie.HcontrolPassword
                                .HControlReceivedOn = accommodatie.HControlReceivedOn
                                .HcontrolSecret = accommodatie.HcontrolSecret
                                .HControlSendOn = accommodatie.HControlSendOn
                                .HuisdierenToegestaan = accommodatie.HuisdierenToegestaan
                                .ICalCalendars = accommodatie.ICalCalendars
                                .ID = accommodatie.ID
                                .IsDeleted = accommodatie.IsDeleted
                                .IsMaster = accommodatie.IsMaster
                                .IsObject = accommodatie.IsObject
                                .KleurInPlanbord = accommodatie.KleurInPlanbord
                                .LandID = accommodatie.LandID
                                .LastLegionellaUpdate = accommodatie.LastLegionellaUpdate
                                .LegionellaApiKey = accommodatie.LegionellaApiKey
                                .LegionellaID = accommodatie.LegionellaID
                                .LegionellaLocationID = accommodatie.LegionellaLocationID
                                .LinkedAccommodations = accommodatie.LinkedAccommodations
                                .Locatie = accommodatie.Locatie
                                .MinAantalPersonen = accommodatie.MinAantalPersonen
                                .Naam = accommodatie.Naam
                                .OmzetEigenaarTonen = accommodatie.OmzetEigenaarTonen
                                .OnlineBeschikbaar = accommodatie.OnlineBeschikbaar
                                .OnlineBoekenTotEnMet = accommodatie.OnlineBoekenTotEnMet
                                .Oppervlakte = accommodatie.Oppervlakte
                                .OppervlakteBuiten = accommodatie.OppervlakteBuiten
                                .ParkID = accommodatie.ParkID
                                .PercentageVooruitBetalingen = accommodatie.PercentageVooruitBetalingen
                                .Plaats = accommodatie.Plaats
                                .Postcode = accommodatie.Postcode
                                .PrijsPerPersoon = accommodatie.PrijsPerPersoon
                                .ReserveringGroepID = accommodatie.ReserveringGroepID
                                .Slaapplaatsen = accommodatie.Slaapplaatsen
                                .SpecificatieCode = accommodatie.SpecificatieCode
                                .SyncWithChannelManager = accommodatie.SyncWithChannelManager
                                .TorCode = accommodatie.TorCode
                                .TorPassword = accommodatie.TorPassword
                                .TorPriceSyncType = accommodatie.TorPriceSyncType
                                .TorToeslag = accommodatie.TorToeslag
                                .TorToeslagIsPercentage = accommodatie.TorToeslagIsPercentage
                                .TorType = accommodatie.TorType
                                .TorUsername = accommodatie.TorUsername
                                .UrlWebsite = accommodatie.UrlWebsite
                                .Vertrektijd = accommodatie.Vertrektijd
                                .VrijVeld1 = accommodatie.VrijVeld1
                                .VrijVeld2 = accommodatie.VrijVeld2
                                .VrijVeld3 = accommodatie.VrijVeld3
                                .VrijVeld4 = accommodatie.VrijVeld4
                                .VrijVeld5 = accommodatie.VrijVeld5
                                .WebhotelierCode = accommodatie.WebhotelierCode
                            End With
                            ' Items are added in query order, so the list stays sorted by Naam.
                            listAcco.Add(obj)
                        Next

                        ' Call lookup actions to improve performance of filter.

                        FillChannelSettings(listAcco, uow)
                        ' Each helper receives the same fully copied list and the still-open uow.
                        ' All of them run before varCache is assigned, so the cached list already
                        ' holds their data when any caller first sees it.
                        FillReserveringGroep(listAcco, uow)
                        FillKlant(listAcco, uow)
                        FillKenmerken(listAcco, uow)
                        FillLand(listAcco, uow)
                        FillAankomstDagen(listAcco, uow)
                        FillBlokkering(listAcco, uow)
                        FillLaatsteOvernachting(listAcco, uow)
                        FillHoofdafbeelding(listAcco, uow)

                        ' BindingList(Of T) wraps the list passed to it rather than copying it, so
                        ' listAcco becomes the backing store of the cache. varCache is assigned
                        ' only after every Fill call has returned, so it is never set to a
                        ' half-populated list.
                        varCache = New BindingList(Of Accommodatie)(listAcco)

                    End Using
                End If
            End SyncLock
        End If

        ' On every call after the first, this returns the stored instance without querying again.
        Return varCache
    End Function


#End Region

End Class
End Namespace
