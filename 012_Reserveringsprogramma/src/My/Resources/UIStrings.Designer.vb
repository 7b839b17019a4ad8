Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class UIStrings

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Reserveringsprogramma.UIStrings", GetType(UIStrings).Assembly)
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

        Friend Shared ReadOnly Property Aan() As String
            Get
                Return ResourceManager.GetString("Aan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanbetaling() As String
            Get
                Return ResourceManager.GetString("Aanbetaling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanbetalingsbegrag() As String
            Get
                Return ResourceManager.GetString("Aanbetalingsbegrag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanbetalingspercentage() As String
            Get
                Return ResourceManager.GetString("Aanbetalingspercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aangemaakt() As String
            Get
                Return ResourceManager.GetString("Aangemaakt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AangifteCBS() As String
            Get
                Return ResourceManager.GetString("AangifteCBS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AangifteCBS1() As String
            Get
                Return ResourceManager.GetString("AangifteCBS1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AangifteToeristenbelasting() As String
            Get
                Return ResourceManager.GetString("AangifteToeristenbelasting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AangifteToeristenbelasting1() As String
            Get
                Return ResourceManager.GetString("AangifteToeristenbelasting1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomst() As String
            Get
                Return ResourceManager.GetString("Aankomst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomstdagen() As String
            Get
                Return ResourceManager.GetString("Aankomstdagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomstdagen1() As String
            Get
                Return ResourceManager.GetString("Aankomstdagen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomstdatum() As String
            Get
                Return ResourceManager.GetString("Aankomstdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AankomstdatumIsFactuurdatum() As String
            Get
                Return ResourceManager.GetString("AankomstdatumIsFactuurdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomsten() As String
            Get
                Return ResourceManager.GetString("Aankomsten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AankomstlijstKlanten() As String
            Get
                Return ResourceManager.GetString("AankomstlijstKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aankomsttijd() As String
            Get
                Return ResourceManager.GetString("Aankomsttijd", resourceCulture)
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

        Friend Shared ReadOnly Property Aanmaakdatum() As String
            Get
                Return ResourceManager.GetString("Aanmaakdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AanmaakFactuurIsFactuurdatum() As String
            Get
                Return ResourceManager.GetString("AanmaakFactuurIsFactuurdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanpassen() As String
            Get
                Return ResourceManager.GetString("Aanpassen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanpassen_s() As String
            Get
                Return ResourceManager.GetString("Aanpassen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aantal() As String
            Get
                Return ResourceManager.GetString("Aantal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aantal1() As String
            Get
                Return ResourceManager.GetString("Aantal1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aantalcorrectie() As String
            Get
                Return ResourceManager.GetString("Aantalcorrectie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalHuisdieren() As String
            Get
                Return ResourceManager.GetString("AantalHuisdieren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalNachten() As String
            Get
                Return ResourceManager.GetString("AantalNachten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalNachten1() As String
            Get
                Return ResourceManager.GetString("AantalNachten1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalPersonen() As String
            Get
                Return ResourceManager.GetString("AantalPersonen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalPersonen1() As String
            Get
                Return ResourceManager.GetString("AantalPersonen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalVerhuringen() As String
            Get
                Return ResourceManager.GetString("AantalVerhuringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalVerhuringen1() As String
            Get
                Return ResourceManager.GetString("AantalVerhuringen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AantalVerhuringen2() As String
            Get
                Return ResourceManager.GetString("AantalVerhuringen2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Aanvinken() As String
            Get
                Return ResourceManager.GetString("Aanvinken", resourceCulture)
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

        Friend Shared ReadOnly Property Accommodatie() As String
            Get
                Return ResourceManager.GetString("Accommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieAlGewijzigd() As String
            Get
                Return ResourceManager.GetString("AccommodatieAlGewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieInGebruik() As String
            Get
                Return ResourceManager.GetString("AccommodatieInGebruik", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieKenmerken() As String
            Get
                Return ResourceManager.GetString("AccommodatieKenmerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Accommodaties() As String
            Get
                Return ResourceManager.GetString("Accommodaties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Accommodaties_s() As String
            Get
                Return ResourceManager.GetString("Accommodaties_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatiesBijwerken() As String
            Get
                Return ResourceManager.GetString("AccommodatiesBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieVerwijderen() As String
            Get
                Return ResourceManager.GetString("AccommodatieVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieVerwijderenCaption() As String
            Get
                Return ResourceManager.GetString("AccommodatieVerwijderenCaption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AccommodatieX0X1() As String
            Get
                Return ResourceManager.GetString("AccommodatieX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActieEindigtOp() As String
            Get
                Return ResourceManager.GetString("ActieEindigtOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Acties() As String
            Get
                Return ResourceManager.GetString("Acties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActiesBijwerken() As String
            Get
                Return ResourceManager.GetString("ActiesBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActieStartOp() As String
            Get
                Return ResourceManager.GetString("ActieStartOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActieVerwijderen() As String
            Get
                Return ResourceManager.GetString("ActieVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActiverenDoorMiddelVanCouponcode() As String
            Get
                Return ResourceManager.GetString("ActiverenDoorMiddelVanCouponcode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Activering() As String
            Get
                Return ResourceManager.GetString("Activering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Administratie() As String
            Get
                Return ResourceManager.GetString("Administratie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AdministratieOpSQLServer() As String
            Get
                Return ResourceManager.GetString("AdministratieOpSQLServer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Adres() As String
            Get
                Return ResourceManager.GetString("Adres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Adres1() As String
            Get
                Return ResourceManager.GetString("Adres1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Adressenlijst() As String
            Get
                Return ResourceManager.GetString("Adressenlijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Adressenlijst_s() As String
            Get
                Return ResourceManager.GetString("Adressenlijst_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Afbeeldingen() As String
            Get
                Return ResourceManager.GetString("Afbeeldingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfbeeldingIsGroterDan600() As String
            Get
                Return ResourceManager.GetString("AfbeeldingIsGroterDan600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfbeeldingTeGroot() As String
            Get
                Return ResourceManager.GetString("AfbeeldingTeGroot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfbeeldingToevoegen() As String
            Get
                Return ResourceManager.GetString("AfbeeldingToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfbeeldingVerwijderen() As String
            Get
                Return ResourceManager.GetString("AfbeeldingVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfbeeldingWijzigen() As String
            Get
                Return ResourceManager.GetString("AfbeeldingWijzigen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Afdrukken() As String
            Get
                Return ResourceManager.GetString("Afdrukken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfdrukkenNietGelukt() As String
            Get
                Return ResourceManager.GetString("AfdrukkenNietGelukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfdrukkenOpslaan() As String
            Get
                Return ResourceManager.GetString("AfdrukkenOpslaan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Afdrukvoorbeeld() As String
            Get
                Return ResourceManager.GetString("Afdrukvoorbeeld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfTeDragen() As String
            Get
                Return ResourceManager.GetString("AfTeDragen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AfTeDragenOmzet() As String
            Get
                Return ResourceManager.GetString("AfTeDragenOmzet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Algemeen() As String
            Get
                Return ResourceManager.GetString("Algemeen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleBestanden() As String
            Get
                Return ResourceManager.GetString("AlleBestanden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleBetalingen() As String
            Get
                Return ResourceManager.GetString("AlleBetalingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleBetalingen1() As String
            Get
                Return ResourceManager.GetString("AlleBetalingen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleFacturen() As String
            Get
                Return ResourceManager.GetString("AlleFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleFacturen_s() As String
            Get
                Return ResourceManager.GetString("AlleFacturen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleReserveringen() As String
            Get
                Return ResourceManager.GetString("AlleReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AlleReserveringen_s() As String
            Get
                Return ResourceManager.GetString("AlleReserveringen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Alles() As String
            Get
                Return ResourceManager.GetString("Alles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllesOpnieuwSynchroniseren() As String
            Get
                Return ResourceManager.GetString("AllesOpnieuwSynchroniseren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AllesSynchroniseren() As String
            Get
                Return ResourceManager.GetString("AllesSynchroniseren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Altijd() As String
            Get
                Return ResourceManager.GetString("Altijd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Annuleren() As String
            Get
                Return ResourceManager.GetString("Annuleren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnnulerenMislukt() As String
            Get
                Return ResourceManager.GetString("AnnulerenMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Annulering() As String
            Get
                Return ResourceManager.GetString("Annulering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnnuleringMaken() As String
            Get
                Return ResourceManager.GetString("AnnuleringMaken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AnnuleringReedsGeexporteerd() As String
            Get
                Return ResourceManager.GetString("AnnuleringReedsGeexporteerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Annuleringsdatum() As String
            Get
                Return ResourceManager.GetString("Annuleringsdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Arrangement() As String
            Get
                Return ResourceManager.GetString("Arrangement", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Arrangementen() As String
            Get
                Return ResourceManager.GetString("Arrangementen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutomatischToevoegenBijNieuweReservering() As String
            Get
                Return ResourceManager.GetString("AutomatischToevoegenBijNieuweReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AutoToevoegen() As String
            Get
                Return ResourceManager.GetString("AutoToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Baby() As String
            Get
                Return ResourceManager.GetString("Baby", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Baby1() As String
            Get
                Return ResourceManager.GetString("Baby1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BabyX0TMX1Jaar() As String
            Get
                Return ResourceManager.GetString("BabyX0TMX1Jaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BatchEindafrekeningen() As String
            Get
                Return ResourceManager.GetString("BatchEindafrekeningen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BCCNaarEigenEMailAdres() As String
            Get
                Return ResourceManager.GetString("BCCNaarEigenEMailAdres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BccNaarUzelf() As String
            Get
                Return ResourceManager.GetString("BccNaarUzelf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BedNumber() As String
            Get
                Return ResourceManager.GetString("BedNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bedrag() As String
            Get
                Return ResourceManager.GetString("Bedrag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BedragenAfrondenOpGeheleGetallen() As String
            Get
                Return ResourceManager.GetString("BedragenAfrondenOpGeheleGetallen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bedrijfsgegevens() As String
            Get
                Return ResourceManager.GetString("Bedrijfsgegevens", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bedrijfsnaam() As String
            Get
                Return ResourceManager.GetString("Bedrijfsnaam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Beeld() As String
            Get
                Return ResourceManager.GetString("Beeld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Beeld_s() As String
            Get
                Return ResourceManager.GetString("Beeld_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bekijklinks() As String
            Get
                Return ResourceManager.GetString("Bekijklinks", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bekijkrechts() As String
            Get
                Return ResourceManager.GetString("Bekijkrechts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BepaalAanvullendeFactuurdatum() As String
            Get
                Return ResourceManager.GetString("BepaalAanvullendeFactuurdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BepaalFactuurdatum() As String
            Get
                Return ResourceManager.GetString("BepaalFactuurdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Berekend() As String
            Get
                Return ResourceManager.GetString("Berekend", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BerekenenOverInclusiefBedragen() As String
            Get
                Return ResourceManager.GetString("BerekenenOverInclusiefBedragen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bericht() As String
            Get
                Return ResourceManager.GetString("Bericht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bestand() As String
            Get
                Return ResourceManager.GetString("Bestand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaald() As String
            Get
                Return ResourceManager.GetString("Betaald", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaaldatum() As String
            Get
                Return ResourceManager.GetString("Betaaldatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetaaldatumsOpSlot() As String
            Get
                Return ResourceManager.GetString("BetaaldatumsOpSlot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaalwijze() As String
            Get
                Return ResourceManager.GetString("Betaalwijze", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaalwijze1() As String
            Get
                Return ResourceManager.GetString("Betaalwijze1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaalwijzen() As String
            Get
                Return ResourceManager.GetString("Betaalwijzen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetaalwijzenBijwerken() As String
            Get
                Return ResourceManager.GetString("BetaalwijzenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetaalwijzeVerwijderen() As String
            Get
                Return ResourceManager.GetString("BetaalwijzeVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetaBeperking() As String
            Get
                Return ResourceManager.GetString("BetaBeperking", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetalenVoor() As String
            Get
                Return ResourceManager.GetString("BetalenVoor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betaling() As String
            Get
                Return ResourceManager.GetString("Betaling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Betalingen() As String
            Get
                Return ResourceManager.GetString("Betalingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BetalingToevoegen() As String
            Get
                Return ResourceManager.GetString("BetalingToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bevestiging() As String
            Get
                Return ResourceManager.GetString("Bevestiging", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bevestigingsdatum() As String
            Get
                Return ResourceManager.GetString("Bevestigingsdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BevestigVerwijderen() As String
            Get
                Return ResourceManager.GetString("BevestigVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BezettingDirectBijwerkenNaOpslaanVanReserv() As String
            Get
                Return ResourceManager.GetString("BezettingDirectBijwerkenNaOpslaanVanReserv", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bezettingsgraad() As String
            Get
                Return ResourceManager.GetString("Bezettingsgraad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bezettingsgraad_s() As String
            Get
                Return ResourceManager.GetString("Bezettingsgraad_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bezettingsoverzicht() As String
            Get
                Return ResourceManager.GetString("Bezettingsoverzicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bezettingsoverzicht1() As String
            Get
                Return ResourceManager.GetString("Bezettingsoverzicht1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BezigMetInstallerenX0() As String
            Get
                Return ResourceManager.GetString("BezigMetInstallerenX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BIC() As String
            Get
                Return ResourceManager.GetString("BIC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijAankomst() As String
            Get
                Return ResourceManager.GetString("BijAankomst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijDeAccommodatieZijnGeenPrijzenOpgegevenV() As String
            Get
                Return ResourceManager.GetString("BijDeAccommodatieZijnGeenPrijzenOpgegevenV", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijgewerkteGegevensSynchroniseren() As String
            Get
                Return ResourceManager.GetString("BijgewerkteGegevensSynchroniseren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bijlage() As String
            Get
                Return ResourceManager.GetString("Bijlage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijlageToevoegen() As String
            Get
                Return ResourceManager.GetString("BijlageToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijlageToevoegen1() As String
            Get
                Return ResourceManager.GetString("BijlageToevoegen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BijNood() As String
            Get
                Return ResourceManager.GetString("BijNood", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Blokkering() As String
            Get
                Return ResourceManager.GetString("Blokkering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BlokkeringNietOpgeheven() As String
            Get
                Return ResourceManager.GetString("BlokkeringNietOpgeheven", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BoekbarePerioden() As String
            Get
                Return ResourceManager.GetString("BoekbarePerioden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BoekingsperiodeBeheren() As String
            Get
                Return ResourceManager.GetString("BoekingsperiodeBeheren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Boekingstand() As String
            Get
                Return ResourceManager.GetString("Boekingstand", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Boven() As String
            Get
                Return ResourceManager.GetString("Boven", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BriefVerwijderen() As String
            Get
                Return ResourceManager.GetString("BriefVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Brieven() As String
            Get
                Return ResourceManager.GetString("Brieven", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Brieven_s() As String
            Get
                Return ResourceManager.GetString("Brieven_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BrievenMailings() As String
            Get
                Return ResourceManager.GetString("BrievenMailings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bron() As String
            Get
                Return ResourceManager.GetString("Bron", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Btw() As String
            Get
                Return ResourceManager.GetString("Btw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BTWCode() As String
            Get
                Return ResourceManager.GetString("BTWCode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwHoog() As String
            Get
                Return ResourceManager.GetString("BtwHoog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwHuur() As String
            Get
                Return ResourceManager.GetString("BtwHuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwLaag() As String
            Get
                Return ResourceManager.GetString("BtwLaag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwNummer() As String
            Get
                Return ResourceManager.GetString("BtwNummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwOverig() As String
            Get
                Return ResourceManager.GetString("BtwOverig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwPercentage() As String
            Get
                Return ResourceManager.GetString("BtwPercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwPlichtig() As String
            Get
                Return ResourceManager.GetString("BtwPlichtig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwTarief() As String
            Get
                Return ResourceManager.GetString("BtwTarief", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwTariefAccommodaties() As String
            Get
                Return ResourceManager.GetString("BtwTariefAccommodaties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BtwTariefProvisieEindafrekening() As String
            Get
                Return ResourceManager.GetString("BtwTariefProvisieEindafrekening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Cash() As String
            Get
                Return ResourceManager.GetString("Cash", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Code() As String
            Get
                Return ResourceManager.GetString("Code", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Code1() As String
            Get
                Return ResourceManager.GetString("Code1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Code2() As String
            Get
                Return ResourceManager.GetString("Code2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CodeIsVerplicht() As String
            Get
                Return ResourceManager.GetString("CodeIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Concept() As String
            Get
                Return ResourceManager.GetString("Concept", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Conditie() As String
            Get
                Return ResourceManager.GetString("Conditie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContactGegevens() As String
            Get
                Return ResourceManager.GetString("ContactGegevens", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Contactpersoon() As String
            Get
                Return ResourceManager.GetString("Contactpersoon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Couponcode() As String
            Get
                Return ResourceManager.GetString("Couponcode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CouponcodeVereist() As String
            Get
                Return ResourceManager.GetString("CouponcodeVereist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Creditcard() As String
            Get
                Return ResourceManager.GetString("Creditcard", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Creditering() As String
            Get
                Return ResourceManager.GetString("Creditering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Dagen() As String
            Get
                Return ResourceManager.GetString("Dagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DagenEigenGebruik() As String
            Get
                Return ResourceManager.GetString("DagenEigenGebruik", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Dashboard() As String
            Get
                Return ResourceManager.GetString("Dashboard", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Database() As String
            Get
                Return ResourceManager.GetString("Database", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Datum() As String
            Get
                Return ResourceManager.GetString("Datum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Datum1() As String
            Get
                Return ResourceManager.GetString("Datum1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumAankomstJjjjmmddBijvoorbeeldX0YyyyMMd() As String
            Get
                Return ResourceManager.GetString("DatumAankomstJjjjmmddBijvoorbeeldX0YyyyMMd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumOverlapt() As String
            Get
                Return ResourceManager.GetString("DatumOverlapt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumReserveringJjjjmmddBijvoorbeeldX0Yyyy() As String
            Get
                Return ResourceManager.GetString("DatumReserveringJjjjmmddBijvoorbeeldX0Yyyy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatumVertrekJjjjmmddBijvoorbeeldX0YyyyMMdd() As String
            Get
                Return ResourceManager.GetString("DatumVertrekJjjjmmddBijvoorbeeldX0YyyyMMdd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Decimaal() As String
            Get
                Return ResourceManager.GetString("Decimaal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeCodeIsNogNietIngevuldDitVeldIsVerplicht() As String
            Get
                Return ResourceManager.GetString("DeCodeIsNogNietIngevuldDitVeldIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultWaarde() As String
            Get
                Return ResourceManager.GetString("DefaultWaarde", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeInstellingenZijnOpEenAnderePcAangepastSt() As String
            Get
                Return ResourceManager.GetString("DeInstellingenZijnOpEenAnderePcAangepastSt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeSMTPInstellingenZijnGoedIngevuldErIsEenT() As String
            Get
                Return ResourceManager.GetString("DeSMTPInstellingenZijnGoedIngevuldErIsEenT", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeAnnuleringIsReedsGeëxporteerdNaarSnelS() As String
            Get
                Return ResourceManager.GetString("DezeAnnuleringIsReedsGeëxporteerdNaarSnelS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeCodeIsGebruiktInReserveringenEnKanNiet() As String
            Get
                Return ResourceManager.GetString("DezeCodeIsGebruiktInReserveringenEnKanNiet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezeDatumValtInEenGeblokkeerdePeriodeX0Wee() As String
            Get
                Return ResourceManager.GetString("DezeDatumValtInEenGeblokkeerdePeriodeX0Wee", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DezePrijsBevatHandmatigAangepastePrijzenWi() As String
            Get
                Return ResourceManager.GetString("DezePrijsBevatHandmatigAangepastePrijzenWi", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadReserveringen() As String
            Get
                Return ResourceManager.GetString("DownloadReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eenheid() As String
            Get
                Return ResourceManager.GetString("Eenheid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EenhPrijs() As String
            Get
                Return ResourceManager.GetString("EenhPrijs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eerste() As String
            Get
                Return ResourceManager.GetString("Eerste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eerste_s() As String
            Get
                Return ResourceManager.GetString("Eerste_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eigenaar() As String
            Get
                Return ResourceManager.GetString("Eigenaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EigenaarGegevens() As String
            Get
                Return ResourceManager.GetString("EigenaarGegevens", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eigenaren() As String
            Get
                Return ResourceManager.GetString("Eigenaren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EigenarenEigenGebruik() As String
            Get
                Return ResourceManager.GetString("EigenarenEigenGebruik", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EigenarenEigenGebruik1() As String
            Get
                Return ResourceManager.GetString("EigenarenEigenGebruik1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eigenarenmodule() As String
            Get
                Return ResourceManager.GetString("Eigenarenmodule", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eigenschap() As String
            Get
                Return ResourceManager.GetString("Eigenschap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eindafrekening() As String
            Get
                Return ResourceManager.GetString("Eindafrekening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EindafrekeningEigenaar() As String
            Get
                Return ResourceManager.GetString("EindafrekeningEigenaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Eindafrekeningen() As String
            Get
                Return ResourceManager.GetString("Eindafrekeningen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EindafrekeningVoorbeeld() As String
            Get
                Return ResourceManager.GetString("EindafrekeningVoorbeeld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email() As String
            Get
                Return ResourceManager.GetString("Email", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EMailAdres() As String
            Get
                Return ResourceManager.GetString("EMailAdres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Emailen() As String
            Get
                Return ResourceManager.GetString("Emailen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmailenAlsBijlage() As String
            Get
                Return ResourceManager.GetString("EmailenAlsBijlage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmailenEnOpslaan() As String
            Get
                Return ResourceManager.GetString("EmailenEnOpslaan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EMailInstellingen() As String
            Get
                Return ResourceManager.GetString("EMailInstellingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EMailInstellingen_s() As String
            Get
                Return ResourceManager.GetString("EMailInstellingen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Euro() As String
            Get
                Return ResourceManager.GetString("Euro", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExclBtw() As String
            Get
                Return ResourceManager.GetString("ExclBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportNaarExcel2003() As String
            Get
                Return ResourceManager.GetString("ExportNaarExcel2003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportNaarExcel2007() As String
            Get
                Return ResourceManager.GetString("ExportNaarExcel2007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExternNr() As String
            Get
                Return ResourceManager.GetString("ExternNr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Extra() As String
            Get
                Return ResourceManager.GetString("Extra", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraFacturenOrdersX0() As String
            Get
                Return ResourceManager.GetString("ExtraFacturenOrdersX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraKosten() As String
            Get
                Return ResourceManager.GetString("ExtraKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraKosten_s() As String
            Get
                Return ResourceManager.GetString("ExtraKosten_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraKostenBijwerken() As String
            Get
                Return ResourceManager.GetString("ExtraKostenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraOrdersFacturen() As String
            Get
                Return ResourceManager.GetString("ExtraOrdersFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExtraVerkoop() As String
            Get
                Return ResourceManager.GetString("ExtraVerkoop", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Facturen() As String
            Get
                Return ResourceManager.GetString("Facturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Facturen_s() As String
            Get
                Return ResourceManager.GetString("Facturen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Factuur() As String
            Get
                Return ResourceManager.GetString("Factuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Factuurdatum() As String
            Get
                Return ResourceManager.GetString("Factuurdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurNaar() As String
            Get
                Return ResourceManager.GetString("FactuurNaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FactuurNietAangepast() As String
            Get
                Return ResourceManager.GetString("FactuurNietAangepast", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Factuurnummer() As String
            Get
                Return ResourceManager.GetString("Factuurnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Fax() As String
            Get
                Return ResourceManager.GetString("Fax", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Filter() As String
            Get
                Return ResourceManager.GetString("Filter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetAanmakenVanDeResservering() As String
            Get
                Return ResourceManager.GetString("FoutBijHetAanmakenVanDeResservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetAnnulerenVanDeReservering() As String
            Get
                Return ResourceManager.GetString("FoutBijHetAnnulerenVanDeReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetAnnulerenX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetAnnulerenX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetImporterenVanDeSnelstartInstelli() As String
            Get
                Return ResourceManager.GetString("FoutBijHetImporterenVanDeSnelstartInstelli", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetKopieërenVanDeKortingenX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetKopieërenVanDeKortingenX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetLadenVanDeAccommodatiesX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetLadenVanDeAccommodatiesX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetLezenVanHetItemX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetLezenVanHetItemX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetMakenHetMaximumAantalAccommodati() As String
            Get
                Return ResourceManager.GetString("FoutBijHetMakenHetMaximumAantalAccommodati", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetMakenVanDeOrderX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetMakenVanDeOrderX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetMakenX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetMakenX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetOpslaan() As String
            Get
                Return ResourceManager.GetString("FoutBijHetOpslaan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetOpslaanVanDeAuditing() As String
            Get
                Return ResourceManager.GetString("FoutBijHetOpslaanVanDeAuditing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetOpslaanX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetOpslaanX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetSelecterenVanDeAdministratie() As String
            Get
                Return ResourceManager.GetString("FoutBijHetSelecterenVanDeAdministratie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetVersturenVanDeEMail() As String
            Get
                Return ResourceManager.GetString("FoutBijHetVersturenVanDeEMail", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijHetVerwijderenX0() As String
            Get
                Return ResourceManager.GetString("FoutBijHetVerwijderenX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijMakenOrder() As String
            Get
                Return ResourceManager.GetString("FoutBijMakenOrder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijOpenen() As String
            Get
                Return ResourceManager.GetString("FoutBijOpenen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijOpslaanVanPercentage() As String
            Get
                Return ResourceManager.GetString("FoutBijOpslaanVanPercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijUpdaten() As String
            Get
                Return ResourceManager.GetString("FoutBijUpdaten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijVerwijderen() As String
            Get
                Return ResourceManager.GetString("FoutBijVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutBijWijzigenVanDeDatum() As String
            Get
                Return ResourceManager.GetString("FoutBijWijzigenVanDeDatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutenOpgetreden() As String
            Get
                Return ResourceManager.GetString("FoutenOpgetreden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutOpgetreden() As String
            Get
                Return ResourceManager.GetString("FoutOpgetreden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutOpgetredenBijHetOpslaanX0() As String
            Get
                Return ResourceManager.GetString("FoutOpgetredenBijHetOpslaanX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FoutVerwijderenVanDeReservering() As String
            Get
                Return ResourceManager.GetString("FoutVerwijderenVanDeReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GaNaar() As String
            Get
                Return ResourceManager.GetString("GaNaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GARROFENReserveringen() As String
            Get
                Return ResourceManager.GetString("GARROFENReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GarrofenReserveringenVersieX0X1() As String
            Get
                Return ResourceManager.GetString("GarrofenReserveringenVersieX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeboektVanuitDeKassa() As String
            Get
                Return ResourceManager.GetString("GeboektVanuitDeKassa", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Geboortedatum() As String
            Get
                Return ResourceManager.GetString("Geboortedatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Geboortejaar() As String
            Get
                Return ResourceManager.GetString("Geboortejaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GebruikenAlsFilter() As String
            Get
                Return ResourceManager.GetString("GebruikenAlsFilter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gebruiker() As String
            Get
                Return ResourceManager.GetString("Gebruiker", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gebruikers() As String
            Get
                Return ResourceManager.GetString("Gebruikers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GebruikersBijwerken() As String
            Get
                Return ResourceManager.GetString("GebruikersBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GebruikersInformatie() As String
            Get
                Return ResourceManager.GetString("GebruikersInformatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gebruikersnaam() As String
            Get
                Return ResourceManager.GetString("Gebruikersnaam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GebruikerVerwijderen() As String
            Get
                Return ResourceManager.GetString("GebruikerVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeefHetJaarOpVoorHetRapport() As String
            Get
                Return ResourceManager.GetString("GeefHetJaarOpVoorHetRapport", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeefNaamOp() As String
            Get
                Return ResourceManager.GetString("GeefNaamOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeefNieuweNaamOpVoorHetRapport() As String
            Get
                Return ResourceManager.GetString("GeefNieuweNaamOpVoorHetRapport", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeefSelectieOp() As String
            Get
                Return ResourceManager.GetString("GeefSelectieOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeefWaardeIn() As String
            Get
                Return ResourceManager.GetString("GeefWaardeIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GefactureerdeKosten() As String
            Get
                Return ResourceManager.GetString("GefactureerdeKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GefactureerdeKosten1() As String
            Get
                Return ResourceManager.GetString("GefactureerdeKosten1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gegevens() As String
            Get
                Return ResourceManager.GetString("Gegevens", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GegevensEigenaar() As String
            Get
                Return ResourceManager.GetString("GegevensEigenaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GegevensImporteren() As String
            Get
                Return ResourceManager.GetString("GegevensImporteren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GegevensKlant() As String
            Get
                Return ResourceManager.GetString("GegevensKlant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GegevensKopieren() As String
            Get
                Return ResourceManager.GetString("GegevensKopieren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeheelGetal() As String
            Get
                Return ResourceManager.GetString("GeheelGetal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeldigeGrootboekrekening() As String
            Get
                Return ResourceManager.GetString("GeldigeGrootboekrekening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeldigEmailAdres() As String
            Get
                Return ResourceManager.GetString("GeldigEmailAdres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GelijkAan() As String
            Get
                Return ResourceManager.GetString("GelijkAan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeselecteerdeRijen() As String
            Get
                Return ResourceManager.GetString("GeselecteerdeRijen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GevondenVia() As String
            Get
                Return ResourceManager.GetString("GevondenVia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Gewijzigd() As String
            Get
                Return ResourceManager.GetString("Gewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GewijzigdZonderSterretjes() As String
            Get
                Return ResourceManager.GetString("GewijzigdZonderSterretjes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Grid() As String
            Get
                Return ResourceManager.GetString("Grid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Groep() As String
            Get
                Return ResourceManager.GetString("Groep", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Groep1() As String
            Get
                Return ResourceManager.GetString("Groep1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Grootboekrekening() As String
            Get
                Return ResourceManager.GetString("Grootboekrekening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GrootboekrekeningProvisie() As String
            Get
                Return ResourceManager.GetString("GrootboekrekeningProvisie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GroterDan() As String
            Get
                Return ResourceManager.GetString("GroterDan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HandmatigeWijzigingenOngedaanMaken() As String
            Get
                Return ResourceManager.GetString("HandmatigeWijzigingenOngedaanMaken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Help() As String
            Get
                Return ResourceManager.GetString("Help", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Herberekenen() As String
            Get
                Return ResourceManager.GetString("Herberekenen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetIsNietGeluktOmDeDatabaseTeOpenenWiltUDe() As String
            Get
                Return ResourceManager.GetString("HetIsNietGeluktOmDeDatabaseTeOpenenWiltUDe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetIsNietGeluktOmEenBerichtTeVerzendenMetD() As String
            Get
                Return ResourceManager.GetString("HetIsNietGeluktOmEenBerichtTeVerzendenMetD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetRecordIsAlGewijzigdDoorEenAndereGebruik() As String
            Get
                Return ResourceManager.GetString("HetRecordIsAlGewijzigdDoorEenAndereGebruik", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HetRecordIsAlGewijzigdDoorEenAndereGebruik1() As String
            Get
                Return ResourceManager.GetString("HetRecordIsAlGewijzigdDoorEenAndereGebruik1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Historie() As String
            Get
                Return ResourceManager.GetString("Historie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Home() As String
            Get
                Return ResourceManager.GetString("Home", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Hoofdlettergevoelig() As String
            Get
                Return ResourceManager.GetString("Hoofdlettergevoelig", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HuidigeStatusBevestigd() As String
            Get
                Return ResourceManager.GetString("HuidigeStatusBevestigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HuidigeStatusGeannuleerd() As String
            Get
                Return ResourceManager.GetString("HuidigeStatusGeannuleerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HuidigeStatusGefactureerd() As String
            Get
                Return ResourceManager.GetString("HuidigeStatusGefactureerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HuidigeStatusGereserveerd() As String
            Get
                Return ResourceManager.GetString("HuidigeStatusGereserveerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HuidigPercentage() As String
            Get
                Return ResourceManager.GetString("HuidigPercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Huisdieren() As String
            Get
                Return ResourceManager.GetString("Huisdieren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Huisdieren1() As String
            Get
                Return ResourceManager.GetString("Huisdieren1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Huur() As String
            Get
                Return ResourceManager.GetString("Huur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Huuropbrengsten() As String
            Get
                Return ResourceManager.GetString("Huuropbrengsten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IBAN() As String
            Get
                Return ResourceManager.GetString("IBAN", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IdKaart() As String
            Get
                Return ResourceManager.GetString("IdKaart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IdKaartDatum() As String
            Get
                Return ResourceManager.GetString("IdKaartDatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IdKaartType() As String
            Get
                Return ResourceManager.GetString("IdKaartType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Importeren() As String
            Get
                Return ResourceManager.GetString("Importeren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportUitSnelStart() As String
            Get
                Return ResourceManager.GetString("ImportUitSnelStart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InclBtw() As String
            Get
                Return ResourceManager.GetString("InclBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Indelingbijgewerkt() As String
            Get
                Return ResourceManager.GetString("Indelingbijgewerkt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IndienEenGrootboekrekeningIsIngevuldWorden() As String
            Get
                Return ResourceManager.GetString("IndienEenGrootboekrekeningIsIngevuldWorden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Info() As String
            Get
                Return ResourceManager.GetString("Info", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ingechecked() As String
            Get
                Return ResourceManager.GetString("Ingechecked", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IngevoerdePrijzenZijnPerPersoon() As String
            Get
                Return ResourceManager.GetString("IngevoerdePrijzenZijnPerPersoon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Instellingen() As String
            Get
                Return ResourceManager.GetString("Instellingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Instellingen_s() As String
            Get
                Return ResourceManager.GetString("Instellingen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InstellingenBijwerken() As String
            Get
                Return ResourceManager.GetString("InstellingenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InstellingenKondenNietOpgeslagenWorden() As String
            Get
                Return ResourceManager.GetString("InstellingenKondenNietOpgeslagenWorden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidIBAN() As String
            Get
                Return ResourceManager.GetString("InvalidIBAN", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidZipcode() As String
            Get
                Return ResourceManager.GetString("InvalidZipcode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvoerenPrijzenInclusiefBtw() As String
            Get
                Return ResourceManager.GetString("InvoerenPrijzenInclusiefBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Item() As String
            Get
                Return ResourceManager.GetString("Item", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ItemMagNietWordenVerwijderd() As String
            Get
                Return ResourceManager.GetString("ItemMagNietWordenVerwijderd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JaarOpgeven() As String
            Get
                Return ResourceManager.GetString("JaarOpgeven", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JaNee() As String
            Get
                Return ResourceManager.GetString("JaNee", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Jongeren() As String
            Get
                Return ResourceManager.GetString("Jongeren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanAccmmodatieNietVerwijderen() As String
            Get
                Return ResourceManager.GetString("KanAccmmodatieNietVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanDeActieNietVerwijderenOmdatDezeGebruikt() As String
            Get
                Return ResourceManager.GetString("KanDeActieNietVerwijderenOmdatDezeGebruikt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanGebruikerNietVerwijderen() As String
            Get
                Return ResourceManager.GetString("KanGebruikerNietVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KanPrijsNietVerwijderen() As String
            Get
                Return ResourceManager.GetString("KanPrijsNietVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kenmerken() As String
            Get
                Return ResourceManager.GetString("Kenmerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KenmerkenObjecten() As String
            Get
                Return ResourceManager.GetString("KenmerkenObjecten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kenteken() As String
            Get
                Return ResourceManager.GetString("Kenteken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KiesEen() As String
            Get
                Return ResourceManager.GetString("KiesEen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kind() As String
            Get
                Return ResourceManager.GetString("Kind", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kind1() As String
            Get
                Return ResourceManager.GetString("Kind1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KindX0TMX1Jaar() As String
            Get
                Return ResourceManager.GetString("KindX0TMX1Jaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KixCode() As String
            Get
                Return ResourceManager.GetString("KixCode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Klant() As String
            Get
                Return ResourceManager.GetString("Klant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Klanten() As String
            Get
                Return ResourceManager.GetString("Klanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Klanten_s() As String
            Get
                Return ResourceManager.GetString("Klanten_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantenBijwerken() As String
            Get
                Return ResourceManager.GetString("KlantenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantenSamenvoegen() As String
            Get
                Return ResourceManager.GetString("KlantenSamenvoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantenSamenvoegen_s() As String
            Get
                Return ResourceManager.GetString("KlantenSamenvoegen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantgegevensOvernemen() As String
            Get
                Return ResourceManager.GetString("KlantgegevensOvernemen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantIsVerplicht() As String
            Get
                Return ResourceManager.GetString("KlantIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantNietTeVerwijderen() As String
            Get
                Return ResourceManager.GetString("KlantNietTeVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Klantnummer() As String
            Get
                Return ResourceManager.GetString("Klantnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantnummerBestaatAlHetKlantnummerMoetUnie() As String
            Get
                Return ResourceManager.GetString("KlantnummerBestaatAlHetKlantnummerMoetUnie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantnummerIsBestaatAl() As String
            Get
                Return ResourceManager.GetString("KlantnummerIsBestaatAl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantnummerIsNietIngevuldDitVeldIsVerplich() As String
            Get
                Return ResourceManager.GetString("KlantnummerIsNietIngevuldDitVeldIsVerplich", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantnummerIsVerplicht() As String
            Get
                Return ResourceManager.GetString("KlantnummerIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlantVerwijderen() As String
            Get
                Return ResourceManager.GetString("KlantVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KleinerDan() As String
            Get
                Return ResourceManager.GetString("KleinerDan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KleurInPlanbord() As String
            Get
                Return ResourceManager.GetString("KleurInPlanbord", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KlikHierOmEenNieuwLandToeTeVoegen() As String
            Get
                Return ResourceManager.GetString("KlikHierOmEenNieuwLandToeTeVoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KonAfbeeldingNietPlaatsen() As String
            Get
                Return ResourceManager.GetString("KonAfbeeldingNietPlaatsen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KopieNaar() As String
            Get
                Return ResourceManager.GetString("KopieNaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kopieëren() As String
            Get
                Return ResourceManager.GetString("Kopieëren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KopieërenMislukt() As String
            Get
                Return ResourceManager.GetString("KopieërenMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Koppelingen() As String
            Get
                Return ResourceManager.GetString("Koppelingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KorteOmschrijving() As String
            Get
                Return ResourceManager.GetString("KorteOmschrijving", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Korting() As String
            Get
                Return ResourceManager.GetString("Korting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KortingEigenGebruik() As String
            Get
                Return ResourceManager.GetString("KortingEigenGebruik", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KortingenCumulatief() As String
            Get
                Return ResourceManager.GetString("KortingenCumulatief", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KortingOpgeven() As String
            Get
                Return ResourceManager.GetString("KortingOpgeven", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KortingOvernemen() As String
            Get
                Return ResourceManager.GetString("KortingOvernemen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kortingspercentage() As String
            Get
                Return ResourceManager.GetString("Kortingspercentage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kosten() As String
            Get
                Return ResourceManager.GetString("Kosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KostenTeruggaveBijAnnulerenReservering() As String
            Get
                Return ResourceManager.GetString("KostenTeruggaveBijAnnulerenReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KostenToevoegen() As String
            Get
                Return ResourceManager.GetString("KostenToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property KostenVerwijderen() As String
            Get
                Return ResourceManager.GetString("KostenVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Laatste() As String
            Get
                Return ResourceManager.GetString("Laatste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Laatste_s() As String
            Get
                Return ResourceManager.GetString("Laatste_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LaatsteExportX0X1() As String
            Get
                Return ResourceManager.GetString("LaatsteExportX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LaatsteSync() As String
            Get
                Return ResourceManager.GetString("LaatsteSync", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LaatstGewijzigd() As String
            Get
                Return ResourceManager.GetString("LaatstGewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Label() As String
            Get
                Return ResourceManager.GetString("Label", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LabelTekst() As String
            Get
                Return ResourceManager.GetString("LabelTekst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Land() As String
            Get
                Return ResourceManager.GetString("Land", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Land1() As String
            Get
                Return ResourceManager.GetString("Land1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Landen() As String
            Get
                Return ResourceManager.GetString("Landen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LandIsNietIngevuldDitVeldIsVerplicht() As String
            Get
                Return ResourceManager.GetString("LandIsNietIngevuldDitVeldIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LandIsVerplicht() As String
            Get
                Return ResourceManager.GetString("LandIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Layout() As String
            Get
                Return ResourceManager.GetString("Layout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LayoutAanpassen() As String
            Get
                Return ResourceManager.GetString("LayoutAanpassen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LayoutLaden() As String
            Get
                Return ResourceManager.GetString("LayoutLaden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Layouts() As String
            Get
                Return ResourceManager.GetString("Layouts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LayoutStandaard() As String
            Get
                Return ResourceManager.GetString("LayoutStandaard", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LayoutType() As String
            Get
                Return ResourceManager.GetString("LayoutType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Leeftijd() As String
            Get
                Return ResourceManager.GetString("Leeftijd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LeeftijdMagNietHogerZijnDan99() As String
            Get
                Return ResourceManager.GetString("LeeftijdMagNietHogerZijnDan99", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LeeftijdMagNietHogerZijnDanDieVanEenKind() As String
            Get
                Return ResourceManager.GetString("LeeftijdMagNietHogerZijnDanDieVanEenKind", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LeeftijdMagNietLagerZijnDanDieVanEenBaby() As String
            Get
                Return ResourceManager.GetString("LeeftijdMagNietLagerZijnDanDieVanEenBaby", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LetOp() As String
            Get
                Return ResourceManager.GetString("LetOp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LetOpDeReserveringIsAlGefactureerdX0X0ErWo() As String
            Get
                Return ResourceManager.GetString("LetOpDeReserveringIsAlGefactureerdX0X0ErWo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LetOpDezeReserveringIsAlGefactureerdX0X0UM() As String
            Get
                Return ResourceManager.GetString("LetOpDezeReserveringIsAlGefactureerdX0X0UM", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LetOpHetTotaalAantalHuisdierenIsHogerDanIn() As String
            Get
                Return ResourceManager.GetString("LetOpHetTotaalAantalHuisdierenIsHogerDanIn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LetOpHetTotaalAantalPersonenIsHogerDanInDe() As String
            Get
                Return ResourceManager.GetString("LetOpHetTotaalAantalPersonenIsHogerDanInDe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Lezen() As String
            Get
                Return ResourceManager.GetString("Lezen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LezenMislukt() As String
            Get
                Return ResourceManager.GetString("LezenMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Licentiecode() As String
            Get
                Return ResourceManager.GetString("Licentiecode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Links() As String
            Get
                Return ResourceManager.GetString("Links", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Logo() As String
            Get
                Return ResourceManager.GetString("Logo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LogoKiezen() As String
            Get
                Return ResourceManager.GetString("LogoKiezen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LosseBijlageToevoegen() As String
            Get
                Return ResourceManager.GetString("LosseBijlageToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaakLeeg() As String
            Get
                Return ResourceManager.GetString("MaakLeeg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MailVersturen() As String
            Get
                Return ResourceManager.GetString("MailVersturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MakenMislukt() As String
            Get
                Return ResourceManager.GetString("MakenMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Max() As String
            Get
                Return ResourceManager.GetString("Max", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxAantalNachten() As String
            Get
                Return ResourceManager.GetString("MaxAantalNachten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxAccommodatiesOverschreven() As String
            Get
                Return ResourceManager.GetString("MaxAccommodatiesOverschreven", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxDagenVoorAankomst() As String
            Get
                Return ResourceManager.GetString("MaxDagenVoorAankomst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MaxPers() As String
            Get
                Return ResourceManager.GetString("MaxPers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeesturenBijLayout() As String
            Get
                Return ResourceManager.GetString("MeesturenBijLayout", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeetellenVoorBepalingVanPrijsBijProcentVan() As String
            Get
                Return ResourceManager.GetString("MeetellenVoorBepalingVanPrijsBijProcentVan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Memo() As String
            Get
                Return ResourceManager.GetString("Memo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MemoInladen() As String
            Get
                Return ResourceManager.GetString("MemoInladen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MemoIntern() As String
            Get
                Return ResourceManager.GetString("MemoIntern", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MetEenMaximumVan() As String
            Get
                Return ResourceManager.GetString("MetEenMaximumVan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MinAantalNachten() As String
            Get
                Return ResourceManager.GetString("MinAantalNachten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MinAantalNachten1() As String
            Get
                Return ResourceManager.GetString("MinAantalNachten1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MinAantalPersonen() As String
            Get
                Return ResourceManager.GetString("MinAantalPersonen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MinimumAantalNachten() As String
            Get
                Return ResourceManager.GetString("MinimumAantalNachten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MinPers() As String
            Get
                Return ResourceManager.GetString("MinPers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Mobiel() As String
            Get
                Return ResourceManager.GetString("Mobiel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Na() As String
            Get
                Return ResourceManager.GetString("Na", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Naam() As String
            Get
                Return ResourceManager.GetString("Naam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Naam1() As String
            Get
                Return ResourceManager.GetString("Naam1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NaamIsNietIngevuldDitVeldIsVerplicht() As String
            Get
                Return ResourceManager.GetString("NaamIsNietIngevuldDitVeldIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NaamIsVerplicht() As String
            Get
                Return ResourceManager.GetString("NaamIsVerplicht", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Navigatie() As String
            Get
                Return ResourceManager.GetString("Navigatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Navigatievenster() As String
            Get
                Return ResourceManager.GetString("Navigatievenster", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Nederland() As String
            Get
                Return ResourceManager.GetString("Nederland", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGebruikt() As String
            Get
                Return ResourceManager.GetString("NietGebruikt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGefactureerd() As String
            Get
                Return ResourceManager.GetString("NietGefactureerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGefactureerdeReserveringen() As String
            Get
                Return ResourceManager.GetString("NietGefactureerdeReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGeluktOmDeBijlageTeOpenen() As String
            Get
                Return ResourceManager.GetString("NietGeluktOmDeBijlageTeOpenen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGeluktOmTePrintenIsErEenDymoPrinterAan() As String
            Get
                Return ResourceManager.GetString("NietGeluktOmTePrintenIsErEenDymoPrinterAan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietGevonden() As String
            Get
                Return ResourceManager.GetString("NietGevonden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NietToegekendAanAccommodatie() As String
            Get
                Return ResourceManager.GetString("NietToegekendAanAccommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Nieuw() As String
            Get
                Return ResourceManager.GetString("Nieuw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweAccommodatie_s() As String
            Get
                Return ResourceManager.GetString("NieuweAccommodatie_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweActie() As String
            Get
                Return ResourceManager.GetString("NieuweActie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweEigenaar() As String
            Get
                Return ResourceManager.GetString("NieuweEigenaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweEindafrekening() As String
            Get
                Return ResourceManager.GetString("NieuweEindafrekening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweExtraKosten() As String
            Get
                Return ResourceManager.GetString("NieuweExtraKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweKlant() As String
            Get
                Return ResourceManager.GetString("NieuweKlant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweKlant_s() As String
            Get
                Return ResourceManager.GetString("NieuweKlant_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweKosten() As String
            Get
                Return ResourceManager.GetString("NieuweKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweMap() As String
            Get
                Return ResourceManager.GetString("NieuweMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweOrder() As String
            Get
                Return ResourceManager.GetString("NieuweOrder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuwePrijzenInvoeren() As String
            Get
                Return ResourceManager.GetString("NieuwePrijzenInvoeren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweReservering() As String
            Get
                Return ResourceManager.GetString("NieuweReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NieuweReserveringen() As String
            Get
                Return ResourceManager.GetString("NieuweReserveringen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Nr() As String
            Get
                Return ResourceManager.GetString("Nr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Nummer() As String
            Get
                Return ResourceManager.GetString("Nummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Objecten() As String
            Get
                Return ResourceManager.GetString("Objecten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Objecten1() As String
            Get
                Return ResourceManager.GetString("Objecten1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ObjectX0X1() As String
            Get
                Return ResourceManager.GetString("ObjectX0X1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ok() As String
            Get
                Return ResourceManager.GetString("Ok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Omschrijving() As String
            Get
                Return ResourceManager.GetString("Omschrijving", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OmzetEigenaren() As String
            Get
                Return ResourceManager.GetString("OmzetEigenaren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OmzetVoorEigenaarAccommodatie() As String
            Get
                Return ResourceManager.GetString("OmzetVoorEigenaarAccommodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Onderhoud() As String
            Get
                Return ResourceManager.GetString("Onderhoud", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Onderhoud1() As String
            Get
                Return ResourceManager.GetString("Onderhoud1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Onderwerp() As String
            Get
                Return ResourceManager.GetString("Onderwerp", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Onderwerp_s() As String
            Get
                Return ResourceManager.GetString("Onderwerp_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OngeldigBankrekeningnummer() As String
            Get
                Return ResourceManager.GetString("OngeldigBankrekeningnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OngeldigEMailAdres() As String
            Get
                Return ResourceManager.GetString("OngeldigEMailAdres", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Online() As String
            Get
                Return ResourceManager.GetString("Online", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineBeschrijving() As String
            Get
                Return ResourceManager.GetString("OnlineBeschrijving", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineBetaalpogingen() As String
            Get
                Return ResourceManager.GetString("OnlineBetaalpogingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineBoekbaar() As String
            Get
                Return ResourceManager.GetString("OnlineBoekbaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineInstellingen() As String
            Get
                Return ResourceManager.GetString("OnlineInstellingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineReserveringenInstellingen() As String
            Get
                Return ResourceManager.GetString("OnlineReserveringenInstellingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OnlineTeBoeken() As String
            Get
                Return ResourceManager.GetString("OnlineTeBoeken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Openen() As String
            Get
                Return ResourceManager.GetString("Openen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenReservering() As String
            Get
                Return ResourceManager.GetString("OpenReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenstaaandeReserveringenMetBetaling() As String
            Get
                Return ResourceManager.GetString("OpenstaaandeReserveringenMetBetaling", resourceCulture)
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

        Friend Shared ReadOnly Property OpenstaandeReserveringenZonderBetaling() As String
            Get
                Return ResourceManager.GetString("OpenstaandeReserveringenZonderBetaling", resourceCulture)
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

        Friend Shared ReadOnly Property Ophaallijst() As String
            Get
                Return ResourceManager.GetString("Ophaallijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpmaakDocumenten() As String
            Get
                Return ResourceManager.GetString("OpmaakDocumenten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Opslaan() As String
            Get
                Return ResourceManager.GetString("Opslaan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Opslaan_s() As String
            Get
                Return ResourceManager.GetString("Opslaan_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpslaanEnSluiten() As String
            Get
                Return ResourceManager.GetString("OpslaanEnSluiten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpslaanMislukt() As String
            Get
                Return ResourceManager.GetString("OpslaanMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Opties() As String
            Get
                Return ResourceManager.GetString("Opties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Opties_s() As String
            Get
                Return ResourceManager.GetString("Opties_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OptioneelTeKiezenHandmatigControleren() As String
            Get
                Return ResourceManager.GetString("OptioneelTeKiezenHandmatigControleren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Order() As String
            Get
                Return ResourceManager.GetString("Order", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OrderMakenMislukt() As String
            Get
                Return ResourceManager.GetString("OrderMakenMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OrdersFacturen() As String
            Get
                Return ResourceManager.GetString("OrdersFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OrderToevoegen() As String
            Get
                Return ResourceManager.GetString("OrderToevoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Orgineel() As String
            Get
                Return ResourceManager.GetString("Orgineel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Overige() As String
            Get
                Return ResourceManager.GetString("Overige", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OverlegMetUwAccountant() As String
            Get
                Return ResourceManager.GetString("OverlegMetUwAccountant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OverX0() As String
            Get
                Return ResourceManager.GetString("OverX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PercentageHuurTeBetalenDoorGast() As String
            Get
                Return ResourceManager.GetString("PercentageHuurTeBetalenDoorGast", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PercentageVanaf() As String
            Get
                Return ResourceManager.GetString("PercentageVanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerDag() As String
            Get
                Return ResourceManager.GetString("PerDag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Periode() As String
            Get
                Return ResourceManager.GetString("Periode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerKortWeekendVr() As String
            Get
                Return ResourceManager.GetString("PerKortWeekendVr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerKortWeekendZa() As String
            Get
                Return ResourceManager.GetString("PerKortWeekendZa", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerLangeMidweek() As String
            Get
                Return ResourceManager.GetString("PerLangeMidweek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerMidweek() As String
            Get
                Return ResourceManager.GetString("PerMidweek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerMidweekLang() As String
            Get
                Return ResourceManager.GetString("PerMidweekLang", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerPeriode() As String
            Get
                Return ResourceManager.GetString("PerPeriode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Personen() As String
            Get
                Return ResourceManager.GetString("Personen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PersoonsgegevensKlant() As String
            Get
                Return ResourceManager.GetString("PersoonsgegevensKlant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerWeek() As String
            Get
                Return ResourceManager.GetString("PerWeek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PerWeekend() As String
            Get
                Return ResourceManager.GetString("PerWeekend", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pickup() As String
            Get
                Return ResourceManager.GetString("Pickup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Plaats() As String
            Get
                Return ResourceManager.GetString("Plaats", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Plaats1() As String
            Get
                Return ResourceManager.GetString("Plaats1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Planbord() As String
            Get
                Return ResourceManager.GetString("Planbord", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Plugins() As String
            Get
                Return ResourceManager.GetString("Plugins", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Postcode() As String
            Get
                Return ResourceManager.GetString("Postcode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Postcode1() As String
            Get
                Return ResourceManager.GetString("Postcode1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PostcodePlaats() As String
            Get
                Return ResourceManager.GetString("PostcodePlaats", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Prijs() As String
            Get
                Return ResourceManager.GetString("Prijs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Prijs1() As String
            Get
                Return ResourceManager.GetString("Prijs1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsAanpassen() As String
            Get
                Return ResourceManager.GetString("PrijsAanpassen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsExclBtw() As String
            Get
                Return ResourceManager.GetString("PrijsExclBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsInclBtw() As String
            Get
                Return ResourceManager.GetString("PrijsInclBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsInclusief() As String
            Get
                Return ResourceManager.GetString("PrijsInclusief", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Prijsinformatie() As String
            Get
                Return ResourceManager.GetString("Prijsinformatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsKonNietWordenBepaald() As String
            Get
                Return ResourceManager.GetString("PrijsKonNietWordenBepaald", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsPP() As String
            Get
                Return ResourceManager.GetString("PrijsPP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijstypeAccommodaties() As String
            Get
                Return ResourceManager.GetString("PrijstypeAccommodaties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsVerwijderen() As String
            Get
                Return ResourceManager.GetString("PrijsVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijsVerwijderen1() As String
            Get
                Return ResourceManager.GetString("PrijsVerwijderen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Prijzen() As String
            Get
                Return ResourceManager.GetString("Prijzen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Prijzen1() As String
            Get
                Return ResourceManager.GetString("Prijzen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijzenBijwerken() As String
            Get
                Return ResourceManager.GetString("PrijzenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijzenHerberekenenCaption() As String
            Get
                Return ResourceManager.GetString("PrijzenHerberekenenCaption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrijzenVoorDezePeriode() As String
            Get
                Return ResourceManager.GetString("PrijzenVoorDezePeriode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Procent() As String
            Get
                Return ResourceManager.GetString("Procent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Proefzending() As String
            Get
                Return ResourceManager.GetString("Proefzending", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProgrammaAfsluiten1() As String
            Get
                Return ResourceManager.GetString("ProgrammaAfsluiten1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Provisie() As String
            Get
                Return ResourceManager.GetString("Provisie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Provisie3() As String
            Get
                Return ResourceManager.GetString("Provisie3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Provisie4() As String
            Get
                Return ResourceManager.GetString("Provisie4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProvisiesOpnieuwToekennen() As String
            Get
                Return ResourceManager.GetString("ProvisiesOpnieuwToekennen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rapportage() As String
            Get
                Return ResourceManager.GetString("Rapportage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rapporten() As String
            Get
                Return ResourceManager.GetString("Rapporten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Rateplans() As String
            Get
                Return ResourceManager.GetString("Rateplans", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property recordAlGewijzigd() As String
            Get
                Return ResourceManager.GetString("recordAlGewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Referentie() As String
            Get
                Return ResourceManager.GetString("Referentie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reizigers() As String
            Get
                Return ResourceManager.GetString("Reizigers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReizigerToevoegen() As String
            Get
                Return ResourceManager.GetString("ReizigerToevoegen", resourceCulture)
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

        Friend Shared ReadOnly Property Relatienummer() As String
            Get
                Return ResourceManager.GetString("Relatienummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reserveerdatum() As String
            Get
                Return ResourceManager.GetString("Reserveerdatum", resourceCulture)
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

        Friend Shared ReadOnly Property Reserveringen_s() As String
            Get
                Return ResourceManager.GetString("Reserveringen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringenBijwerken() As String
            Get
                Return ResourceManager.GetString("ReserveringenBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringenIngedeeld() As String
            Get
                Return ResourceManager.GetString("ReserveringenIngedeeld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringenVanaf() As String
            Get
                Return ResourceManager.GetString("ReserveringenVanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringNietGevonden() As String
            Get
                Return ResourceManager.GetString("ReserveringNietGevonden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Reserveringnummer() As String
            Get
                Return ResourceManager.GetString("Reserveringnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringReedsGewijzigd() As String
            Get
                Return ResourceManager.GetString("ReserveringReedsGewijzigd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringsnummerTM() As String
            Get
                Return ResourceManager.GetString("ReserveringsnummerTM", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringsnummerVanaf() As String
            Get
                Return ResourceManager.GetString("ReserveringsnummerVanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReserveringVerwijderen() As String
            Get
                Return ResourceManager.GetString("ReserveringVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Samenvoegen() As String
            Get
                Return ResourceManager.GetString("Samenvoegen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SamenvoegRegels() As String
            Get
                Return ResourceManager.GetString("SamenvoegRegels", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SchermVerlaten() As String
            Get
                Return ResourceManager.GetString("SchermVerlaten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Schoonmaaklijst() As String
            Get
                Return ResourceManager.GetString("Schoonmaaklijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Schoonmaaklijst_s() As String
            Get
                Return ResourceManager.GetString("Schoonmaaklijst_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SchoonmaaklijstAcommodaties() As String
            Get
                Return ResourceManager.GetString("SchoonmaaklijstAcommodaties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SchoonmaaklijstHotel() As String
            Get
                Return ResourceManager.GetString("SchoonmaaklijstHotel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SchoonmaaklijstOpAankomstdatum() As String
            Get
                Return ResourceManager.GetString("SchoonmaaklijstOpAankomstdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelecteerAdministratie() As String
            Get
                Return ResourceManager.GetString("SelecteerAdministratie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelecteerDeAccomodatie() As String
            Get
                Return ResourceManager.GetString("SelecteerDeAccomodatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelecteerDeMapWaarinUDeVoorbeeldenWiltPlaa() As String
            Get
                Return ResourceManager.GetString("SelecteerDeMapWaarinUDeVoorbeeldenWiltPlaa", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelecteerDePeriodenWaarinKortingWordtGegev() As String
            Get
                Return ResourceManager.GetString("SelecteerDePeriodenWaarinKortingWordtGegev", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerInformatie() As String
            Get
                Return ResourceManager.GetString("ServerInformatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerOfFolder() As String
            Get
                Return ResourceManager.GetString("ServerOfFolder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sluiten() As String
            Get
                Return ResourceManager.GetString("Sluiten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SMTPInstellingenGetest() As String
            Get
                Return ResourceManager.GetString("SMTPInstellingenGetest", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SMTPServer() As String
            Get
                Return ResourceManager.GetString("SMTPServer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Soort() As String
            Get
                Return ResourceManager.GetString("Soort", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Soort1() As String
            Get
                Return ResourceManager.GetString("Soort1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Soort2() As String
            Get
                Return ResourceManager.GetString("Soort2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sortering() As String
            Get
                Return ResourceManager.GetString("Sortering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sr() As String
            Get
                Return ResourceManager.GetString("Sr", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Staffel() As String
            Get
                Return ResourceManager.GetString("Staffel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Stamgegevens() As String
            Get
                Return ResourceManager.GetString("Stamgegevens", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Stamgegevens_s() As String
            Get
                Return ResourceManager.GetString("Stamgegevens_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Status() As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Stijl() As String
            Get
                Return ResourceManager.GetString("Stijl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Stijl_s() As String
            Get
                Return ResourceManager.GetString("Stijl_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SuitedForAdult() As String
            Get
                Return ResourceManager.GetString("SuitedForAdult", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SuitedForBaby() As String
            Get
                Return ResourceManager.GetString("SuitedForBaby", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SuitedForChild() As String
            Get
                Return ResourceManager.GetString("SuitedForChild", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SuitedForSenior() As String
            Get
                Return ResourceManager.GetString("SuitedForSenior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SuitedForYouth() As String
            Get
                Return ResourceManager.GetString("SuitedForYouth", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Synchroniseren() As String
            Get
                Return ResourceManager.GetString("Synchroniseren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taal() As String
            Get
                Return ResourceManager.GetString("Taal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taken() As String
            Get
                Return ResourceManager.GetString("Taken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Takenlijst() As String
            Get
                Return ResourceManager.GetString("Takenlijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Talen() As String
            Get
                Return ResourceManager.GetString("Talen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TeBetalen() As String
            Get
                Return ResourceManager.GetString("TeBetalen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Teexporterenbetalingen() As String
            Get
                Return ResourceManager.GetString("Teexporterenbetalingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tekst() As String
            Get
                Return ResourceManager.GetString("Tekst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Telefoon() As String
            Get
                Return ResourceManager.GetString("Telefoon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TemplateAnnulering() As String
            Get
                Return ResourceManager.GetString("TemplateAnnulering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TemplateBevestiging() As String
            Get
                Return ResourceManager.GetString("TemplateBevestiging", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TemplateFactuur() As String
            Get
                Return ResourceManager.GetString("TemplateFactuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TemplateReservering() As String
            Get
                Return ResourceManager.GetString("TemplateReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Templates() As String
            Get
                Return ResourceManager.GetString("Templates", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Termijn() As String
            Get
                Return ResourceManager.GetString("Termijn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TestMailSettings() As String
            Get
                Return ResourceManager.GetString("TestMailSettings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TeVerrekenen() As String
            Get
                Return ResourceManager.GetString("TeVerrekenen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TeVerrekenenFacturen() As String
            Get
                Return ResourceManager.GetString("TeVerrekenenFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TextReserveringenWijzigen() As String
            Get
                Return ResourceManager.GetString("TextReserveringenWijzigen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Titel() As String
            Get
                Return ResourceManager.GetString("Titel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Toepassen() As String
            Get
                Return ResourceManager.GetString("Toepassen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TORKoppeling() As String
            Get
                Return ResourceManager.GetString("TORKoppeling", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tot() As String
            Get
                Return ResourceManager.GetString("Tot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Totaal() As String
            Get
                Return ResourceManager.GetString("Totaal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotaalBtw() As String
            Get
                Return ResourceManager.GetString("TotaalBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotaalExclBtw() As String
            Get
                Return ResourceManager.GetString("TotaalExclBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotaalInclBtw() As String
            Get
                Return ResourceManager.GetString("TotaalInclBtw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotaalOmzet() As String
            Get
                Return ResourceManager.GetString("TotaalOmzet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Totalen() As String
            Get
                Return ResourceManager.GetString("Totalen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotEnMet() As String
            Get
                Return ResourceManager.GetString("TotEnMet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotEnMet1() As String
            Get
                Return ResourceManager.GetString("TotEnMet1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Touroperator() As String
            Get
                Return ResourceManager.GetString("Touroperator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Touroperators() As String
            Get
                Return ResourceManager.GetString("Touroperators", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TouroperatorsBijwerken() As String
            Get
                Return ResourceManager.GetString("TouroperatorsBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TouropProv() As String
            Get
                Return ResourceManager.GetString("TouropProv", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tutorials() As String
            Get
                Return ResourceManager.GetString("Tutorials", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Type() As String
            Get
                Return ResourceManager.GetString("Type", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UHeeftNogGeenKlantGeselecteerd() As String
            Get
                Return ResourceManager.GetString("UHeeftNogGeenKlantGeselecteerd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Uitgebreideeditor() As String
            Get
                Return ResourceManager.GetString("Uitgebreideeditor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Uitgeschakeld() As String
            Get
                Return ResourceManager.GetString("Uitgeschakeld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Uitgiftelijst() As String
            Get
                Return ResourceManager.GetString("Uitgiftelijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UitstaandeKosten() As String
            Get
                Return ResourceManager.GetString("UitstaandeKosten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UitstaandeKostenV2() As String
            Get
                Return ResourceManager.GetString("UitstaandeKostenV2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UitstaandeVoorraad() As String
            Get
                Return ResourceManager.GetString("UitstaandeVoorraad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Uitvinken() As String
            Get
                Return ResourceManager.GetString("Uitvinken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UKuntDezeKlantNietVerwijderenOmdatDezeRese() As String
            Get
                Return ResourceManager.GetString("UKuntDezeKlantNietVerwijderenOmdatDezeRese", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UpdateKlaarKlikHierOmOpnieuwOpTeStarten1() As String
            Get
                Return ResourceManager.GetString("UpdateKlaarKlikHierOmOpnieuwOpTeStarten1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UrlAlgemeneVoorwaarden() As String
            Get
                Return ResourceManager.GetString("UrlAlgemeneVoorwaarden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UwNaam() As String
            Get
                Return ResourceManager.GetString("UwNaam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vakantie() As String
            Get
                Return ResourceManager.GetString("Vakantie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vakanties() As String
            Get
                Return ResourceManager.GetString("Vakanties", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VakantiesBijwerken() As String
            Get
                Return ResourceManager.GetString("VakantiesBijwerken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Van() As String
            Get
                Return ResourceManager.GetString("Van", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vanaf() As String
            Get
                Return ResourceManager.GetString("Vanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vanaf1() As String
            Get
                Return ResourceManager.GetString("Vanaf1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VanHetTotaleFactuurbedrag() As String
            Get
                Return ResourceManager.GetString("VanHetTotaleFactuurbedrag", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VastePrijsInstellen() As String
            Get
                Return ResourceManager.GetString("VastePrijsInstellen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Veld() As String
            Get
                Return ResourceManager.GetString("Veld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verrekenen() As String
            Get
                Return ResourceManager.GetString("Verrekenen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VersieX0X100() As String
            Get
                Return ResourceManager.GetString("VersieX0X100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Versturen() As String
            Get
                Return ResourceManager.GetString("Versturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertaalGroepX0() As String
            Get
                Return ResourceManager.GetString("VertaalGroepX0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vertrek() As String
            Get
                Return ResourceManager.GetString("Vertrek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertrekdagNietMeeSelecteren() As String
            Get
                Return ResourceManager.GetString("VertrekdagNietMeeSelecteren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vertrekdatum() As String
            Get
                Return ResourceManager.GetString("Vertrekdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertrekdatumIsFactuurdatum() As String
            Get
                Return ResourceManager.GetString("VertrekdatumIsFactuurdatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vertrekken() As String
            Get
                Return ResourceManager.GetString("Vertrekken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertreklijstKlanten() As String
            Get
                Return ResourceManager.GetString("VertreklijstKlanten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertreklijstKlanten_s() As String
            Get
                Return ResourceManager.GetString("VertreklijstKlanten_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vertrektijd() As String
            Get
                Return ResourceManager.GetString("Vertrektijd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertrekTotEnMet() As String
            Get
                Return ResourceManager.GetString("VertrekTotEnMet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VertrekVanaf() As String
            Get
                Return ResourceManager.GetString("VertrekVanaf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vervaldatum() As String
            Get
                Return ResourceManager.GetString("Vervaldatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vervallen() As String
            Get
                Return ResourceManager.GetString("Vervallen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VervallenAanbetalingen() As String
            Get
                Return ResourceManager.GetString("VervallenAanbetalingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VervallenAanbetalingen1() As String
            Get
                Return ResourceManager.GetString("VervallenAanbetalingen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VervallenFacturen() As String
            Get
                Return ResourceManager.GetString("VervallenFacturen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VervallenRestbetalingen() As String
            Get
                Return ResourceManager.GetString("VervallenRestbetalingen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ververzengegevens() As String
            Get
                Return ResourceManager.GetString("Ververzengegevens", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verwijderd() As String
            Get
                Return ResourceManager.GetString("Verwijderd", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verwijderen_s() As String
            Get
                Return ResourceManager.GetString("Verwijderen_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerwijderenMislukt() As String
            Get
                Return ResourceManager.GetString("VerwijderenMislukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerwijderMap() As String
            Get
                Return ResourceManager.GetString("VerwijderMap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerwijderReservering() As String
            Get
                Return ResourceManager.GetString("VerwijderReservering", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verzamelfactuur() As String
            Get
                Return ResourceManager.GetString("Verzamelfactuur", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Verzenden() As String
            Get
                Return ResourceManager.GetString("Verzenden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Volgende() As String
            Get
                Return ResourceManager.GetString("Volgende", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Volgende1() As String
            Get
                Return ResourceManager.GetString("Volgende1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VolgendFactuurnummer() As String
            Get
                Return ResourceManager.GetString("VolgendFactuurnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VolgendReserveringsnummer() As String
            Get
                Return ResourceManager.GetString("VolgendReserveringsnummer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Volw() As String
            Get
                Return ResourceManager.GetString("Volw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VolwassenVanaf0Jaar() As String
            Get
                Return ResourceManager.GetString("VolwassenVanaf0Jaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VolwassenVanafX0Jaar() As String
            Get
                Return ResourceManager.GetString("VolwassenVanafX0Jaar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VolwassenVanafX0Jaar1() As String
            Get
                Return ResourceManager.GetString("VolwassenVanafX0Jaar1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Voor() As String
            Get
                Return ResourceManager.GetString("Voor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Voorbeeld() As String
            Get
                Return ResourceManager.GetString("Voorbeeld", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Voorschot() As String
            Get
                Return ResourceManager.GetString("Voorschot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Voorschotten() As String
            Get
                Return ResourceManager.GetString("Voorschotten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VoorschottenBerekenen() As String
            Get
                Return ResourceManager.GetString("VoorschottenBerekenen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vorige() As String
            Get
                Return ResourceManager.GetString("Vorige", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vorige_s() As String
            Get
                Return ResourceManager.GetString("Vorige_s", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VorigeVoorschotten() As String
            Get
                Return ResourceManager.GetString("VorigeVoorschotten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VrijeVelden() As String
            Get
                Return ResourceManager.GetString("VrijeVelden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VrijVeld1() As String
            Get
                Return ResourceManager.GetString("VrijVeld1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VrijVeld2() As String
            Get
                Return ResourceManager.GetString("VrijVeld2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VrijVeld3() As String
            Get
                Return ResourceManager.GetString("VrijVeld3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VrijVeld4() As String
            Get
                Return ResourceManager.GetString("VrijVeld4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VrijVeld5() As String
            Get
                Return ResourceManager.GetString("VrijVeld5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Waarde() As String
            Get
                Return ResourceManager.GetString("Waarde", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WaardeNa() As String
            Get
                Return ResourceManager.GetString("WaardeNa", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WaardeVoor() As String
            Get
                Return ResourceManager.GetString("WaardeVoor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Wachtwoord() As String
            Get
                Return ResourceManager.GetString("Wachtwoord", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Wachtwoord1() As String
            Get
                Return ResourceManager.GetString("Wachtwoord1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WachtwoordOnline() As String
            Get
                Return ResourceManager.GetString("WachtwoordOnline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WachtwoordVerwijderen() As String
            Get
                Return ResourceManager.GetString("WachtwoordVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDeBatchWiltStartenEenmaalGes() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDeBatchWiltStartenEenmaalGes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDeKlantgegevensWiltOvernemen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDeKlantgegevensWiltOvernemen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeActieWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeActieWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeBetaalwijzeWiltVerwijder() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeBetaalwijzeWiltVerwijder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeBriefWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeBriefWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeGebruikerWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeGebruikerWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeGebruikerWiltVerwijderen1() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeGebruikerWiltVerwijderen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeKlantWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeKlantWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeKostenWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeKostenWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeLayoutWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeLayoutWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezePrijsWiltVerwijderen() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezePrijsWiltVerwijderen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezePrijsWiltVerwijderen1() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezePrijsWiltVerwijderen1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUDezeReserveringWiltVerwijder() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUDezeReserveringWiltVerwijder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeetUZekerDatUHetProgrammaWiltAfsluiten() As String
            Get
                Return ResourceManager.GetString("WeetUZekerDatUHetProgrammaWiltAfsluiten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Weken() As String
            Get
                Return ResourceManager.GetString("Weken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WijzigingenAnderePcSControleren() As String
            Get
                Return ResourceManager.GetString("WijzigingenAnderePcSControleren", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WijzigingenAnderePcSOvernemen() As String
            Get
                Return ResourceManager.GetString("WijzigingenAnderePcSOvernemen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WijzigingenNogNietOpgeslagen() As String
            Get
                Return ResourceManager.GetString("WijzigingenNogNietOpgeslagen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WijzigingenOpslaan() As String
            Get
                Return ResourceManager.GetString("WijzigingenOpslaan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WijzigNaam() As String
            Get
                Return ResourceManager.GetString("WijzigNaam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WiltUDeKlantenSamenvoegenDezeActieIsNietMe() As String
            Get
                Return ResourceManager.GetString("WiltUDeKlantenSamenvoegenDezeActieIsNietMe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WiltUDeOpgeslagenLayoutInstellen() As String
            Get
                Return ResourceManager.GetString("WiltUDeOpgeslagenLayoutInstellen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowsAuthenticatie() As String
            Get
                Return ResourceManager.GetString("WindowsAuthenticatie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowsLoginnaam() As String
            Get
                Return ResourceManager.GetString("WindowsLoginnaam", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Wissellijst() As String
            Get
                Return ResourceManager.GetString("Wissellijst", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Wissellijst1() As String
            Get
                Return ResourceManager.GetString("Wissellijst1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WissellijstVanTot() As String
            Get
                Return ResourceManager.GetString("WissellijstVanTot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Woonplaats() As String
            Get
                Return ResourceManager.GetString("Woonplaats", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X0VanX1() As String
            Get
                Return ResourceManager.GetString("X0VanX1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property X0WiltUTochDoorgaan() As String
            Get
                Return ResourceManager.GetString("X0WiltUTochDoorgaan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZelfcontroleVoorOnlineBoeken() As String
            Get
                Return ResourceManager.GetString("ZelfcontroleVoorOnlineBoeken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZetEenVinkjeVoorDeDagenWaaropGastenKunnenA() As String
            Get
                Return ResourceManager.GetString("ZetEenVinkjeVoorDeDagenWaaropGastenKunnenA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ZetEenVinkjeVoorDePeriodesDieBoekbaarZijnI() As String
            Get
                Return ResourceManager.GetString("ZetEenVinkjeVoorDePeriodesDieBoekbaarZijnI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zoeken() As String
            Get
                Return ResourceManager.GetString("Zoeken", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
