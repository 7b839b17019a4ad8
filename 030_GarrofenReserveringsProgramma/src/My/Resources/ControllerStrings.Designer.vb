Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ControllerStrings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ControllerStrings", GetType(ControllerStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AangepastOpX0G() As String
            Get
                Return ResourceManager.GetString("AangepastOpX0G", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AangifteToeristenbelastingX0() As String
            Get
                Return ResourceManager.GetString("AangifteToeristenbelastingX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomst() As String
            Get
                Return ResourceManager.GetString("Aankomst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AankomstlijstKlanten() As String
            Get
                Return ResourceManager.GetString("AankomstlijstKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AankomstTotEnMet() As String
            Get
                Return ResourceManager.GetString("AankomstTotEnMet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AankomstVanaf() As String
            Get
                Return ResourceManager.GetString("AankomstVanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aantal() As String
            Get
                Return ResourceManager.GetString("Aantal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalNachtenUrenMoetMinimaal1Zijn() As String
            Get
                Return ResourceManager.GetString("AantalNachtenUrenMoetMinimaal1Zijn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AanvullendeFactuur() As String
            Get
                Return ResourceManager.GetString("AanvullendeFactuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AanvullendeOrder() As String
            Get
                Return ResourceManager.GetString("AanvullendeOrder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanwezig() As String
            Get
                Return ResourceManager.GetString("Aanwezig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanwezigheidslijst() As String
            Get
                Return ResourceManager.GetString("Aanwezigheidslijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AanwezigOp() As String
            Get
                Return ResourceManager.GetString("AanwezigOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Acc() As String
            Get
                Return ResourceManager.GetString("Acc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Accommodatie() As String
            Get
                Return ResourceManager.GetString("Accommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Accommodatie1() As String
            Get
                Return ResourceManager.GetString("Accommodatie1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieKenmerkenBijwerken() As String
            Get
                Return ResourceManager.GetString("AccommodatieKenmerkenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieObjectMagNietMeerdereKerenGebr() As String
            Get
                Return ResourceManager.GetString("AccommodatieObjectMagNietMeerdereKerenGebr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatiePerPagina() As String
            Get
                Return ResourceManager.GetString("AccommodatiePerPagina", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatiePerPagina1() As String
            Get
                Return ResourceManager.GetString("AccommodatiePerPagina1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieS() As String
            Get
                Return ResourceManager.GetString("AccommodatieS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatiesSynchoniseren() As String
            Get
                Return ResourceManager.GetString("AccommodatiesSynchoniseren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0HeeftGeenAfbeeldingen() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0HeeftGeenAfbeeldingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0HeeftGeenOmschrijvingenVoorX() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0HeeftGeenOmschrijvingenVoorX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0HeeftGeenOmschrijvingVoorX1() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0HeeftGeenOmschrijvingVoorX1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0HeeftGeenOnlineOmschrijvingV() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0HeeftGeenOnlineOmschrijvingV", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar1() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar2() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar3() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar4() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar5() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar6() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar6", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0IsInDePeriodeX1TotX2Boekbaar7() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0IsInDePeriodeX1TotX2Boekbaar7", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0Uploaden() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0Uploaden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActiesBijwerken() As String
            Get
                Return ResourceManager.GetString("ActiesBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdressenlijstEigenaren() As String
            Get
                Return ResourceManager.GetString("AdressenlijstEigenaren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdressenlijstKlanten() As String
            Get
                Return ResourceManager.GetString("AdressenlijstKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleenOptioneleKosten() As String
            Get
                Return ResourceManager.GetString("AlleenOptioneleKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleFacturen() As String
            Get
                Return ResourceManager.GetString("AlleFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleReserveringen() As String
            Get
                Return ResourceManager.GetString("AlleReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Annulering() As String
            Get
                Return ResourceManager.GetString("Annulering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Baby() As String
            Get
                Return ResourceManager.GetString("Baby", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BeheerderMagNietVerwijderdWorden() As String
            Get
                Return ResourceManager.GetString("BeheerderMagNietVerwijderdWorden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BeheerderMagNietVerwijderdWorden1() As String
            Get
                Return ResourceManager.GetString("BeheerderMagNietVerwijderdWorden1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaald() As String
            Get
                Return ResourceManager.GetString("Betaald", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetalingX0IsGeexporteerdNaarDeAdministrati() As String
            Get
                Return ResourceManager.GetString("BetalingX0IsGeexporteerdNaarDeAdministrati", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bevestiging() As String
            Get
                Return ResourceManager.GetString("Bevestiging", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bevestigingen() As String
            Get
                Return ResourceManager.GetString("Bevestigingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bezetting() As String
            Get
                Return ResourceManager.GetString("Bezetting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BezettingAccommodatieInGarrofenX0Bijwerken() As String
            Get
                Return ResourceManager.GetString("BezettingAccommodatieInGarrofenX0Bijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BezettingAccommodatieInTorX0Bijgewerkt() As String
            Get
                Return ResourceManager.GetString("BezettingAccommodatieInTorX0Bijgewerkt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bezettingsoverzicht() As String
            Get
                Return ResourceManager.GetString("Bezettingsoverzicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijDePrijzenOverlappenDePeriodesX0DX1DEnX2() As String
            Get
                Return ResourceManager.GetString("BijDePrijzenOverlappenDePeriodesX0DX1DEnX2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijObjectenMoetZowelDeVanafAlsDeTotEnMetDa() As String
            Get
                Return ResourceManager.GetString("BijObjectenMoetZowelDeVanafAlsDeTotEnMetDa", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Blokkering() As String
            Get
                Return ResourceManager.GetString("Blokkering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwNummer() As String
            Get
                Return ResourceManager.GetString("BtwNummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodeIsVerplicht() As String
            Get
                Return ResourceManager.GetString("CodeIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Contactpersoon() As String
            Get
                Return ResourceManager.GetString("Contactpersoon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerAccommodatieKenmerken() As String
            Get
                Return ResourceManager.GetString("ControleerAccommodatieKenmerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerAccommodaties() As String
            Get
                Return ResourceManager.GetString("ControleerAccommodaties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerActies() As String
            Get
                Return ResourceManager.GetString("ControleerActies", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerBezettingX0() As String
            Get
                Return ResourceManager.GetString("ControleerBezettingX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerBtw() As String
            Get
                Return ResourceManager.GetString("ControleerBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerEigenarenEnKlanten() As String
            Get
                Return ResourceManager.GetString("ControleerEigenarenEnKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerEindafrekeningen() As String
            Get
                Return ResourceManager.GetString("ControleerEindafrekeningen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerInstellingen() As String
            Get
                Return ResourceManager.GetString("ControleerInstellingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerKosten() As String
            Get
                Return ResourceManager.GetString("ControleerKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleerReserveringen() As String
            Get
                Return ResourceManager.GetString("ControleerReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControleUitgevoerd() As String
            Get
                Return ResourceManager.GetString("ControleUitgevoerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Creditering() As String
            Get
                Return ResourceManager.GetString("Creditering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Datum() As String
            Get
                Return ResourceManager.GetString("Datum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumsVanObjectenMogenNietOverlappen() As String
            Get
                Return ResourceManager.GetString("DatumsVanObjectenMogenNietOverlappen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumsVanObjectregelsMogenNietOverlappenOp() As String
            Get
                Return ResourceManager.GetString("DatumsVanObjectregelsMogenNietOverlappenOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Deelfactuur() As String
            Get
                Return ResourceManager.GetString("Deelfactuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeVertrekdatumMagNietVoorDeAankomstdatumLi() As String
            Get
                Return ResourceManager.GetString("DeVertrekdatumMagNietVoorDeAankomstdatumLi", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeAccommodatieMagNietWordenGewijzigdOmda() As String
            Get
                Return ResourceManager.GetString("DezeAccommodatieMagNietWordenGewijzigdOmda", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeAccommomodatieIsDoorIemandAndersGewijz() As String
            Get
                Return ResourceManager.GetString("DezeAccommomodatieIsDoorIemandAndersGewijz", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeActieIsDoorIemandAndersGewijzigdNadatU() As String
            Get
                Return ResourceManager.GetString("DezeActieIsDoorIemandAndersGewijzigdNadatU", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeExtraKostenIsDoorIemandAndersGewijzigd() As String
            Get
                Return ResourceManager.GetString("DezeExtraKostenIsDoorIemandAndersGewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeFactuurHeeftOnderliggendeOrdersEnOfFac() As String
            Get
                Return ResourceManager.GetString("DezeFactuurHeeftOnderliggendeOrdersEnOfFac", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeFactuurMagNietWordenGewijzigdOmdatAlle() As String
            Get
                Return ResourceManager.GetString("DezeFactuurMagNietWordenGewijzigdOmdatAlle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeFactuurMagNietWordenGewijzigdOmdatAlle1() As String
            Get
                Return ResourceManager.GetString("DezeFactuurMagNietWordenGewijzigdOmdatAlle1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeFactuurMagNietWordenVerwijderdOmdatAll() As String
            Get
                Return ResourceManager.GetString("DezeFactuurMagNietWordenVerwijderdOmdatAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeInstellingIsDoorIemandAndersGewijzigdN() As String
            Get
                Return ResourceManager.GetString("DezeInstellingIsDoorIemandAndersGewijzigdN", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeKlantIsDoorIemandAndersGewijzigdNadatU() As String
            Get
                Return ResourceManager.GetString("DezeKlantIsDoorIemandAndersGewijzigdNadatU", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeReserveringIsAlVerwerktInEenEindafreke() As String
            Get
                Return ResourceManager.GetString("DezeReserveringIsAlVerwerktInEenEindafreke", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeReserveringIsDoorIemandAndersGewijzigd() As String
            Get
                Return ResourceManager.GetString("DezeReserveringIsDoorIemandAndersGewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Di() As String
            Get
                Return ResourceManager.GetString("Di", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DitTestberichtIsAutomatischVerstuurdDoorBo() As String
            Get
                Return ResourceManager.GetString("DitTestberichtIsAutomatischVerstuurdDoorBo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Do_() As String
            Get
                Return ResourceManager.GetString("Do_", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EenRegelMetEenPrijsMoetGekoppeldZijnAanEen() As String
            Get
                Return ResourceManager.GetString("EenRegelMetEenPrijsMoetGekoppeldZijnAanEen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EigenarenEnKlantenBijwerken() As String
            Get
                Return ResourceManager.GetString("EigenarenEnKlantenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EigenGebruik() As String
            Get
                Return ResourceManager.GetString("EigenGebruik", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EigenGebruikEigenarenX0DdMMYyyyX1DdMMYyyy() As String
            Get
                Return ResourceManager.GetString("EigenGebruikEigenarenX0DdMMYyyyX1DdMMYyyy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EindAfrekening() As String
            Get
                Return ResourceManager.GetString("EindAfrekening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eindafrekeningen() As String
            Get
                Return ResourceManager.GetString("Eindafrekeningen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EindafrekeningX0Uploaden() As String
            Get
                Return ResourceManager.GetString("EindafrekeningX0Uploaden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email() As String
            Get
                Return ResourceManager.GetString("Email", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EMailadres() As String
            Get
                Return ResourceManager.GetString("EMailadres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmailGegevensBijOnlineInstellingenZijnNiet() As String
            Get
                Return ResourceManager.GetString("EmailGegevensBijOnlineInstellingenZijnNiet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErIsAlEenGebruikerMetDeNaamX0() As String
            Get
                Return ResourceManager.GetString("ErIsAlEenGebruikerMetDeNaamX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErIsGeenEigenaarIngevuldBijAccommodatieX0() As String
            Get
                Return ResourceManager.GetString("ErIsGeenEigenaarIngevuldBijAccommodatieX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErIsOnvoldoendeVoorraadVoorX0() As String
            Get
                Return ResourceManager.GetString("ErIsOnvoldoendeVoorraadVoorX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErMagVoor1VanDeAccommodatiesGeenReserverin() As String
            Get
                Return ResourceManager.GetString("ErMagVoor1VanDeAccommodatiesGeenReserverin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErMagVoor1VanDeAccommodatiesGeenReserverin1() As String
            Get
                Return ResourceManager.GetString("ErMagVoor1VanDeAccommodatiesGeenReserverin1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErZijnBijAccommodatieX0GeenPrijzenIngevoer() As String
            Get
                Return ResourceManager.GetString("ErZijnBijAccommodatieX0GeenPrijzenIngevoer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErZijnGeenAccommodatiesGeselecteerd() As String
            Get
                Return ResourceManager.GetString("ErZijnGeenAccommodatiesGeselecteerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErZijnGeenKostenGekoppeldBijAccommodatieX0() As String
            Get
                Return ResourceManager.GetString("ErZijnGeenKostenGekoppeldBijAccommodatieX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErZittenFacturenInDieVerwerktZijnInEenVerz() As String
            Get
                Return ResourceManager.GetString("ErZittenFacturenInDieVerwerktZijnInEenVerz", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErZittenReserveringenInDeSelectieDieAlZijn() As String
            Get
                Return ResourceManager.GetString("ErZittenReserveringenInDeSelectieDieAlZijn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroAantalHandmatigInvoeren() As String
            Get
                Return ResourceManager.GetString("EuroAantalHandmatigInvoeren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerAccommodatie() As String
            Get
                Return ResourceManager.GetString("EuroPerAccommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerAccommodatiePerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerAccommodatiePerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerBaby() As String
            Get
                Return ResourceManager.GetString("EuroPerBaby", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerBabyPerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerBabyPerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerHuisdier() As String
            Get
                Return ResourceManager.GetString("EuroPerHuisdier", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerHuisdierPerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerHuisdierPerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerKind() As String
            Get
                Return ResourceManager.GetString("EuroPerKind", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerKindPerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerKindPerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerPersoon() As String
            Get
                Return ResourceManager.GetString("EuroPerPersoon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerPersoonPerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerPersoonPerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerReservering() As String
            Get
                Return ResourceManager.GetString("EuroPerReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerSenior() As String
            Get
                Return ResourceManager.GetString("EuroPerSenior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerSeniorPerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerSeniorPerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerVolwassene() As String
            Get
                Return ResourceManager.GetString("EuroPerVolwassene", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EuroPerVolwassenePerDag() As String
            Get
                Return ResourceManager.GetString("EuroPerVolwassenePerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EvenGeduldAUB() As String
            Get
                Return ResourceManager.GetString("EvenGeduldAUB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraKosten() As String
            Get
                Return ResourceManager.GetString("ExtraKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraKostenBijwerken() As String
            Get
                Return ResourceManager.GetString("ExtraKostenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Facturen() As String
            Get
                Return ResourceManager.GetString("Facturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FacturenMogenNietVerwijderdWorden() As String
            Get
                Return ResourceManager.GetString("FacturenMogenNietVerwijderdWorden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Factuur() As String
            Get
                Return ResourceManager.GetString("Factuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsGeblokkeerdAccommodatieregelsMoge() As String
            Get
                Return ResourceManager.GetString("FactuurIsGeblokkeerdAccommodatieregelsMoge", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsGeblokkeerdAccommodatieregelsMoge1() As String
            Get
                Return ResourceManager.GetString("FactuurIsGeblokkeerdAccommodatieregelsMoge1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsGeblokkeerdKostenregelsMogenNietH() As String
            Get
                Return ResourceManager.GetString("FactuurIsGeblokkeerdKostenregelsMogenNietH", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsVerwerktInDeBoekhoudingEnMagDaaro() As String
            Get
                Return ResourceManager.GetString("FactuurIsVerwerktInDeBoekhoudingEnMagDaaro", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsVerwerktInEenEindafrekeningEnMagD() As String
            Get
                Return ResourceManager.GetString("FactuurIsVerwerktInEenEindafrekeningEnMagD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsVerwerktInEenVerzamelfactuurEnMag() As String
            Get
                Return ResourceManager.GetString("FactuurIsVerwerktInEenVerzamelfactuurEnMag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurIsVerwerktInEenVerzamelfactuurEnMag1() As String
            Get
                Return ResourceManager.GetString("FactuurIsVerwerktInEenVerzamelfactuurEnMag1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurNaarStaatAanMaarErIsGeenFactuurklan() As String
            Get
                Return ResourceManager.GetString("FactuurNaarStaatAanMaarErIsGeenFactuurklan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Factuurnr() As String
            Get
                Return ResourceManager.GetString("Factuurnr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurnummerBestaatAl() As String
            Get
                Return ResourceManager.GetString("FactuurnummerBestaatAl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurX2X3PeriodeX0X1() As String
            Get
                Return ResourceManager.GetString("FactuurX2X3PeriodeX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Fax() As String
            Get
                Return ResourceManager.GetString("Fax", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Fout() As String
            Get
                Return ResourceManager.GetString("Fout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FOUTAankomstNietMogelijkVoorPeriode() As String
            Get
                Return ResourceManager.GetString("FOUTAankomstNietMogelijkVoorPeriode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetBijwerkenVanDeBezettingInTORDeBe() As String
            Get
                Return ResourceManager.GetString("FoutBijHetBijwerkenVanDeBezettingInTORDeBe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeannuleerdeFactuur() As String
            Get
                Return ResourceManager.GetString("GeannuleerdeFactuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gecrediteerd() As String
            Get
                Return ResourceManager.GetString("Gecrediteerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gedownload() As String
            Get
                Return ResourceManager.GetString("Gedownload", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenAankomstdagenGeselecteerd() As String
            Get
                Return ResourceManager.GetString("GeenAankomstdagenGeselecteerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenAccommodatieGevonden() As String
            Get
                Return ResourceManager.GetString("GeenAccommodatieGevonden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenArrangementGevondenVoorDezeAccommodati() As String
            Get
                Return ResourceManager.GetString("GeenArrangementGevondenVoorDezeAccommodati", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenEMailTekstBeschikbaarVoorX0BijOnlineIn() As String
            Get
                Return ResourceManager.GetString("GeenEMailTekstBeschikbaarVoorX0BijOnlineIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenImplementatieVoorHetVerwijderenVanDeze() As String
            Get
                Return ResourceManager.GetString("GeenImplementatieVoorHetVerwijderenVanDeze", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenPrijzenIngevoerdVoorX0D() As String
            Get
                Return ResourceManager.GetString("GeenPrijzenIngevoerdVoorX0D", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenReserveringsstatussenGekozen() As String
            Get
                Return ResourceManager.GetString("GeenReserveringsstatussenGekozen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GefactureerdeRegelsVanX0() As String
            Get
                Return ResourceManager.GetString("GefactureerdeRegelsVanX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gewijzigd() As String
            Get
                Return ResourceManager.GetString("Gewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetAantalNachtenVanDezeReserveringOverschr() As String
            Get
                Return ResourceManager.GetString("HetAantalNachtenVanDezeReserveringOverschr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetBijwerkenVanDeOnlineBezettingIsNietGelu() As String
            Get
                Return ResourceManager.GetString("HetBijwerkenVanDeOnlineBezettingIsNietGelu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetIsNietMogelijkPrijzenVanEenAndereAccomm() As String
            Get
                Return ResourceManager.GetString("HetIsNietMogelijkPrijzenVanEenAndereAccomm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetTaalNederTaalMagNietGewijzigdWorden() As String
            Get
                Return ResourceManager.GetString("HetTaalNederTaalMagNietGewijzigdWorden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetTaalNederTaalMagNietVerwijderdWorden() As String
            Get
                Return ResourceManager.GetString("HetTaalNederTaalMagNietVerwijderdWorden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetVolgendReserveringnummerIsTeGrootEnMagM() As String
            Get
                Return ResourceManager.GetString("HetVolgendReserveringnummerIsTeGrootEnMagM", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IndienBtwPlichtigUitStaatMoetenDePrijzenIn() As String
            Get
                Return ResourceManager.GetString("IndienBtwPlichtigUitStaatMoetenDePrijzenIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InReserveringX0IsHetAantalPersonenIsKleine() As String
            Get
                Return ResourceManager.GetString("InReserveringX0IsHetAantalPersonenIsKleine", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InReserveringX0ZijnReizigersGekoppeldAanAc() As String
            Get
                Return ResourceManager.GetString("InReserveringX0ZijnReizigersGekoppeldAanAc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Jaar() As String
            Get
                Return ResourceManager.GetString("Jaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanGeenAnnuleringMakenVanEenReserveringDie() As String
            Get
                Return ResourceManager.GetString("KanGeenAnnuleringMakenVanEenReserveringDie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanGeenAnnuleringMakenVanEenReserveringDie1() As String
            Get
                Return ResourceManager.GetString("KanGeenAnnuleringMakenVanEenReserveringDie1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanKostenNietVerwijderenOmdatDezeNogOpRese() As String
            Get
                Return ResourceManager.GetString("KanKostenNietVerwijderenOmdatDezeNogOpRese", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kind() As String
            Get
                Return ResourceManager.GetString("Kind", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Klant() As String
            Get
                Return ResourceManager.GetString("Klant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantIsVerplichtBijEenReservering() As String
            Get
                Return ResourceManager.GetString("KlantIsVerplichtBijEenReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Land() As String
            Get
                Return ResourceManager.GetString("Land", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LandNederlandMagNietVerwijderdWordenUitDeI() As String
            Get
                Return ResourceManager.GetString("LandNederlandMagNietVerwijderdWordenUitDeI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LetOpEenVanDeVolgendeVeldenIsGewijzigdAank() As String
            Get
                Return ResourceManager.GetString("LetOpEenVanDeVolgendeVeldenIsGewijzigdAank", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ma() As String
            Get
                Return ResourceManager.GetString("Ma", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxDagenBelasting() As String
            Get
                Return ResourceManager.GetString("MaxDagenBelasting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeerDan1AccommodatieGevondenKanArrangement() As String
            Get
                Return ResourceManager.GetString("MeerDan1AccommodatieGevondenKanArrangement", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MetDezeReserveringOverschrijdtDeEigenaarHe() As String
            Get
                Return ResourceManager.GetString("MetDezeReserveringOverschrijdtDeEigenaarHe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MetStatusReservering() As String
            Get
                Return ResourceManager.GetString("MetStatusReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NaamEnVoorletterS() As String
            Get
                Return ResourceManager.GetString("NaamEnVoorletterS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NaamX0X1Adres() As String
            Get
                Return ResourceManager.GetString("NaamX0X1Adres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGefactureerdeReserveringen() As String
            Get
                Return ResourceManager.GetString("NietGefactureerdeReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweGroep() As String
            Get
                Return ResourceManager.GetString("NieuweGroep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweGroepX0() As String
            Get
                Return ResourceManager.GetString("NieuweGroepX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweReserveringenOphalen() As String
            Get
                Return ResourceManager.GetString("NieuweReserveringenOphalen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NrTotEnMet() As String
            Get
                Return ResourceManager.GetString("NrTotEnMet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NrVanaf() As String
            Get
                Return ResourceManager.GetString("NrVanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineInstellingenZijnNietIngevuld() As String
            Get
                Return ResourceManager.GetString("OnlineInstellingenZijnNietIngevuld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpDeOpgegevenDatumsAankomstX0DVertrekX1DIs() As String
            Get
                Return ResourceManager.GetString("OpDeOpgegevenDatumsAankomstX0DVertrekX1DIs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Openstaand() As String
            Get
                Return ResourceManager.GetString("Openstaand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenstaandeFacturen() As String
            Get
                Return ResourceManager.GetString("OpenstaandeFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenstaandeReserveringen() As String
            Get
                Return ResourceManager.GetString("OpenstaandeReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenstaandMetAanbetaling() As String
            Get
                Return ResourceManager.GetString("OpenstaandMetAanbetaling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenstaandZonderAanbetaling() As String
            Get
                Return ResourceManager.GetString("OpenstaandZonderAanbetaling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpRegelX0StaatAlEenAccommodatie() As String
            Get
                Return ResourceManager.GetString("OpRegelX0StaatAlEenAccommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Overig() As String
            Get
                Return ResourceManager.GetString("Overig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PaginaX0VanX1() As String
            Get
                Return ResourceManager.GetString("PaginaX0VanX1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerAccommodatiePerXDagen() As String
            Get
                Return ResourceManager.GetString("PerAccommodatiePerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerBabyPerXDagen() As String
            Get
                Return ResourceManager.GetString("PerBabyPerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerHuisdierPerXDagen() As String
            Get
                Return ResourceManager.GetString("PerHuisdierPerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PeriodesMogenNietOverlappen() As String
            Get
                Return ResourceManager.GetString("PeriodesMogenNietOverlappen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerKindPerXDagen() As String
            Get
                Return ResourceManager.GetString("PerKindPerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerPesoonPerXDagen() As String
            Get
                Return ResourceManager.GetString("PerPesoonPerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerSeniorPerXDagen() As String
            Get
                Return ResourceManager.GetString("PerSeniorPerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Personen() As String
            Get
                Return ResourceManager.GetString("Personen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerVolwassenePerXDagen() As String
            Get
                Return ResourceManager.GetString("PerVolwassenePerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerXDagen() As String
            Get
                Return ResourceManager.GetString("PerXDagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PostcodePlaats() As String
            Get
                Return ResourceManager.GetString("PostcodePlaats", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcentVanDeHuur() As String
            Get
                Return ResourceManager.GetString("ProcentVanDeHuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RegelX0IsEenKostenregelMetSubregelsCorrige() As String
            Get
                Return ResourceManager.GetString("RegelX0IsEenKostenregelMetSubregelsCorrige", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RegelX0IsEenSamengesteldeRegelZonderSubreg() As String
            Get
                Return ResourceManager.GetString("RegelX0IsEenSamengesteldeRegelZonderSubreg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rekeninghouder() As String
            Get
                Return ResourceManager.GetString("Rekeninghouder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rekeningnummer() As String
            Get
                Return ResourceManager.GetString("Rekeningnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RekeningX0X1BtwNummer() As String
            Get
                Return ResourceManager.GetString("RekeningX0X1BtwNummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reservering() As String
            Get
                Return ResourceManager.GetString("Reservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reserveringen() As String
            Get
                Return ResourceManager.GetString("Reserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringIsAlVerwerktInEenVerzamelfactuu() As String
            Get
                Return ResourceManager.GetString("ReserveringIsAlVerwerktInEenVerzamelfactuu", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringIsAlVerwerktInEenVerzamelfactuu1() As String
            Get
                Return ResourceManager.GetString("ReserveringIsAlVerwerktInEenVerzamelfactuu1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringIsVerwerktInEenEindafrekeningEn() As String
            Get
                Return ResourceManager.GetString("ReserveringIsVerwerktInEenEindafrekeningEn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringIsVerwerktInEenEindafrekeningEn1() As String
            Get
                Return ResourceManager.GetString("ReserveringIsVerwerktInEenEindafrekeningEn1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringIsVerwerktInEenEindafrekeningEr() As String
            Get
                Return ResourceManager.GetString("ReserveringIsVerwerktInEenEindafrekeningEr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringIsVerwerktInEenVerzamelfactuurU() As String
            Get
                Return ResourceManager.GetString("ReserveringIsVerwerktInEenVerzamelfactuurU", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringMetReserveringsnummerX0IsIngech() As String
            Get
                Return ResourceManager.GetString("ReserveringMetReserveringsnummerX0IsIngech", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringnrX2PeriodeX0X1() As String
            Get
                Return ResourceManager.GetString("ReserveringnrX2PeriodeX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringnummerBestaatAl() As String
            Get
                Return ResourceManager.GetString("ReserveringnummerBestaatAl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Schoonmaaklijst() As String
            Get
                Return ResourceManager.GetString("Schoonmaaklijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Senior() As String
            Get
                Return ResourceManager.GetString("Senior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerIsNietIngevuldControleerDeInstelling() As String
            Get
                Return ResourceManager.GetString("ServerIsNietIngevuldControleerDeInstelling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StraatHuisnr() As String
            Get
                Return ResourceManager.GetString("StraatHuisnr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SynchronisatieVoltooid() As String
            Get
                Return ResourceManager.GetString("SynchronisatieVoltooid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Telefoon() As String
            Get
                Return ResourceManager.GetString("Telefoon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TelefoonFaxX0X1Email() As String
            Get
                Return ResourceManager.GetString("TelefoonFaxX0X1Email", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Termijn() As String
            Get
                Return ResourceManager.GetString("Termijn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestberichtGarrofenReserveringen() As String
            Get
                Return ResourceManager.GetString("TestberichtGarrofenReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToonKostenregels() As String
            Get
                Return ResourceManager.GetString("ToonKostenregels", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ToonReizigers() As String
            Get
                Return ResourceManager.GetString("ToonReizigers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Totaal() As String
            Get
                Return ResourceManager.GetString("Totaal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotaalAccs() As String
            Get
                Return ResourceManager.GetString("TotaalAccs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotaalbedragIsNietGelijkAanHetTotaalVanDeR() As String
            Get
                Return ResourceManager.GetString("TotaalbedragIsNietGelijkAanHetTotaalVanDeR", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotDatumMagNietVoorDeVanafDatumLiggen() As String
            Get
                Return ResourceManager.GetString("TotDatumMagNietVoorDeVanafDatumLiggen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotEnMet() As String
            Get
                Return ResourceManager.GetString("TotEnMet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotEnMetRelatiecode() As String
            Get
                Return ResourceManager.GetString("TotEnMetRelatiecode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UitgezonderdeKlanten() As String
            Get
                Return ResourceManager.GetString("UitgezonderdeKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UKuntEenAnnuleringNietBevestigen() As String
            Get
                Return ResourceManager.GetString("UKuntEenAnnuleringNietBevestigen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UKuntEenAnnuleringNietFactureren() As String
            Get
                Return ResourceManager.GetString("UKuntEenAnnuleringNietFactureren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UKuntEenAnnuleringOfFactuurNietTerugdraaie() As String
            Get
                Return ResourceManager.GetString("UKuntEenAnnuleringOfFactuurNietTerugdraaie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UKuntEenGeannuleerdeFactuurNietWijzigen() As String
            Get
                Return ResourceManager.GetString("UKuntEenGeannuleerdeFactuurNietWijzigen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vanaf() As String
            Get
                Return ResourceManager.GetString("Vanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VanafRelatiecode() As String
            Get
                Return ResourceManager.GetString("VanafRelatiecode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerrekeningFactuurX0() As String
            Get
                Return ResourceManager.GetString("VerrekeningFactuurX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vertrek() As String
            Get
                Return ResourceManager.GetString("Vertrek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vertrekdatum() As String
            Get
                Return ResourceManager.GetString("Vertrekdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertrekkenEnAankomstenOpX0D() As String
            Get
                Return ResourceManager.GetString("VertrekkenEnAankomstenOpX0D", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertreklijstKlanten() As String
            Get
                Return ResourceManager.GetString("VertreklijstKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertrektijdMoetVoorDeAankomsttijdLiggen() As String
            Get
                Return ResourceManager.GetString("VertrektijdMoetVoorDeAankomsttijdLiggen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vervaldatum() As String
            Get
                Return ResourceManager.GetString("Vervaldatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VervallenFacturen() As String
            Get
                Return ResourceManager.GetString("VervallenFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verwijderd() As String
            Get
                Return ResourceManager.GetString("Verwijderd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verwijderd1() As String
            Get
                Return ResourceManager.GetString("Verwijderd1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verwijderd2() As String
            Get
                Return ResourceManager.GetString("Verwijderd2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerwijderKlantX0X1() As String
            Get
                Return ResourceManager.GetString("VerwijderKlantX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verzamelfactuur() As String
            Get
                Return ResourceManager.GetString("Verzamelfactuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerzamelfactuurGewijzigdOpX0D() As String
            Get
                Return ResourceManager.GetString("VerzamelfactuurGewijzigdOpX0D", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Volw() As String
            Get
                Return ResourceManager.GetString("Volw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VoorAccommodatieX0IsGeenPeriodeBeschikbaar() As String
            Get
                Return ResourceManager.GetString("VoorAccommodatieX0IsGeenPeriodeBeschikbaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VoorAccommodatieX0ZijnVoorDePeriodeX1TotX2() As String
            Get
                Return ResourceManager.GetString("VoorAccommodatieX0ZijnVoorDePeriodeX1TotX2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VoorAccommodatieX0ZijnVoorDePeriodeX1TotX21() As String
            Get
                Return ResourceManager.GetString("VoorAccommodatieX0ZijnVoorDePeriodeX1TotX21", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VoorExtraKostenX0IsGeenOmschrijvingIngevoe() As String
            Get
                Return ResourceManager.GetString("VoorExtraKostenX0IsGeenOmschrijvingIngevoe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VoorKenmerkX0IsGeenOmschrijvingIngevoerdVo() As String
            Get
                Return ResourceManager.GetString("VoorKenmerkX0IsGeenOmschrijvingIngevoerdVo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vr() As String
            Get
                Return ResourceManager.GetString("Vr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WijzigDeRelatiecodeVanFactuurX0NaarRelatie() As String
            Get
                Return ResourceManager.GetString("WijzigDeRelatiecodeVanFactuurX0NaarRelatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WiltUDeVorigeReserveringUitchecken() As String
            Get
                Return ResourceManager.GetString("WiltUDeVorigeReserveringUitchecken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Wo() As String
            Get
                Return ResourceManager.GetString("Wo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X0CannotBeCombinedWithOtherRateplans() As String
            Get
                Return ResourceManager.GetString("X0CannotBeCombinedWithOtherRateplans", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X0Korting() As String
            Get
                Return ResourceManager.GetString("X0Korting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X0NaarX1() As String
            Get
                Return ResourceManager.GetString("X0NaarX1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X6X0X2AantalPersonenX3X2BedragX4C2X2Betaal() As String
            Get
                Return ResourceManager.GetString("X6X0X2AantalPersonenX3X2BedragX4C2X2Betaal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Za() As String
            Get
                Return ResourceManager.GetString("Za", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zo() As String
            Get
                Return ResourceManager.GetString("Zo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZonderAccommodatie() As String
            Get
                Return ResourceManager.GetString("ZonderAccommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeenKostenIngevuldOpRegelX0() As String
            Get
                Return ResourceManager.GetString("GeenKostenIngevuldOpRegelX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsVerplicht() As String
            Get
                Return ResourceManager.GetString("IsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UHeeftGeenRechtenOmAccommodatiesAanmaken() As String
            Get
                Return ResourceManager.GetString("UHeeftGeenRechtenOmAccommodatiesAanmaken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UHeeftGeenRechtenOmAccommodatiesAanTePassen() As String
            Get
                Return ResourceManager.GetString("UHeeftGeenRechtenOmAccommodatiesAanTePassen", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
