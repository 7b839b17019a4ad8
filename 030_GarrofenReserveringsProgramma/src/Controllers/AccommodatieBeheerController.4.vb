' Handles edits from the accommodation management screens. Each public method writes one entered
' value into the accommodation held by the controller (Accommomodatie) or into one of its child
' collections. It then calls Notify with a ViewUpdateArgs that carries a change name and the new
' value, so observers can refresh. Final settlement lines are the exception: after a cost code,
' date, inclusive price or commission percentage changes, they run through SetBtwPercentage. That
' method reads VAT tariffs, cost codes and settings from other controllers and recomputes the
' exclusive price and commission amounts. Child rows for costs, per-country texts, features and
' discount years are created on demand, and many setters act only when an accommodation is loaded.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports System.Data.Entity
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared.CoreExtensions
Imports Garrofen.Models

Namespace Controllers
    Partial Public Class AccommodatieBeheerController
        Inherits Observable(Of Global.Garrofen.Data.Models.Accommodatie, ViewUpdateArgs)
        Implements IDisposable


#Region "PropertyChanges"
#Region "Eindafrekening"

        ''' <summary>
        ''' Zet btw percentage van de accommodatie eigenaar regel
        ''' </summary>
        Private Function SetBtwPercentage(ByVal regel As AccommodatieEigenaarRegel) As AccommodatieEigenaarRegel
            ' Recomputes the line in place and returns the same object; the callers below ignore
            ' the return value and rely on the mutation. The settings object supplies the default
            ' accommodation tariff, the separate commission tariff and the two switches that
            ' choose one of the four commission formulas further down.
            Dim instellingen = InstellingenBeheerController.InstanceGet.GetObservableObject()
            Dim btwTarief As BtwPercentage
            ' The VAT rate follows the line's cost code when it has one, using that cost's
            ' BtwPercentage. Without a code it uses the accommodation tariff set in the
            ' settings. Either way, only tariffs valid on regel.Datum are
            ' candidates, so moving the date can change the rate.
            If regel.ExtraKosten.HasValue Then
                ' The line's ExtraKosten id is resolved to a cost definition; that definition's
                ' BtwPercentage holds a tariff ID, which is matched against the tariffs valid on
                ' the line's date.
                Dim kostenCode = KostenLijstController.InstanceGet.GetKostenById(regel.ExtraKosten.Value, Nothing)
                btwTarief = (BtwPercentageBeheerController.InstanceGet.GeldigeTarieven(regel.Datum).Where(Function(x) x.ID = kostenCode.BtwPercentage).FirstOrDefault)
            Else
                btwTarief = BtwPercentageBeheerController.InstanceGet.GeldigeTarieven(regel.Datum).Where(Function(x) x.ID = instellingen.BtwPercentageAccommodaties).FirstOrDefault
            End If
            ' The percentage itself is also taken for regel.Datum, so one tariff can give
            ' different percentages on different dates. Worked example: PrijsInclusief 121 with a
            ' 21 percent tariff gives PrijsExclusief 121 / 1.21 = 100.
            regel.BtwPercentage = btwTarief.GeldigPercentage(regel.Datum)
            regel.PrijsExclusief = regel.PrijsInclusief / (1 + (regel.BtwPercentage / 100))

            ' Commission VAT has its own tariff from the settings (BtwPercentageEindafrekening),
            ' independent of the line's cost code, and is again limited to tariffs valid on the
            ' line's date.
            Dim BtwPercentageProvisie = BtwPercentageBeheerController.InstanceGet.GeldigeTarieven(regel.Datum).Where(Function(x) x.ID = instellingen.BtwPercentageEindafrekening).FirstOrDefault

            'Provisiebedrag IN en Ex BTW
            If instellingen.ProvisieOpBasisVanExclusiefBedrag Then
                If instellingen.BerekendeProvisieIsExclusiefBtw Then

                    ' Example: PrijsExclusief 100, ProvisiePercentage 10 and a 21 percent
                    ' commission tariff give an exclusive commission of 10 and an inclusive
                    ' commission of 12.10.
                    regel.ProvisieBedragExclusief = (regel.PrijsExclusief / 100) * regel.ProvisiePercentage
                    regel.ProvisieBedragInclusief = regel.ProvisieBedragExclusief * (1 + (BtwPercentageProvisie.GeldigPercentage(regel.Datum) / 100))
                Else
                    ' Same inputs, read the other way: the inclusive commission is 10 and the
                    ' exclusive commission is 10 / 1.21, about 8.26.
                    regel.ProvisieBedragInclusief = (regel.PrijsExclusief / 100) * regel.ProvisiePercentage
                    regel.ProvisieBedragExclusief = regel.ProvisieBedragInclusief / (1 + (BtwPercentageProvisie.GeldigPercentage(regel.Datum) / 100))

                End If
            Else
                If instellingen.BerekendeProvisieIsExclusiefBtw Then
                    ' Here the base is the inclusive price. Example: PrijsInclusief 121 at 10
                    ' percent gives an exclusive commission of 12.10 and an inclusive commission
                    ' of 12.10 × 1.21 = 14.641, with no rounding applied in this method.
                    regel.ProvisieBedragExclusief = (regel.PrijsInclusief / 100) * regel.ProvisiePercentage
                    regel.ProvisieBedragInclusief = regel.ProvisieBedragExclusief * (1 + (BtwPercentageProvisie.GeldigPercentage(regel.Datum) / 100))
                Else
                    ' Example: PrijsInclusief 121 at 10 percent gives an inclusive commission of
                    ' 12.10 and an exclusive commission of 12.10 / 1.21 = 10.
                    regel.ProvisieBedragInclusief = (regel.PrijsInclusief / 100) * regel.ProvisiePercentage
                    regel.ProvisieBedragExclusief = regel.ProvisieBedragInclusief / (1 + (BtwPercentageProvisie.GeldigPercentage(regel.Datum) / 100))

                End If
            End If

            Return regel
        End Function

        ''' <param name="index">Index van de eindafrekeningregel</param>
        Public Sub WijzigEindafrekeningRegelCode(ByVal index As Integer, ByVal value As Integer?)
            ' The index selects the line in the owner-line collection. ExtraKosten is set before
            ' SetBtwPercentage runs because the code decides which tariff applies. Passing Nothing
            ' clears the code, so the line falls back to the accommodation tariff from the
            ' settings.
            Dim regel = Accommomodatie.AccommodatieEigenaarRegel(index)
            'Als regel nog niet bestaat, maak deze dan aan
            InitEindafrekeningRegel(regel)

            regel.ExtraKosten = value
            SetBtwPercentage(regel)
            ' Observers get the accommodation together with the change name and the new value; the
            ' same pattern ends every editor in this class.
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigEindafrekeningRegelCode", value))
        End Sub

        ''' <summary>
        ''' Wijzig de datum van de eindafrekeningregel
        ''' </summary>
        ''' <param name="index">Index van de regel waarvan datum  wijziging plaatsvindt</param>
        ''' <param name="value">Nieuwe datum</param>
        Public Sub WijzigEindafrekeningRegelDatum(ByVal index As Integer, ByVal value As Date)
            Dim regel = Accommomodatie.AccommodatieEigenaarRegel(index)
            'Als regel nog niet bestaat, maak deze dan aan
            InitEindafrekeningRegel(regel)
            ' The date is set before the recalculation because both the choice of valid tariffs
            ' and the percentage depend on it. A date change alone can therefore change the
            ' exclusive price and the commission, even when the price and the code stay the same.
            regel.Datum = value
            SetBtwPercentage(regel)
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigEindafrekeningRegelDatum", value))
        End Sub

        Public Sub WijzigEindafrekeningRegelPrijsInclusief(ByVal index As Integer, ByVal value As Decimal)
            Dim regel = Accommomodatie.AccommodatieEigenaarRegel(index)
            'Als regel nog niet bestaat, maak deze dan aan
            InitEindafrekeningRegel(regel)

            ' Only the inclusive price is entered by the user. The exclusive price and both
            ' commission amounts are always derived from it in SetBtwPercentage, so they must not
            ' be set separately beforehand.
            regel.PrijsInclusief = value

            SetBtwPercentage(regel)
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigEindafrekeningRegelPrijsInclusief", value))
        End Sub

        Public Sub WijzigEindafrekeningRegelOmschrijving(ByVal index As Integer, ByVal value As String)
            Dim regel = Accommomodatie.AccommodatieEigenaarRegel(index)
            'Als regel nog niet bestaat, maak deze dan aan
            InitEindafrekeningRegel(regel)
            ' The description has no effect on any amount, so no recalculation runs for this edit.
            regel.Omschrijving = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigEindafrekeningRegelOmschrijving", value))
        End Sub

        Public Sub WijzigEindafrekeningRegelProvisiePercentage(ByVal index As Integer, ByVal value As Decimal)
            Dim regel = Accommomodatie.AccommodatieEigenaarRegel(index)
            'Als regel nog niet bestaat, maak deze dan aan
            InitEindafrekeningRegel(regel)
            ' The percentage is applied to whichever base the settings select, exclusive or
            ' inclusive price; see SetBtwPercentage for the four outcomes.
            regel.ProvisiePercentage = value
            SetBtwPercentage(regel)
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigEindafrekeningRegelProvisiePercentage", value))
        End Sub

#End Region


        ''' <summary>
        ''' Sleep-place editors index straight into SleepPlaces and, unlike the cost and settlement
        ''' editors, never create a row, so the index must refer to an existing sleep place. This
        ''' one moves the bed to another room by its room ID.
        ''' </summary>
        Public Sub WijzigSleepplaceRoom(ByVal index As Integer, roomid As Integer)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.AccommodationRoomID = roomid
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigSleepplaceRoom", roomid))
        End Sub
        ''' <summary>
        ''' Each suitability flag (senior, youth, adult, child, baby) is stored on its own. Setting
        ''' one leaves the others unchanged, so a single bed can be marked suitable for several age
        ''' groups at once.
        ''' </summary>
        Public Sub WijzigBedVoorSr(ByVal index As Integer, value As Boolean)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.SuitedForSenior = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBedVoorSr", value))
        End Sub

        Public Sub WijzigBedType(ByVal index As Integer, value As BedType)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.BedType = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBedType", value))
        End Sub

        Public Sub WijzigBedVoorYouth(ByVal index As Integer, value As Boolean)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.SuitedForYouth = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBedVoorAdult", value))
        End Sub

        Public Sub WijzigBedVoorAdult(ByVal index As Integer, value As Boolean)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.SuitedForAdult = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBedVoorAdult", value))
        End Sub

        Public Sub WijzigBedVoorChild(ByVal index As Integer, value As Boolean)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.SuitedForChild = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBedVoorChild", value))
        End Sub
        Public Sub WijzigBedVoorBaby(ByVal index As Integer, value As Boolean)
            Dim slpleep = Accommomodatie.SleepPlaces(index)
            slpleep.SuitedForBaby = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBedVoorBaby", value))
        End Sub
        ''' <summary>
        ''' Cost rows grow by at most one. When index equals Count, a blank row is appended and then
        ''' filled, which suits a grid's new-row position. The index may be at most Count, because
        ''' only a single row is added.
        ''' </summary>
        Public Sub WijzigKostenCode(ByVal index As Integer, ByVal value As Integer)
            If Accommomodatie.AccommodatieKosten.Count <= index Then
                Accommomodatie.AccommodatieKosten.AddNew()
            End If
            Accommomodatie.AccommodatieKosten(index).ExtraKosten = value

            ' The ledger account is copied from the chosen cost definition, falling back to the
            ' type's default value when the definition has none. Choosing a code also resets
            ' Conditie to False, so any earlier condition on the row is switched off.
            Accommomodatie.AccommodatieKosten(index).Grootboek = KostenBeheerController.GetKosten(value).Grootboekrekening.GetValueOrDefault()
            Accommomodatie.AccommodatieKosten(index).Conditie = False
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKostenCode", value))
        End Sub

        Public Sub WijzigConditie(ByVal index As Integer, ByVal value As Boolean)
            If Accommomodatie.AccommodatieKosten.Count <= index Then
                Accommomodatie.AccommodatieKosten.AddNew()
            End If
            Accommomodatie.AccommodatieKosten(index).Conditie = value
            ' Switching the condition off clears its type, field and value, so a disabled row
            ' keeps no leftover condition data. Switching it on leaves those three empty for the
            ' user to fill in.
            If Not value Then
                Accommomodatie.AccommodatieKosten(index).ConditieType = Nothing
                Accommomodatie.AccommodatieKosten(index).ConditieVeld = Nothing
                Accommomodatie.AccommodatieKosten(index).ConditieWaarde = Nothing
            End If
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigConditie", value))
        End Sub

        Public Sub WijzigConditieVeld(ByVal index As Integer, ByVal value As ConditieVeld)
            If Accommomodatie.AccommodatieKosten.Count <= index Then
                Accommomodatie.AccommodatieKosten.AddNew()
            End If
            Accommomodatie.AccommodatieKosten(index).ConditieVeld = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigConditieVeld", value))
        End Sub

        Public Sub WijzigConditieType(ByVal index As Integer, ByVal value As ConditieType)
            If Accommomodatie.AccommodatieKosten.Count <= index Then
                Accommomodatie.AccommodatieKosten.AddNew()
            End If
            Accommomodatie.AccommodatieKosten(index).ConditieType = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigConditieType", value))
        End Sub

        Public Sub WijzigConditieWaarde(ByVal index As Integer, ByVal value As Decimal)
            ' Unlike the other condition editors, this one appends no row, so index must already
            ' exist in AccommodatieKosten.
            Accommomodatie.AccommodatieKosten(index).ConditieWaarde = value
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigConditieWaarde", value))
        End Sub

        ''' <summary>
        '''Wordt niet gebruikt; baseert zich op het kostencode id
        ''' </summary>
        Public Sub WijzigKostenGrootboek(ByVal index As Integer, ByVal value As Integer)
            If Accommomodatie.AccommodatieKosten.Count <= index Then
                Accommomodatie.AccommodatieKosten.AddNew()
            End If
            ' The value is written into ExtraKosten, and no ledger account is copied here.
            Accommomodatie.AccommodatieKosten(index).ExtraKosten = value
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigKostenGrootboek", value))
        End Sub

        ''' <summary>
        ''' Wijzigt het maximaal aantal personen
        ''' </summary>
        ''' <param name="value">nieuwe waarde</param>
        ''' <remarks>Wordt nog niet gebruikt</remarks>
        Public Sub wijzigMaxAantalpersonen(ByVal value As Integer)
            ' The maximum number of persons is stored in the accommodation's Slaapplaatsen field.
            Accommomodatie.Slaapplaatsen = value
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "wijzigMaxAantalpersonen", value))
        End Sub

        ''' <summary>
        ''' Wijzigt het minimaal aantal personen
        ''' </summary>
        ''' <param name="value">nieuwe waarde</param>
        Public Sub wijzigMinAantalpersonen(ByVal value As Integer)
            Accommomodatie.MinAantalPersonen = value
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "wijzigMinAantalpersonen", value))
        End Sub

        Public Sub WijzigNaam(ByVal naam As String)
            Accommomodatie.Naam = naam
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigNaam", naam))
        End Sub

        ''' <summary>Get or creates and assigns the AccommodatieLand property for this Accommodatie entity.</summary>
        Private Function GetOrCreateLand(landId As Integer) As AccommodatieLand
            ' Linear search for the row whose Land matches the country ID; the first match wins.
            ' When no row exists, a new one is added to the collection and tagged with the
            ' country. Because of this, each per-country text setter below creates the row the
            ' first time text is entered for that country, and repeated edits reuse the same row
            ' instead of adding duplicates.
            Dim accommodatieLand As AccommodatieLand = Nothing
            For Each item In Accommomodatie.AccommodatieLand
                If item.Land = landId Then
                    accommodatieLand = item
                    Exit For
                End If
            Next
            If accommodatieLand Is Nothing Then
                accommodatieLand = Accommomodatie.AccommodatieLand.AddNew
                accommodatieLand.Land = landId
            End If
            Return accommodatieLand
        End Function

        Public Sub wijzigHuisdierenBeschikbaar(ByVal value As Boolean)
            Accommomodatie.HuisdierenToegestaan = value
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "wijzigHuisdierenBeschikbaar", value))
        End Sub

        Public Sub WijzigPrijsinformatie(ByVal landId As Integer, ByVal htmlText As String)
            ' All per-country text setters from here on go through GetOrCreateLand, so only the
            ' chosen country's row is touched.
            GetOrCreateLand(landId).PrijsOmschrijving = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigPrijsinformatie", htmlText))
        End Sub

        Public Sub WijzigUSP(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).USP = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub

        Public Sub WijzigOnlineOmschrijving(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).OnlineOmschrijving = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub

        Public Sub WijzigOnlineOmschrijving1(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).Omschrijving1 = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub
        Public Sub WijzigOnlineOmschrijving2(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).Omschrijving2 = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub
        Public Sub WijzigOnlineOmschrijving3(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).Omschrijving3 = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub
        Public Sub WijzigOnlineTitel1(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).Titel1 = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineTitel", htmlText))
        End Sub

        Public Sub WijzigOnlineTitel2(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).Titel2 = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineTitel", htmlText))
        End Sub

        Public Sub WijzigOnlineTitel3(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).Titel3 = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineTitel", htmlText))
        End Sub

        Public Sub WijzigOnlineOmschrijvingKort(ByVal landId As Integer, ByVal htmlText As String)
            GetOrCreateLand(landId).KorteOmschrijving = htmlText
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub

        Public Sub WijzigOmschrijving(ByVal land As Integer, ByVal omschrijving As String)
            GetOrCreateLand(land).Omschrijving = omschrijving
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving", omschrijving))
        End Sub
        Public Sub WijzigSeoTitle(ByVal land As Integer, ByVal omschrijving As String)
            GetOrCreateLand(land).SeoTitle = omschrijving
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigSeoTitle", omschrijving))
        End Sub

        Public Sub WijzigMetaDescription(ByVal land As Integer, ByVal omschrijving As String)
            GetOrCreateLand(land).MetaDescription = omschrijving
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigMetaDescription", omschrijving))
        End Sub

        Public Sub WijzigMetaKeywords(ByVal land As Integer, ByVal omschrijving As String)
            GetOrCreateLand(land).MetaKeywords = omschrijving
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigMetaKeywords", omschrijving))
        End Sub
        Public Sub WijzigSocialTitle(ByVal land As Integer, ByVal omschrijving As String)
            GetOrCreateLand(land).SocialMediaTitle = omschrijving
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigSocialTitle", omschrijving))
        End Sub

        Public Sub WijzigSocialDescription(ByVal land As Integer, ByVal omschrijving As String)
            GetOrCreateLand(land).SocialMediaDescription = omschrijving
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigSocialDescription", omschrijving))
        End Sub
        Public Sub AddJaar(ByVal jaar As Integer)
            ' A year that already exists is not added again, but observers are still notified, so
            ' the call is safe to repeat.
            If Accommomodatie.KortingJaar.FindByJaar(jaar) Is Nothing Then
                Dim nieuwJaar = Accommomodatie.KortingJaar.AddNew
                nieuwJaar.Jaar = jaar
            End If
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "AddJaar", jaar))
        End Sub
        Public Sub RemoveJaar(jaar As Integer)
            ' At least one discount year must remain. Trying to remove the last one throws
            ' MinimumKortingJaarCountException before anything is changed.
            If Accommomodatie.KortingJaar.Count = 1 Then
                Throw New MinimumKortingJaarCountException
            End If
            ' The year's row is removed from the unit of work's KortingJaar set as well as from
            ' the accommodation's own collection, looked up by year each time.
            _UnitOfWork.KortingJaar.Remove(Accommomodatie.KortingJaar.FindByJaar(jaar))
            Accommomodatie.KortingJaar.Remove(Accommomodatie.KortingJaar.FindByJaar(jaar))
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "RemoveJaar", jaar))
        End Sub
        ''' <summary>
        ''' Wijzigt het veld die aangeeft of deze zichtbaar is in de online reserveringsmodule of niet
        ''' </summary>
        ''' <param name="value">De nieuwe waarde</param>
        Public Sub wijzigOnlineTonen(ByVal value As Boolean)
            Accommomodatie.OnlineBeschikbaar = value
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "wijzigOnlineTonen", value))
        End Sub

        Public Sub WijzigAccommodatieKenmerk(ByVal kenmerk As Integer, ByVal waarde As String)
            ' If a feature row with this KenmerkID exists, only its value changes and the method
            ' returns early; only the first matching row is updated. Otherwise a new row is added
            ' and linked through AccommodatieID and KenmerkID.
            For Each item In Accommomodatie.AccommodatieKenmerk
                If item.KenmerkID = kenmerk Then
                    item.Waarde = waarde
                    Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatieKenmerk", waarde))
                    Return
                End If
            Next
            Dim nieuwKenmerk As AccommodatieKenmerk = Accommomodatie.AccommodatieKenmerk.AddNew
            nieuwKenmerk.AccommodatieID = Accommomodatie.ID
            nieuwKenmerk.KenmerkID = kenmerk
            nieuwKenmerk.Waarde = waarde
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatieKenmerk", waarde))

        End Sub

        Public Sub WijzigAanbetalingspercentage(ByVal percentage As Decimal?)
            ' A deposit is either a percentage or a fixed amount: setting one clears the other.
            ' Example: entering 30 sets AanbetalingsPercentage to 30 and AanbetalingsBedrag to
            ' Nothing. The method does nothing when no accommodation is loaded, like most setters
            ' below.
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.AanbetalingsPercentage = percentage
                Accommomodatie.AanbetalingsBedrag = Nothing
                Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAanbetalingspercentage", percentage))
            End If
        End Sub

        Public Sub WijzigAanbetalingsbedrag(ByVal bedrag As Decimal?)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.AanbetalingsBedrag = bedrag
                Accommomodatie.AanbetalingsPercentage = Nothing
                Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAanbetalingsbedrag", bedrag))
            End If
        End Sub

        Public Sub WijzigAankomsttijd(ByVal aankomst As Date)

            If Not Accommomodatie Is Nothing Then

                Accommomodatie.Aankomsttijd = aankomst
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAankomsttijd", aankomst))
            End If
        End Sub

        Public Sub WijzigUrlWebsite(ByVal urlWebsite As String)

            If Not Accommomodatie Is Nothing Then

                Accommomodatie.UrlWebsite = urlWebsite
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigUrlWebsite", urlWebsite))
            End If
        End Sub

        Public Sub WijzigLand(ByVal land As Integer)
            Accommomodatie.LandID = land
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigLand()", land))

        End Sub
        Public Sub WijzigAccommodatie(ByVal accommodatie As Global.Garrofen.Data.Models.Accommodatie, ByVal enabled As Boolean)
            ' An accommodation is never linked to itself. LinkedAccommodations holds a
            ' comma-separated ID list. Example: "3,7" with ID 9 enabled becomes "3,7,9", and
            ' disabling 7 then gives "3,9". Enabling an ID that is already listed leaves the list
            ' as it is, and disabling one that is absent changes nothing.
            If accommodatie.ID <> Accommomodatie.ID Then

                Dim list As New List(Of String)(Accommomodatie.LinkedAccommodations.Split(","c))
                If enabled Then
                    If Not list.Contains(accommodatie.ID.ToString) Then
                        list.Add(accommodatie.ID.ToString)
                    End If
                Else
                    list.Remove(accommodatie.ID.ToString)
                End If
                Accommomodatie.LinkedAccommodations = String.Join(",", list)
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatie", enabled))
            End If
        End Sub
        Public Sub WijzigVertrektijd(ByVal vertrek As Date)
            If Not Accommomodatie Is Nothing Then

                Accommomodatie.Vertrektijd = vertrek
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigVertrektijd", vertrek))
            End If
        End Sub

        Public Sub WijzigAtlPass(ByVal AtlPass As String)
            If Not Accommomodatie Is Nothing Then
                ' The stored ATL code is cleared only when the password actually differs from the
                ' current one; entering the same password again keeps the code. The username
                ' setter below follows the same rule.
                If Accommomodatie.ATLPassword <> AtlPass Then
                    Accommomodatie.ATLCode = Nothing
                End If
                Accommomodatie.ATLPassword = AtlPass
                Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAtlPass", AtlPass))
            End If
        End Sub

        Public Sub WijzigAtlUser(ByVal AtlUser As String)
            If Not Accommomodatie Is Nothing Then
                If Accommomodatie.ATLUsername <> AtlUser Then
                    Accommomodatie.ATLCode = Nothing
                End If
                Accommomodatie.ATLUsername = AtlUser
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAtlUser", AtlUser))
            End If
        End Sub
        Public Sub WijzigAtlCode(ByVal AtlCode As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.ATLCode = AtlCode
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAtlCode", AtlCode))
            End If
        End Sub

        Public Sub WijzigtorPass(ByVal torPass As String)
            If Not Accommomodatie Is Nothing Then

                ' Unlike the ATL credentials, changing the Tor password or username leaves TorCode
                ' as it is.
                Accommomodatie.TorPassword = torPass
                Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigtorPass", torPass))
            End If
        End Sub

        Public Sub WijzigtorUser(ByVal torUser As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.TorUsername = torUser
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigtorUser", torUser))
            End If
        End Sub
        Public Sub WijzigtorCode(ByVal torCode As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.TorCode = torCode
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigtorCode", torCode))
            End If
        End Sub

        Public Sub WijzigHcontrolSecret(ByVal text As String)
            If Not Accommomodatie Is Nothing Then
                ' The secret and the password below are stored as the output of
                ' Cryptography.Encrypt, not as typed.
                Accommomodatie.HcontrolSecret = Cryptography.Encrypt(text, Nothing)
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHcontrolSecret", text))
            End If
        End Sub
        Public Sub WijzigHcontrolPassword(ByVal text As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.HcontrolPassword = Cryptography.Encrypt(text, Nothing)
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHcontrolPassword", text))
            End If
        End Sub

        Public Sub WijzigTapKeyLocks(ByVal locks As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.TapKeyLocks = locks
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigTapKeyLocks", locks))
            End If
        End Sub

        Public Sub WijzigIcal(ByVal text As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.ICalCalendars = text
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigIcal", text))
            End If
        End Sub

        Public Sub WijzigATLToeslagIsPercentage(ByVal checked As Boolean)
            If Not Accommomodatie Is Nothing Then

                Accommomodatie.ATLToeslagIsPercentage = checked
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigATLToeslagIsPercentage", checked))
            End If
        End Sub

        Public Sub WijzigTorToeslagIsPercentage(ByVal checked As Boolean)
            If Not Accommomodatie Is Nothing Then

                Accommomodatie.TorToeslagIsPercentage = checked
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigTorToeslagIsPercentage", checked))
            End If
        End Sub

        Public Sub WijzigTorPrijzen(ByVal tortype As TorPriceSyncType)
            If Not Accommomodatie Is Nothing Then
                ' The price sync type and surcharge setters store the value as given, without
                ' touching other fields.
                Accommomodatie.TorPriceSyncType = tortype
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigTorType", tortype))
            End If
        End Sub

        Public Sub WijzigTorToeslag(ByVal toeslag As Decimal)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.TorToeslag = toeslag
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigTorToeslag", toeslag))
            End If
        End Sub

        Public Sub WijzigAtlPrijzen(ByVal Atltype As ATLPriceSyncType)
            If Not Accommomodatie Is Nothing Then

                Accommomodatie.ATLPriceSyncType = Atltype
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAtlType", Atltype))
            End If
        End Sub

        Public Sub WijzigAtlToeslag(ByVal toeslag As Decimal)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.ATLToeslag = toeslag
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAtlToeslag", toeslag))
            End If
        End Sub

        Public Sub WijzigExlcudeFromReports(ByVal exclude As Date?)
            If Not Accommomodatie Is Nothing Then

                ' The date is nullable; passing Nothing clears it.
                Accommomodatie.ExludeFromReports = exclude
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigExlcudeFromReports", exclude))
            End If
        End Sub

        Public Sub WijzigAtlCommission(ByVal commission As Decimal)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.ATLCommission = commission
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAtlCommission", commission))
            End If
        End Sub

        Public Sub WijzigTorType(ByVal tortype As Integer)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.TorType = tortype
                ' For TorType values below 3, the Tor username, password and code are blanked and
                ' price sync is set to None. From 3 upward, these fields keep their current
                ' values.
                If tortype < 3 Then
                    Accommomodatie.TorUsername = ""
                    Accommomodatie.TorPassword = ""
                    Accommomodatie.TorCode = ""
                    Accommomodatie.TorPriceSyncType = TorPriceSyncType.None
                End If
                Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigTorType", tortype))
            End If
        End Sub

        Public Sub WijzigHcontrolEmail(ByVal text As String)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.HcontrolEmail = text
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHcontrolEmail", text))
            End If
        End Sub

        Public Sub WijzigHcontrolMargeArrival(ByVal marge As Integer)
            If Not Accommomodatie Is Nothing Then
                ' The arrival margin and the general margin are separate fields; each is stored as
                ' given.
                Accommomodatie.HcontrolMarginArrival = marge
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHcontrolMargeArrival", marge))
            End If
        End Sub

        Public Sub WijzigHcontrolMarge(ByVal marge As Integer)
            If Not Accommomodatie Is Nothing Then
                Accommomodatie.HcontrolMargin = marge
                Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHcontrolMarge", marge))
            End If
        End Sub

#End Region


    End Class

End Namespace
