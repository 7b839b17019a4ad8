' Flattens a reservation or final settlement, its guest, its invoice customer, the company
' settings and the first arrangement and accommodation on it into one object of plain properties
' that print layouts and mail templates can read by name. Each of the three constructors fills the
' same properties from a different source: a final settlement plus a customer ID, a reservation
' with an explicit unit of work and settings objects, or a reservation alone that looks everything
' up through singleton list controllers. The two reservation constructors also compute the payment
' amounts, build customer-portal payment links and image URLs, and substitute angle-bracket
' placeholders in the settings' TemplateText. All work happens during construction; afterwards the
' object only carries values.
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models

''' <summary>
''' Properties fall into groups by prefix: Instelling* hold company settings, Gast* the guest on the
''' reservation, Factuur* the invoice customer, Accommodatie* and Eigenaar* the first printable
''' accommodation line and its owner, and the unprefixed customer fields a customer whose source
''' depends on which constructor ran.
''' </summary>
Public Class ReserveringMailMerge

    ''' <summary>
    ''' Builds the merge data for a final settlement. Company settings and print texts come from the
    ''' singleton settings controllers and the customer is loaded by ID through
    ''' KlantLijstController. Only the number, date, invoice date and the passed memo are taken from
    ''' the settlement itself. The reservation, accommodation, payment, logo and template properties
    ''' are not filled, so they keep their defaults: Nothing, zero or the default Date. No Try
    ''' guards the lookups here, so the customer must exist and have Land1 and Taal1 loaded, or the
    ''' constructor throws.
    ''' </summary>
    Public Sub New(ByVal reservering As EindAfrekening, ByVal memo As String, klant As Integer)

        Dim onlineinstellingen = OnlineInstellingenBeheerController.InstanceGet().GetObservableObject()
        Dim instellingen = InstellingenBeheerController.InstanceGet().GetObservableObject()
        ' PrintFields holds free texts per language; they are matched to the customer's language
        ' further down.
        Dim printfields = InstellingenBeheerController.InstanceGet().PrintFields

        ' The settings values are copied into this object, so later changes to the settings object
        ' do not show up here.
        Me.InstellingNaam = instellingen.Naam
        Me.InstellingAdres = instellingen.Adres
        Me.InstellingPostcodePlaats = instellingen.PostcodePlaats
        Me.InstellingVolgendFactuurnummer = instellingen.VolgendFactuurnummer
        Me.InstellingVolgendReserveringnummer = instellingen.VolgendReserveringnummer
        Me.InstellingVrijveld1 = instellingen.Vrijveld1
        Me.InstellingVrijveld2 = instellingen.Vrijveld2
        Me.InstellingVrijveld3 = instellingen.Vrijveld3
        Me.InstellingVrijveld4 = instellingen.Vrijveld4
        Me.InstellingVrijveld5 = instellingen.Vrijveld5
        Me.InstellingIban = instellingen.Iban
        Me.InstellingBic = instellingen.Bic

        ' The result is used without a Nothing check, so an ID with no matching customer ends in a
        ' NullReferenceException on the next line.
        Dim klantenDetails = KlantLijstController.GetById(klant)

        Me.Klantnummer = klantenDetails.Code

        ' naam and Contactpersoon both receive the contact person.
        Me.naam = klantenDetails.Contactpersoon
        Me.Contactpersoon = klantenDetails.Contactpersoon

        Me.Straat = klantenDetails.Straat
        Me.Huisnummer = klantenDetails.Huisnummer
        Me.HuisnummerToevoeging = klantenDetails.HuisnummerToevoeging
        Me.Adres = klantenDetails.Adres

        ' The null-conditional call leaves Postcode Nothing instead of throwing when the customer
        ' has no postcode. Any other value is upper-cased, so "1234 ab" becomes "1234 AB".
        Me.Postcode = klantenDetails.Postcode?.ToUpper()
        Me.Plaats = klantenDetails.Woonplaats

        Dim landNaamGast As String = ""


        ' The country name is localized. Each description of the customer's country whose Taal
        ' equals the customer's language overwrites landNaamGast. The loop does not stop, so with
        ' several matches the last one wins.
        For Each Landomschrijving In klantenDetails.Land1.LandOmschrijving

            If Landomschrijving.Taal = klantenDetails.Taal Then
                landNaamGast = Landomschrijving.Omschrijving
            End If

        Next

        ' When no description matched, or the match was blank or whitespace, the country's own
        ' Landnaam is the fallback.
        If String.IsNullOrWhiteSpace(landNaamGast) Then
            landNaamGast = klantenDetails.Land1.Landnaam
        End If
        Me.Land = landNaamGast


        ' The language name follows the same pattern. The descriptions on the customer's language
        ' entity are searched for one written in the customer's own language, with
        ' Taal1.Omschrijving as the fallback.
        Dim taalnaamgast As String = ""
        For Each TaalOmschrijving In klantenDetails.Taal1.LandOmschrijving

            If TaalOmschrijving.Taal = klantenDetails.Taal Then
                taalnaamgast = TaalOmschrijving.Omschrijving
            End If

        Next

        If String.IsNullOrWhiteSpace(taalnaamgast) Then
            taalnaamgast = klantenDetails.Taal1.Omschrijving
        End If

        ' Picks the print free texts for the customer's language. The loop does not stop at the
        ' first match, so if two PrintField rows share a TaalID the later row's texts are kept.
        ' With no match the five properties stay Nothing.
        For Each printf As PrintField In printfields
            If printf.TaalID = klantenDetails.Taal Then

                Me.InstellingVrijeText1 = printf.FreeText1
                Me.InstellingVrijeText2 = printf.FreeText2
                Me.InstellingVrijeText3 = printf.FreeText3
                Me.InstellingVrijeText4 = printf.FreeText4
                Me.InstellingVrijeText5 = printf.FreeText5

            End If

        Next

        Me.Taal = taalnaamgast

        Me.Aanhef = klantenDetails.Aanhef
        Me.Voornaam = klantenDetails.Voornaam
        Me.Tussenvoegsel = klantenDetails.Tussenvoegsel
        Me.Achternaam = klantenDetails.Achternaam
        Me.Telefoon = klantenDetails.TelefoonThuis
        Me.Telefoon2 = klantenDetails.TelefoonMobiel
        Me.Fax = klantenDetails.Fax
        Me.Email = klantenDetails.Email
        Me.Rekeninghouder = klantenDetails.NaamRekeninghouder
        Me.Rekeningnummer = klantenDetails.Bankrekeningnummer
        Me.IBAN = klantenDetails.IBAN

        Me.KlantVrijveld1 = klantenDetails.Vrijveld1
        Me.KlantVrijveld2 = klantenDetails.Vrijveld2
        Me.KlantVrijveld3 = klantenDetails.Vrijveld3
        Me.KlantVrijveld4 = klantenDetails.Vrijveld4
        Me.KlantVrijveld5 = klantenDetails.Vrijveld5

        Me.BtwNummer = klantenDetails.Btwnr

        ' These four fields are the only ones taken from the settlement. Factuurnummer receives
        ' the settlement's Nummer, and Datum and FactuurDatum its two dates.
        Me.Memo = memo
        Me.Factuurnummer = reservering.Nummer
        Me.Datum = reservering.Datum
        Me.FactuurDatum = reservering.FactuurDatum

    End Sub
    ''' <summary>
    ''' Builds the full merge data from a reservation. Every lookup goes through the given unit of
    ''' work, and the two settings objects are passed in instead of being read from the singleton
    ''' controllers. The unprefixed customer fields describe the invoice customer when the
    ''' reservation has one and the guest otherwise, while the Gast* fields always describe
    ''' reservering.Klant. Most secondary lookups sit in Try blocks that swallow exceptions, so
    ''' missing language or country data leaves the affected properties at their defaults and the
    ''' rest of the merge still completes.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal unitOfWork As Garrofen.Data.Interfaces.IUnitOfWork, ByVal instellingenOnline As InstellingenOnline, instellingen As Instelling)

        Dim onlineinstellingen = instellingenOnline
        ' All print field rows are read into a list once here and filtered by the customer's
        ' language later.
        Dim printfields = unitOfWork.PrintField.FindAll.ToList

        Me.InstellingNaam = instellingen.Naam
        Me.InstellingAdres = instellingen.Adres
        Me.InstellingPostcodePlaats = instellingen.PostcodePlaats
        Me.InstellingVolgendFactuurnummer = instellingen.VolgendFactuurnummer
        Me.InstellingVolgendReserveringnummer = instellingen.VolgendReserveringnummer
        Me.InstellingVrijveld1 = instellingen.Vrijveld1
        Me.InstellingVrijveld2 = instellingen.Vrijveld2
        Me.InstellingVrijveld3 = instellingen.Vrijveld3
        Me.InstellingVrijveld4 = instellingen.Vrijveld4
        Me.InstellingVrijveld5 = instellingen.Vrijveld5
        Me.InstellingIban = instellingen.Iban
        Me.InstellingBic = instellingen.Bic
        Me.Bron = reservering.Bron

        ' The billing customer takes precedence. When FactuurKlant is set, Klantnummer, the
        ' address and contact fields, KlantVrijveld1-5 and the template placeholders all describe
        ' that customer. Otherwise they describe the guest.
        Dim klant As Klant
        If Not reservering.FactuurKlant Is Nothing Then
            klant = reservering.FactuurKlant
        Else
            klant = reservering.Klant
        End If

        Me.Klantnummer = klant.Code

        Me.naam = klant.Contactpersoon
        Me.Contactpersoon = klant.Contactpersoon

        Me.Straat = klant.Straat
        Me.Huisnummer = klant.Huisnummer
        Me.HuisnummerToevoeging = klant.HuisnummerToevoeging
        Me.Adres = klant.Adres

        Me.Postcode = klant.Postcode?.ToUpper()
        Me.Plaats = klant.Woonplaats

        Dim landNaamGast As String = ""

        Try
            ' The country is loaded together with its descriptions. If no country has the
            ' customer's Land ID, land is Nothing and the next line throws. The Catch swallows
            ' that, and the following block falls back to the Land1 navigation property.
            Dim land = unitOfWork.Land.IncludeOptimizedByPath("LandOmschrijving").Where(Function(l) l.ID = klant.Land).FirstOrDefault
            Me.LandLocale = land.LandLocale
            Me.LandVrijveld = land.Vrijveld
            For Each Landomschrijving In land.LandOmschrijving

                If Landomschrijving.Taal = klant.Taal Then
                    landNaamGast = Landomschrijving.Omschrijving
                End If

            Next
            If String.IsNullOrWhiteSpace(landNaamGast) Then
                landNaamGast = land.Landnaam
            End If
        Catch ex As Exception

        End Try
        ' This is a second chance for the name and locale through klant.Land1. LandLocale and
        ' LandVrijveld are only taken from Land1 when the first lookup left LandLocale blank, so
        ' both come from the same country row. If Land1 is Nothing when one of these reads is
        ' needed, the exception skips the assignment to Land, which then stays Nothing even when a
        ' name was already found.
        Try
            If String.IsNullOrWhiteSpace(landNaamGast) Then
                landNaamGast = klant.Land1.Landnaam
            End If
            If String.IsNullOrWhiteSpace(Me.LandLocale) Then
                Me.LandLocale = klant.Land1.LandLocale
                Me.LandVrijveld = klant.Land1.Vrijveld
            End If
            Me.Land = landNaamGast
        Catch ex As Exception

        End Try
        ' LandLocale is never left blank after this point. A missing or empty locale becomes "en",
        ' which is also the value the <LandLocale> placeholder receives.
        If String.IsNullOrWhiteSpace(Me.LandLocale) Then
            Me.LandLocale = "en"
        End If


        ' Resolves the language name of the customer chosen above. A missing Taal1 throws inside
        ' the Try and leaves Taal Nothing.
        Try

            Dim taalnaamgast As String = ""
            For Each TaalOmschrijving In klant.Taal1.LandOmschrijving

                If TaalOmschrijving.Taal = klant.Taal Then
                    taalnaamgast = TaalOmschrijving.Omschrijving
                End If

            Next

            If String.IsNullOrWhiteSpace(taalnaamgast) Then
                taalnaamgast = klant.Taal1.Omschrijving
            End If

            Me.Taal = taalnaamgast

        Catch ex As Exception

        End Try

        Me.Aanhef = klant.Aanhef
        Me.Voornaam = klant.Voornaam
        Me.Tussenvoegsel = klant.Tussenvoegsel
        Me.Achternaam = klant.Achternaam
        Me.Telefoon = klant.TelefoonThuis
        Me.Telefoon2 = klant.TelefoonMobiel
        Me.Fax = klant.Fax
        Me.Email = klant.Email
        Me.Rekeninghouder = klant.NaamRekeninghouder
        Me.Rekeningnummer = klant.Bankrekeningnummer
        Me.IBAN = klant.IBAN

        Me.BtwNummer = klant.Btwnr


        ' The reservation memo is stored as RTF. Loading it into a DevExpress
        ' RichEditDocumentServer and reading Text yields the plain text without formatting codes.
        ' The Using block disposes the server afterwards.
        Using document As New DevExpress.XtraRichEdit.RichEditDocumentServer
            document.RtfText = reservering.Memo
            Me.Memo = document.Text
        End Using

        ' Uses the same last-match-wins selection of print texts by language as the first
        ' constructor, here guarded by a Try.
        Try


            For Each printf As PrintField In printfields
                If printf.TaalID = klant.Taal Then

                    Me.InstellingVrijeText1 = printf.FreeText1
                    Me.InstellingVrijeText2 = printf.FreeText2
                    Me.InstellingVrijeText3 = printf.FreeText3
                    Me.InstellingVrijeText4 = printf.FreeText4
                    Me.InstellingVrijeText5 = printf.FreeText5

                End If

            Next
        Catch ex As Exception

        End Try

        ' The guest fields always come from reservering.Klant, whether or not there is a billing
        ' customer. Without one they repeat the unprefixed fields. These reads are outside any
        ' Try, so the reservation must have its Klant loaded.
        Me.GastKlantnummer = reservering.Klant.Code

        Me.Gastnaam = reservering.Klant.Contactpersoon
        Me.GastContactpersoon = reservering.Klant.Contactpersoon

        Me.GastStraat = reservering.Klant.Straat
        Me.GastHuisnummer = reservering.Klant.Huisnummer
        Me.GastHuisnummerToevoeging = reservering.Klant.HuisnummerToevoeging
        Me.GastAdres = reservering.Klant.Adres

        Me.GastPostcode = reservering.Klant.Postcode?.ToUpper()
        Me.GastPlaats = reservering.Klant.Woonplaats

        Try

            Dim taalnaamgast As String = ""
            For Each TaalOmschrijving In reservering.Klant.Taal1.LandOmschrijving

                If TaalOmschrijving.Taal = reservering.Klant.Taal Then
                    taalnaamgast = TaalOmschrijving.Omschrijving
                End If

            Next

            If String.IsNullOrWhiteSpace(taalnaamgast) Then
                taalnaamgast = reservering.Klant.Taal1.Omschrijving
            End If

            Me.GastTaal = taalnaamgast

        Catch ex As Exception

        End Try

        Try

            ' GastLand is the plain Landnaam, not the language-specific description used for Land.
            Me.GastLand = reservering.Klant.Land1.Landnaam
        Catch ex As Exception

        End Try


        Me.GastAanhef = reservering.Klant.Aanhef
        Me.GastVoornaam = reservering.Klant.Voornaam
        Me.GastTussenvoegsel = reservering.Klant.Tussenvoegsel
        Me.GastAchternaam = reservering.Klant.Achternaam
        Me.GastBedrijfsnaam = reservering.Klant.Bedrijfsnaam
        Me.GastTelefoon = reservering.Klant.TelefoonThuis
        Me.GastTelefoon2 = reservering.Klant.TelefoonMobiel
        Me.GastFax = reservering.Klant.Fax
        Me.GastEmail = reservering.Klant.Email
        Me.GastRekeninghouder = reservering.Klant.NaamRekeninghouder
        Me.GastRekeningnummer = reservering.Klant.Bankrekeningnummer
        Me.GastIBAN = reservering.Klant.IBAN

        Me.GastBTWNummer = reservering.Klant.Btwnr

        ' The Factuur* fields are only filled when a separate billing customer exists. Without one
        ' they stay Nothing in this constructor, whereas the third constructor copies the guest
        ' into them.
        If Not reservering.FactuurKlant Is Nothing Then
            Me.FactuurKlantnummer = reservering.FactuurKlant.Code

            Me.Factuurnaam = reservering.FactuurKlant.Contactpersoon
            Me.FactuurContactpersoon = reservering.FactuurKlant.Contactpersoon
            Me.FactuurBedrijfsnaam = reservering.FactuurKlant.Bedrijfsnaam


            Me.FactuurStraat = reservering.FactuurKlant.Straat
            Me.FactuurHuisnummer = reservering.FactuurKlant.Huisnummer
            Me.FactuurHuisnummerToevoeging = reservering.FactuurKlant.HuisnummerToevoeging
            Me.FactuurAdres = reservering.FactuurKlant.Adres

            Me.FactuurPostcode = reservering.FactuurKlant.Postcode?.ToUpper()
            Me.FactuurPlaats = reservering.FactuurKlant.Woonplaats

            Me.FactuurIBAN = reservering.FactuurKlant.IBAN

            Try

                Dim taalnaamgast As String = ""
                For Each TaalOmschrijving In reservering.FactuurKlant.Taal1.LandOmschrijving

                    If TaalOmschrijving.Taal = reservering.FactuurKlant.Taal Then
                        taalnaamgast = TaalOmschrijving.Omschrijving
                    End If

                Next

                If String.IsNullOrWhiteSpace(taalnaamgast) Then
                    taalnaamgast = reservering.FactuurKlant.Taal1.Omschrijving
                End If

                Me.FactuurTaal = taalnaamgast

            Catch ex As Exception

            End Try

            Try


                Me.FactuurLand = reservering.FactuurKlant.Land1.Landnaam
            Catch ex As Exception

            End Try

            Me.FactuurAanhef = reservering.FactuurKlant.Aanhef
            Me.FactuurVoornaam = reservering.FactuurKlant.Voornaam
            Me.FactuurTussenvoegsel = reservering.FactuurKlant.Tussenvoegsel
            Me.FactuurAchternaam = reservering.FactuurKlant.Achternaam
            Me.FactuurTelefoon = reservering.FactuurKlant.TelefoonThuis
            Me.FactuurTelefoon2 = reservering.FactuurKlant.TelefoonMobiel
            Me.FactuurFax = reservering.FactuurKlant.Fax
            Me.FactuurEmail = reservering.FactuurKlant.Email
            Me.FactuurRekeninghouder = reservering.FactuurKlant.NaamRekeninghouder
            Me.FactuurRekeningnummer = reservering.FactuurKlant.Bankrekeningnummer
            Me.FactuurBTWNummer = reservering.FactuurKlant.Btwnr

        End If

        Dim aankomstdatum = reservering.Aankomstdatum

        ' This is the whole number of days from the booking date to arrival. TimeSpan.Days
        ' truncates, so a booking at 18:00 for an arrival nine days later at 14:00 (8 days 20
        ' hours) gives 8. A missing Datum becomes the default Date, which makes the count very
        ' large.
        Me.DagenVoorAankomst = (aankomstdatum - reservering.Datum.GetValueOrDefault).Days
        ' Only calendar dates are compared, so the time of day is ignored. Arriving at 15:00 and
        ' leaving seven days later at 10:00 gives 7 nights.
        Me.AantalNachten = (reservering.Vertrekdatum.Date - reservering.Aankomstdatum.Date).Days
        Me.Aankomstdatum = reservering.Aankomstdatum
        Me.Vertrekdatum = reservering.Vertrekdatum

        Me.ReserveringNummer = reservering.Reserveringnummer
        Me.Factuurnummer = reservering.Factuurnummer.GetValueOrDefault
        Me.InvoicenumberWithPrefix = reservering.InvoicenumberWithPrefix
        Me.Aantalpersonen = reservering.AantalPersonen
        Me.AantalHuisdieren = reservering.Huisdier.GetValueOrDefault
        Me.AantalKind = reservering.Kind.GetValueOrDefault
        Me.AantalJongeren = reservering.Jongeren.GetValueOrDefault
        Me.AantalVolwassen = reservering.Volwassen
        Me.AantalSenior = reservering.Senior.GetValueOrDefault
        Me.Datum = reservering.Datum.GetValueOrDefault
        Me.BevestigingDatum = reservering.Bevestigingdatum.GetValueOrDefault
        Me.AnnuleringsDatum = reservering.Annuleringdatum.GetValueOrDefault
        Me.FactuurDatum = reservering.Factuurdatum.GetValueOrDefault
        ' OptieVervaldatum is copied as a nullable value, so a reservation without an option
        ' expiry date keeps Nothing here. The other dates fall back to the default Date.
        Me.OptieVervaldatum = reservering.OptieVervaldatum
        Me.VervalDatum = reservering.Vervaldatum.GetValueOrDefault
        Me.AanbetalingDatum = reservering.Aanbetalingsdatum.GetValueOrDefault
        Me.PayOnArrival = reservering.PayOnArrival.GetValueOrDefault
        Me.AanbetalingBedrag = reservering.Aanbetalingbedrag.GetValueOrDefault
        Me.BetalenVoor = reservering.Betaaldatum.GetValueOrDefault
        ' The remaining payment is the total including VAT minus the deposit and the
        ' pay-on-arrival amount, with each missing value counted as zero. For example, 1000 - 300
        ' - 50 gives 650. In this constructor the result is used as computed, even when it is
        ' below zero.
        Me.RestBetalingBedrag = reservering.TotaalInclusiefBtw.GetValueOrDefault - reservering.Aanbetalingbedrag.GetValueOrDefault - reservering.PayOnArrival.GetValueOrDefault

        Me.BetaaldBedrag = reservering.Betaald.GetValueOrDefault
        Me.TeBetalen = reservering.Openstaand


        Me.TotaalInclusiefBtw = reservering.TotaalInclusiefBtw.GetValueOrDefault
        Me.TotaalExclusiefBtw = reservering.TotaalExclusiefBtw.GetValueOrDefault
        Me.BtwHoog = reservering.TotaalBtwHoog.GetValueOrDefault
        Me.BtwLaag = reservering.TotaalBtwLaag.GetValueOrDefault
        Me.BtwOverig = reservering.TotaalbtwOverig.GetValueOrDefault

        ' Every logo variant combines the online account's user name, the text "settings" followed
        ' by the settings ID, and a size suffix, in both JPEG and WebP form. The URLs are built as
        ' text only; no request checks that the images exist.
        Me.LogoSmall = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_small.jpg"
        Me.LogoMedium = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_medium.jpg"
        Me.LogoLarge = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_large.jpg"
        Me.Logo1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_1400.jpg"
        Me.Logo800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_800.jpg"
        Me.Logo400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_400.jpg"
        Me.Logo200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_200.jpg"

        Me.LogoWebp2000 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_2000.webp"
        Me.LogoWebp1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_1400.webp"
        Me.LogoWebp800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_800.webp"
        Me.LogoWebp400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_400.webp"
        Me.LogoWebp200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_200.webp"
        Me.Vrijveld1 = reservering.Vrijveld1
        Me.Vrijveld2 = reservering.Vrijveld2
        Me.Vrijveld3 = reservering.Vrijveld3
        Me.Vrijveld4 = reservering.Vrijveld4
        Me.Vrijveld5 = reservering.Vrijveld5

        Me.ExternReserveringnummer = reservering.ExternReserveringnummer

        Me.KlantVrijveld1 = klant.Vrijveld1
        Me.KlantVrijveld2 = klant.Vrijveld2
        Me.KlantVrijveld3 = klant.Vrijveld3
        Me.KlantVrijveld4 = klant.Vrijveld4
        Me.KlantVrijveld5 = klant.Vrijveld5

        Me.NoodNaam = reservering.NoodNaam
        Me.NoodNummer = reservering.NoodTelefoonnummer
        Me.HcontrolPin = reservering.HcontrolPin
        Me.SecureUrl3D = reservering.CreditCard3DSecureUrl


        ' The portal URL is the configured base followed directly by the OnlineCheckinId, with no
        ' separator added. The configured base must therefore already end where the ID belongs.
        Me.KlantportaalUrl = String.Format("{0}{1}", onlineinstellingen.KlantportaalUrl, reservering.OnlineCheckinId.ToString)

        ' Payment links reuse the portal URL, with every occurrence of "OnlineCheckin" replaced by
        ' "AddPayment". If the base does not contain that text, the payment links equal the
        ' check-in URL plus the amount.
        Dim payment As String = Me.KlantportaalUrl.Replace("OnlineCheckin", "AddPayment")

        ' The amount is appended in cents. Convert.ToInt32 on a Decimal rounds to the nearest
        ' integer with ties to even, so a deposit of 125.50 gives /12550 and 12.345 gives /1234.
        Me.BetaalUrlAanbetaling = String.Format("{0}/{1}", payment, Convert.ToInt32(reservering.Aanbetalingbedrag.GetValueOrDefault * 100))
        Me.BetaalUrlRestbetaling = String.Format("{0}/{1}", payment, Convert.ToInt32((reservering.TotaalInclusiefBtw.GetValueOrDefault - reservering.Aanbetalingbedrag.GetValueOrDefault - reservering.PayOnArrival.GetValueOrDefault) * 100))
        ' The open-balance link always carries 0 as its amount.
        Me.BetaalUrlOpenstaand = String.Format("{0}/{1}", payment, 0)
        Me.BetaalUrlOnArrival = String.Format("{0}/{1}", payment, Convert.ToInt32(reservering.PayOnArrival.GetValueOrDefault * 100))

        ' An online reservation created from a previous one also gets a link and an amount for the
        ' previous reservation's unpaid balance, total minus paid. For example, a total of 800
        ' with 500 paid gives 300 and a link ending in /30000. The result of FindById is used
        ' without a Nothing check.
        If reservering.Status = ReserveringStatus.Online Then
            If reservering.BronReserveringID.HasValue Then

                Dim vorige = unitOfWork.Reservering.FindById(reservering.BronReserveringID.Value)

                Dim url = String.Format("{0}/{1}", String.Format("{0}{1}", onlineinstellingen.KlantportaalUrl, vorige.OnlineCheckinId.ToString).Replace("OnlineCheckin", "AddPayment"), Convert.ToInt32((vorige.TotaalInclusiefBtw.GetValueOrDefault - vorige.Betaald.GetValueOrDefault) * 100))
                Me.BetaalUrlGeannuleerd = url
                Me.TeBetalenGeanulleerd = vorige.TotaalInclusiefBtw.GetValueOrDefault - vorige.Betaald.GetValueOrDefault

            End If

        End If

        ' Only the tour operator's name is kept. FindById must find the operator, because its
        ' result is read directly.
        If reservering.TouroperatorID.HasValue Then
            Dim tourobd = unitOfWork.Touroperator

            Dim touroperator = tourobd.FindById(reservering.TouroperatorID.Value)
            Me.TouroperatorNaam = touroperator.Naam

        End If

        ' Only the first reservation line with an arrangement is used. If that arrangement cannot
        ' be loaded, the loop also stops, so later arrangement lines are never tried and the
        ' Arrangement* fields stay Nothing.
        For Each Regel In reservering.ReserveringRegel

            If Regel.ArrangementID.HasValue Then
                Dim arrangement = unitOfWork.Arrangement.IncludeOptimizedByPath("ArrangementLand").Where(Function(a) a.ID = Regel.ArrangementID.Value).FirstOrDefault
                If arrangement Is Nothing Then
                    Exit For
                End If
                Me.ArrangementNaam = arrangement.Naam
                ' Descriptions are matched on the customer's language and the loop keeps going, so
                ' the last matching description wins.
                For Each Omschrijving In arrangement.ArrangementLand

                    If Omschrijving.Taal = klant.Taal Then

                        Me.ArrangementOmschrijving = Omschrijving.Omschrijving
                        Me.ArrangementBeschrijving = Omschrijving.OnlineOmschrijving
                    End If

                Next

                Exit For
            End If

        Next

        ' Accommodation data comes from the first line that has an accommodation and is not hidden
        ' on print; the Exit For at the end of the block skips the remaining lines. The loaded
        ' accommodation is used without a Nothing check, so it must exist for that line.
        For Each Regel In reservering.ReserveringRegel

            If Regel.Accommodatie.HasValue AndAlso Regel.HideOnPrint = False Then

                Dim accommodatie = unitOfWork.Accommodatie.IncludeOptimizedByPath("AccommodatieLand").Where(Function(l) l.ID = Regel.Accommodatie.Value).FirstOrDefault
                ' FillHoofdafbeelding runs before the image URLs are built, and those URLs read
                ' accommodatie.HoofdAfbeeldingID.
                AccommodatieLijstController.FillHoofdafbeelding(accommodatie, unitOfWork)

                If accommodatie.Eigenaar.HasValue Then
                    ' Only the owner's contact person, home phone and e-mail are selected. When no
                    ' customer has the owner ID, FirstOrDefault returns Nothing and the Eigenaar*
                    ' fields stay Nothing.
                    Dim klantenverzameling = unitOfWork.Klant.FindAll.Where(Function(k) k.ID = accommodatie.Eigenaar.Value).Select(Function(k) New With {
                                                             .Contactpersoon = k.Contactpersoon,
                                                             .TelefoonThuis = k.TelefoonThuis,
                                                             .Email = k.Email}).FirstOrDefault

                    If klantenverzameling IsNot Nothing Then
                        Me.EigenaarNaam = klantenverzameling.Contactpersoon
                        Me.EigenaarTelefoon = klantenverzameling.TelefoonThuis
                        Me.EigenaarEmail = klantenverzameling.Email
                    End If

                End If
                Me.AccommodatieNaam = accommodatie.Naam
                Me.AccommodatieSlaapplaatsen = accommodatie.Slaapplaatsen
                Me.AccommodatieUrlWebsite = accommodatie.UrlWebsite

                ' The accommodation images follow the logo pattern but use the main image ID
                ' instead of the settings ID, in the same JPEG and WebP sizes.
                Me.AccommodatieAfbeeldingSmall = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_small.jpg"
                Me.AccommodatieAfbeeldingMedium = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_medium.jpg"
                Me.AccommodatieAfbeeldingLarge = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_large.jpg"

                Me.AccommodatieAfbeelding1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_1400.jpg"
                Me.AccommodatieAfbeelding800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_800.jpg"
                Me.AccommodatieAfbeelding400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_400.jpg"
                Me.AccommodatieAfbeelding200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_200.jpg"

                Me.AccommodatieAfbeeldingWebp2000 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_2000.webp"
                Me.AccommodatieAfbeeldingWebp1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_1400.webp"
                Me.AccommodatieAfbeeldingWebp800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_800.webp"
                Me.AccommodatieAfbeeldingWebp400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_400.webp"
                Me.AccommodatieAfbeeldingWebp200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_200.webp"

                Me.AccommodatieMinAantalPersonen = accommodatie.MinAantalPersonen
                Me.AccommodatieHuisdierenToegestaan = accommodatie.HuisdierenToegestaan
                Me.AccommodatieAdres = accommodatie.Adres

                Me.AccommodatiePostcode = accommodatie.Postcode?.ToUpper()
                Me.AccommodatiePlaats = accommodatie.Plaats

                Me.AccommodatieVrijveld1 = accommodatie.VrijVeld1
                Me.AccommodatieVrijveld2 = accommodatie.VrijVeld2
                Me.AccommodatieVrijveld3 = accommodatie.VrijVeld3
                Me.AccommodatieVrijveld4 = accommodatie.VrijVeld4
                Me.AccommodatieVrijveld5 = accommodatie.VrijVeld5

                ' The review query is appended starting with "&", so GarrofenLayerUrl must already
                ' contain a query string. Example: accommodation 12 and reservation 3456 add
                ' "&task=review.initiate&oid=12&resnr=3456".
                Me.ReviewUrl = instellingenOnline.GarrofenLayerUrl & String.Format("&task=review.initiate&oid={0}&resnr={1}", accommodatie.ID, reservering.Reserveringnummer)
                ' ReviewParameters carries the same two values after a # instead of a query
                ' string. Accommodation 12 and reservation 3456 give "#oid=12&resnr=3456".
                Me.ReviewParameters = String.Format("#oid={0}&resnr={1}", accommodatie.ID, reservering.Reserveringnummer)

                ' Unlike the arrangement lookup, this compares Omschrijving.Land with the
                ' customer's language and stops at the first match. With no match all nine
                ' description fields stay Nothing.
                For Each Omschrijving In accommodatie.AccommodatieLand

                    If Omschrijving.Land = klant.Taal Then

                        Me.AccommodatieOmschrijving = Omschrijving.Omschrijving
                        Me.AccommodatieOnlineOmschrijving = Omschrijving.OnlineOmschrijving
                        Me.AccommodatieOmschrijving1 = Omschrijving.Omschrijving1
                        Me.AccommodatieOmschrijving2 = Omschrijving.Omschrijving2
                        Me.AccommodatieOmschrijving3 = Omschrijving.Omschrijving3
                        Me.AccommodatieTitel1 = Omschrijving.Titel1
                        Me.AccommodatieTitel2 = Omschrijving.Titel2
                        Me.AccommodatieTitel3 = Omschrijving.Titel3
                        Me.AccommodatieKorteOmschrijving = Omschrijving.KorteOmschrijving

                        Exit For

                    End If

                Next

                ' The accommodation memo is converted from RTF to plain text in the same way as
                ' the reservation memo.
                Using document As New DevExpress.XtraRichEdit.RichEditDocumentServer
                    document.RtfText = accommodatie.Memo

                    Me.AccommodatieMemo = document.Text
                End Using


                Exit For
            End If

        Next

        ' The rent totals only sum top-level lines (ParentID Nothing) that have an accommodation
        ' and are visible on print. Child lines are left out even though the loop above can pick
        ' one. For example, visible top-level lines of 400 and 250 with a child line of 50 give
        ' HuurInclusief 650. With no such lines the sum is 0.
        Dim ListOfAccommodatie = (From a In reservering.ReserveringRegel Where (a.Accommodatie IsNot Nothing AndAlso Not a.HideOnPrint AndAlso a.ParentID Is Nothing)
                                  Select a.PrijsInclusief).ToList()

        Me.HuurInclusief = ListOfAccommodatie.Sum()

        Dim ListOfAccommodatieExcl = (From a In reservering.ReserveringRegel Where (a.Accommodatie IsNot Nothing AndAlso Not a.HideOnPrint AndAlso a.ParentID Is Nothing)
                                      Select a.PrijsExclusief).ToList()

        Me.HuurExclusief = ListOfAccommodatieExcl.Sum()

        ' TemplateText is the settings' template with angle-bracket placeholders replaced one
        ' after another. Replace is called on it directly, so the settings must supply a template
        ' that is not Nothing. A Nothing replacement value removes the placeholder, because
        ' String.Replace treats it as empty. Placeholders not listed below remain in the text as
        ' typed.
        Me.TemplateText = instellingen.TemplateText

        ' These placeholders use the customer chosen at the start of the constructor, which is the
        ' billing customer when one exists, not necessarily the guest.
        Me.TemplateText = Me.TemplateText.Replace("<Contactpersoon>", klant.Contactpersoon)

        Me.TemplateText = Me.TemplateText.Replace("<Achternaam>", klant.Achternaam)
        Me.TemplateText = Me.TemplateText.Replace("<Adres>", klant.Adres)
        Me.TemplateText = Me.TemplateText.Replace("<Postcode>", klant.Postcode)
        Me.TemplateText = Me.TemplateText.Replace("<Plaats>", klant.Woonplaats)
        ' <Land> and <LandLocale> do not overlap, because the closing bracket is part of each
        ' token. The order of these two replacements therefore does not change the result.
        Me.TemplateText = Me.TemplateText.Replace("<Land>", Me.Land)
        Me.TemplateText = Me.TemplateText.Replace("<LandLocale>", Me.LandLocale)
        Me.TemplateText = Me.TemplateText.Replace("<LandVrijveld>", Me.LandVrijveld)
        Me.TemplateText = Me.TemplateText.Replace("<Email>", klant.Email)
        Me.TemplateText = Me.TemplateText.Replace("<Telefoon>", klant.TelefoonThuis)
        Me.TemplateText = Me.TemplateText.Replace("<Mobiel>", klant.TelefoonMobiel)

        ' Accommodation names come from visible lines of kind Accommodatie, child lines included.
        ' They are joined with a comma and no space, so two lines named A and B give "A,B". With
        ' no such lines the placeholder becomes empty.
        Dim ListOfAccommodatieNaam = (From a In reservering.ReserveringRegel Where a.Accommodatie IsNot Nothing AndAlso Not a.HideOnPrint AndAlso a.RegelSoort = RegelSoort.Accommodatie
                                      Select a.Omschrijving).ToList()

        If Not ListOfAccommodatieNaam Is Nothing Then
            Me.TemplateText = Me.TemplateText.Replace("<Accommodatie>", String.Join(",", ListOfAccommodatieNaam))
        End If



        Me.TemplateText = Me.TemplateText.Replace("<AantalPersonen>", reservering.AantalPersonen.ToString)
        Me.TemplateText = Me.TemplateText.Replace("<AankomstDatum>", reservering.Aankomstdatum.ToShortDateString)
        Me.TemplateText = Me.TemplateText.Replace("<VertrekDatum>", reservering.Vertrekdatum.ToShortDateString)

        ' Amounts use the "c" currency format of the current culture, so the symbol and separators
        ' depend on the culture of the running thread.
        Me.TemplateText = Me.TemplateText.Replace("<Totaalbedrag>", reservering.TotaalInclusiefBtw.GetValueOrDefault.ToString("c"))

        ' GetValueOrDefault(0) makes a missing online amount appear as zero in currency format.
        Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldBedrag>", reservering.OnlineBetalenBedrag.GetValueOrDefault(0).ToString("c"))

        Me.TemplateText = Me.TemplateText.Replace("<KlantportaalUrl>", Me.KlantportaalUrl)
        Me.TemplateText = Me.TemplateText.Replace("<BetaalUrlAanbetaling>", Me.BetaalUrlAanbetaling)
        Me.TemplateText = Me.TemplateText.Replace("<BetaalUrlRestbetaling>", Me.BetaalUrlRestbetaling)
        Me.TemplateText = Me.TemplateText.Replace("<BetaalUrlOpenstaand>", Me.BetaalUrlOpenstaand)
        Me.TemplateText = Me.TemplateText.Replace("<Reserveringnummer>", reservering.Reserveringnummer.ToString)

        ' The payment type is mapped to a display name, and any value other than the three named
        ' options becomes "Overboeking". When no payment type is set, the <OnlineBetaaldVia>
        ' placeholder stays in the text unchanged.
        If reservering.OnlineBetaaldType.HasValue Then
            Select Case CType(reservering.OnlineBetaaldType.Value, OnlineBetaalMogelijkheden)
                Case OnlineBetaalMogelijkheden.IDeal
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "iDEAL")
                Case OnlineBetaalMogelijkheden.MrCash
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "Bancontact/Mister Cash")
                Case OnlineBetaalMogelijkheden.DirectBanking
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "DIRECTebanking")
                Case Else
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "Overboeking")
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Builds the full merge data from a reservation alone. Customers, country, tour operator,
    ''' arrangement, accommodation and owner are loaded through the singleton list controllers. Here
    ''' both the unprefixed fields and the Gast* fields describe the guest (reservering.KlantID),
    ''' and the Factuur* fields describe the billing customer, which falls back to the guest. Only
    ''' the country lookup and the two language lookups for the invoice customer and the guest are
    ''' wrapped in Try blocks. The memo is taken as passed, without RTF conversion.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal memo As String)

        Dim onlineinstellingen = OnlineInstellingenBeheerController.InstanceGet().GetObservableObject()
        Dim instellingen = InstellingenBeheerController.InstanceGet().GetObservableObject()

        Me.InstellingNaam = instellingen.Naam
        Me.InstellingAdres = instellingen.Adres
        Me.InstellingPostcodePlaats = instellingen.PostcodePlaats
        Me.InstellingVolgendFactuurnummer = instellingen.VolgendFactuurnummer
        Me.InstellingVolgendReserveringnummer = instellingen.VolgendReserveringnummer
        Me.InstellingVrijveld1 = instellingen.Vrijveld1
        Me.InstellingVrijveld2 = instellingen.Vrijveld2
        Me.InstellingVrijveld3 = instellingen.Vrijveld3
        Me.InstellingVrijveld4 = instellingen.Vrijveld4
        Me.InstellingVrijveld5 = instellingen.Vrijveld5
        Me.InstellingIban = instellingen.Iban
        Me.InstellingBic = instellingen.Bic

        Dim klant, factuurKlant As Klant

        ' A separate billing customer is used only when FactuurNaar is set and a FactuurKlantID
        ' exists. Otherwise factuurKlant is the same object as klant, so the Factuur* fields below
        ' repeat the guest's data.
        If reservering.FactuurNaar AndAlso reservering.FactuurKlantID.HasValue Then
            factuurKlant = KlantLijstController.GetById(reservering.FactuurKlantID.Value)
            klant = KlantLijstController.GetById(reservering.KlantID)

        Else
            klant = KlantLijstController.GetById(reservering.KlantID)
            factuurKlant = klant
        End If

        Me.Klantnummer = klant.Code

        Me.naam = klant.Contactpersoon
        Me.Contactpersoon = klant.Contactpersoon

        Me.Straat = klant.Straat
        Me.Huisnummer = klant.Huisnummer
        Me.HuisnummerToevoeging = klant.HuisnummerToevoeging
        Me.Adres = klant.Adres

        Me.Postcode = klant.Postcode?.ToUpper()
        Me.Plaats = klant.Woonplaats

        Dim landNaamGast As String = ""
        Try
            ' The result of FindByiD is used directly. If it is Nothing, the exception is
            ' swallowed, LandLocale stays blank and the name falls back to klant.Land1 below. That
            ' fallback is outside the Try, so it needs Land1 to be loaded.
            Dim land = LandLijstController.FindByiD(klant.Land, Nothing)

            For Each Landomschrijving In land.LandOmschrijving

                If Landomschrijving.Taal = klant.Taal Then
                    landNaamGast = Landomschrijving.Omschrijving
                End If

            Next

            Me.LandLocale = land.LandLocale
            Me.LandVrijveld = land.Vrijveld

        Catch ex As Exception

        End Try
        If String.IsNullOrWhiteSpace(landNaamGast) Then
            landNaamGast = klant.Land1.Landnaam
        End If
        Me.Land = landNaamGast
        ' As in the unit-of-work constructor, a blank locale becomes "en".
        If String.IsNullOrWhiteSpace(Me.LandLocale) Then
            Me.LandLocale = "en"
        End If


        ' The print fields are read from the settings controller here, and the last row for the
        ' customer's language wins.
        For Each printf As PrintField In InstellingenBeheerController.InstanceGet().PrintFields
            If printf.TaalID = klant.Taal Then

                Me.InstellingVrijeText1 = printf.FreeText1
                Me.InstellingVrijeText2 = printf.FreeText2
                Me.InstellingVrijeText3 = printf.FreeText3
                Me.InstellingVrijeText4 = printf.FreeText4
                Me.InstellingVrijeText5 = printf.FreeText5

            End If

        Next

        Dim taalnaamgast As String = ""
        ' This language lookup is not guarded by a Try, so a guest without Taal1 makes the
        ' constructor throw.
        For Each TaalOmschrijving In klant.Taal1.LandOmschrijving

            If TaalOmschrijving.Taal = klant.Taal Then
                taalnaamgast = TaalOmschrijving.Omschrijving
            End If

        Next

        If String.IsNullOrWhiteSpace(taalnaamgast) Then
            taalnaamgast = klant.Taal1.Omschrijving
        End If

        Me.Taal = taalnaamgast

        Me.Aanhef = klant.Aanhef
        Me.Voornaam = klant.Voornaam
        Me.Tussenvoegsel = klant.Tussenvoegsel
        Me.Achternaam = klant.Achternaam
        Me.Telefoon = klant.TelefoonThuis
        Me.Telefoon2 = klant.TelefoonMobiel
        Me.Fax = klant.Fax
        Me.Email = klant.Email
        Me.Rekeninghouder = klant.NaamRekeninghouder
        Me.Rekeningnummer = klant.Bankrekeningnummer
        Me.IBAN = klant.IBAN

        Me.BtwNummer = klant.Btwnr

        Me.Memo = memo

        Dim aankomstdatum = reservering.Aankomstdatum

        Me.DagenVoorAankomst = (aankomstdatum - reservering.Datum.GetValueOrDefault).Days
        Me.AantalNachten = (reservering.Vertrekdatum.Date - reservering.Aankomstdatum.Date).Days
        Me.Aankomstdatum = reservering.Aankomstdatum
        Me.Vertrekdatum = reservering.Vertrekdatum

        Me.ReserveringNummer = reservering.Reserveringnummer
        Me.Factuurnummer = reservering.Factuurnummer.GetValueOrDefault
        Me.InvoicenumberWithPrefix = reservering.InvoicenumberWithPrefix
        Me.Aantalpersonen = reservering.AantalPersonen
        Me.AantalHuisdieren = reservering.Huisdier.GetValueOrDefault
        Me.AantalKind = reservering.Kind.GetValueOrDefault
        Me.AantalJongeren = reservering.Jongeren.GetValueOrDefault
        Me.AantalVolwassen = reservering.Volwassen
        Me.AantalSenior = reservering.Senior.GetValueOrDefault
        Me.Datum = reservering.Datum.GetValueOrDefault
        Me.BevestigingDatum = reservering.Bevestigingdatum.GetValueOrDefault
        Me.AnnuleringsDatum = reservering.Annuleringdatum.GetValueOrDefault
        Me.FactuurDatum = reservering.Factuurdatum.GetValueOrDefault
        Me.OptieVervaldatum = reservering.OptieVervaldatum.GetValueOrDefault
        Me.VervalDatum = reservering.Vervaldatum.GetValueOrDefault
        Me.AanbetalingDatum = reservering.Aanbetalingsdatum.GetValueOrDefault
        Me.PayOnArrival = reservering.PayOnArrival.GetValueOrDefault
        Me.AanbetalingBedrag = reservering.Aanbetalingbedrag.GetValueOrDefault
        Me.BetalenVoor = reservering.Betaaldatum.GetValueOrDefault
        Me.RestBetalingBedrag = reservering.TotaalInclusiefBtw.GetValueOrDefault - reservering.Aanbetalingbedrag.GetValueOrDefault - reservering.PayOnArrival.GetValueOrDefault
        Me.BetaaldBedrag = reservering.Betaald.GetValueOrDefault
        Me.TeBetalen = reservering.Openstaand

        Me.TotaalInclusiefBtw = reservering.TotaalInclusiefBtw.GetValueOrDefault
        Me.TotaalExclusiefBtw = reservering.TotaalExclusiefBtw.GetValueOrDefault
        Me.BtwHoog = reservering.TotaalBtwHoog.GetValueOrDefault
        Me.BtwLaag = reservering.TotaalBtwLaag.GetValueOrDefault
        Me.BtwOverig = reservering.TotaalbtwOverig.GetValueOrDefault

        Me.Vrijveld1 = reservering.Vrijveld1
        Me.Vrijveld2 = reservering.Vrijveld2
        Me.Vrijveld3 = reservering.Vrijveld3
        Me.Vrijveld4 = reservering.Vrijveld4
        Me.Vrijveld5 = reservering.Vrijveld5

        Me.ExternReserveringnummer = reservering.ExternReserveringnummer


        Me.KlantVrijveld1 = klant.Vrijveld1
        Me.KlantVrijveld2 = klant.Vrijveld2
        Me.KlantVrijveld3 = klant.Vrijveld3
        Me.KlantVrijveld4 = klant.Vrijveld4
        Me.KlantVrijveld5 = klant.Vrijveld5

        ' factuurKlant is Nothing only when the separate billing customer lookup found nothing,
        ' since in every other case it is at least the guest.
        If Not factuurKlant Is Nothing Then
            Me.FactuurKlantnummer = factuurKlant.Code

            Me.Factuurnaam = factuurKlant.Contactpersoon
            Me.FactuurContactpersoon = factuurKlant.Contactpersoon
            Me.FactuurBedrijfsnaam = factuurKlant.Bedrijfsnaam

            Me.FactuurStraat = factuurKlant.Straat
            Me.FactuurHuisnummer = factuurKlant.Huisnummer
            Me.FactuurHuisnummerToevoeging = factuurKlant.HuisnummerToevoeging
            Me.FactuurAdres = factuurKlant.Adres

            Me.FactuurPostcode = factuurKlant.Postcode?.ToUpper()
            Me.FactuurPlaats = factuurKlant.Woonplaats

            Me.FactuurIBAN = factuurKlant.IBAN

            ' taalnaamgast still holds the guest's language name here. Without this reset, a
            ' billing customer with no matching description would keep that name, and the
            ' IsNullOrWhiteSpace fallback would never fire.
            taalnaamgast = ""
            Try


                For Each TaalOmschrijving In factuurKlant.Taal1.LandOmschrijving
                    If TaalOmschrijving.Taal = factuurKlant.Taal Then
                        taalnaamgast = TaalOmschrijving.Omschrijving
                    End If
                Next

                If String.IsNullOrWhiteSpace(taalnaamgast) Then
                    taalnaamgast = factuurKlant.Taal1.Omschrijving
                End If
                Me.FactuurTaal = taalnaamgast
            Catch ex As Exception

            End Try

            Me.FactuurAanhef = factuurKlant.Aanhef
            Me.FactuurVoornaam = factuurKlant.Voornaam
            Me.FactuurTussenvoegsel = factuurKlant.Tussenvoegsel
            Me.FactuurAchternaam = factuurKlant.Achternaam
            Me.FactuurTelefoon = factuurKlant.TelefoonThuis
            Me.FactuurTelefoon2 = factuurKlant.TelefoonMobiel
            Me.FactuurFax = factuurKlant.Fax
            Me.FactuurEmail = factuurKlant.Email
            Me.FactuurRekeninghouder = factuurKlant.NaamRekeninghouder
            Me.FactuurRekeningnummer = factuurKlant.Bankrekeningnummer
            Me.FactuurBTWNummer = factuurKlant.Btwnr

        End If

        ' The guest fields come from the same customer as the unprefixed fields. GastLand and
        ' FactuurLand are not filled by this constructor.
        If Not klant Is Nothing Then
            Me.GastKlantnummer = klant.Code

            Me.Gastnaam = klant.Contactpersoon
            Me.GastContactpersoon = klant.Contactpersoon

            Me.GastStraat = klant.Straat
            Me.GastHuisnummer = klant.Huisnummer
            Me.GastHuisnummerToevoeging = klant.HuisnummerToevoeging
            Me.GastAdres = klant.Adres
            Me.GastPostcode = klant.Postcode?.ToUpper()
            Me.GastPlaats = klant.Woonplaats

            Me.GastIBAN = klant.IBAN

            taalnaamgast = ""
            Try

                For Each TaalOmschrijving In klant.Taal1.LandOmschrijving

                    If TaalOmschrijving.Taal = klant.Taal Then
                        taalnaamgast = TaalOmschrijving.Omschrijving
                    End If

                Next

                If String.IsNullOrWhiteSpace(taalnaamgast) Then
                    taalnaamgast = klant.Taal1.Omschrijving
                End If
                Me.GastTaal = taalnaamgast

            Catch ex As Exception

            End Try

            Me.GastAanhef = klant.Aanhef
            Me.GastVoornaam = klant.Voornaam
            Me.GastTussenvoegsel = klant.Tussenvoegsel
            Me.GastBedrijfsnaam = klant.Bedrijfsnaam
            Me.GastAchternaam = klant.Achternaam
            Me.GastTelefoon = klant.TelefoonThuis
            Me.GastTelefoon2 = klant.TelefoonMobiel
            Me.GastFax = klant.Fax
            Me.GastEmail = klant.Email
            Me.GastRekeninghouder = klant.NaamRekeninghouder
            Me.GastRekeningnummer = klant.Bankrekeningnummer
            Me.GastBTWNummer = klant.Btwnr
        End If


        Me.NoodNaam = reservering.NoodNaam
        Me.NoodNummer = reservering.NoodTelefoonnummer
        Me.HcontrolPin = reservering.HcontrolPin
        Me.SecureUrl3D = reservering.CreditCard3DSecureUrl

        Me.Bron = reservering.Bron
        Me.LogoSmall = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_small.jpg"
        Me.LogoMedium = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_medium.jpg"
        Me.LogoLarge = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_large.jpg"
        Me.Logo1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_1400.jpg"
        Me.Logo800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_800.jpg"
        Me.Logo400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_400.jpg"
        Me.Logo200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_200.jpg"

        Me.LogoWebp2000 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_2000.webp"
        Me.LogoWebp1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_1400.webp"
        Me.LogoWebp800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_800.webp"
        Me.LogoWebp400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_400.webp"
        Me.LogoWebp200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/settings{instellingen.ID}_200.webp"

        Me.KlantportaalUrl = String.Format("{0}{1}", onlineinstellingen.KlantportaalUrl, reservering.OnlineCheckinId.ToString)

        ' The remainder is recomputed from the properties set above, with the same formula and
        ' value as before, so that it can be clamped next.
        Me.RestBetalingBedrag = reservering.TotaalInclusiefBtw.GetValueOrDefault - Me.Aanbetalingbedrag - Me.PayOnArrival

        ' A deposit larger than what remains of the total is reduced so that deposit plus
        ' pay-on-arrival equals the total. For example, a total of 200 with a deposit of 300 and
        ' nothing on arrival gives a rest of -100, so the deposit becomes 200 and the rest 0. The
        ' payment links below use these adjusted values.
        If Me.RestBetalingBedrag < 0 Then
            Me.AanbetalingBedrag = Me.AanbetalingBedrag + Me.RestBetalingBedrag
            Me.RestBetalingBedrag = 0
        End If

        Dim payment As String = Me.KlantportaalUrl.Replace("OnlineCheckin", "AddPayment")

        ' These links read the adjusted properties rather than the reservation, so they match the
        ' amounts shown in AanbetalingBedrag and RestBetalingBedrag.
        Me.BetaalUrlAanbetaling = String.Format("{0}/{1}", payment, Convert.ToInt32(Me.AanbetalingBedrag * 100))
        Me.BetaalUrlRestbetaling = String.Format("{0}/{1}", payment, Convert.ToInt32(Me.RestBetalingBedrag * 100))
        Me.BetaalUrlOpenstaand = String.Format("{0}/{1}", payment, 0)
        Me.BetaalUrlOnArrival = String.Format("{0}/{1}", payment, Convert.ToInt32(reservering.PayOnArrival.GetValueOrDefault * 100))

        If reservering.Status = ReserveringStatus.Online Then
            If reservering.BronReserveringID.HasValue Then

                ' The previous reservation is loaded through ReserveringLijstController, and the
                ' same unpaid-balance link is built as in the unit-of-work constructor.
                Dim vorige = ReserveringLijstController.FetchByID(reservering.BronReserveringID.Value)

                Dim url = String.Format("{0}/{1}", String.Format("{0}{1}", onlineinstellingen.KlantportaalUrl, vorige.OnlineCheckinId.ToString).Replace("OnlineCheckin", "AddPayment"), Convert.ToInt32((vorige.TotaalInclusiefBtw.GetValueOrDefault - vorige.Betaald.GetValueOrDefault) * 100))
                Me.BetaalUrlGeannuleerd = url
                Me.TeBetalenGeanulleerd = vorige.TotaalInclusiefBtw.GetValueOrDefault - vorige.Betaald.GetValueOrDefault

            End If

        End If

        If reservering.TouroperatorID.HasValue Then
            Dim tourobd = TouroperatorLijstController.InstanceGet()

            Dim touroperator = tourobd.GetById(reservering.TouroperatorID.Value, Nothing)
            Me.TouroperatorNaam = touroperator.Naam

        End If

        ' Only the first arrangement line is used. There is no Nothing check here, so GetById must
        ' find the arrangement. Descriptions again use last-match-wins on the guest's language.
        For Each Regel In reservering.ReserveringRegel

            If Regel.ArrangementID.HasValue Then
                Dim arrangement = ArrangementLijstController.InstanceGet().GetById(Regel.ArrangementID.Value, Nothing)
                Me.ArrangementNaam = arrangement.Naam
                For Each Omschrijving In arrangement.ArrangementLand

                    If Omschrijving.Taal = klant.Taal Then

                        Me.ArrangementOmschrijving = Omschrijving.Omschrijving
                        Me.ArrangementBeschrijving = Omschrijving.OnlineOmschrijving
                    End If

                Next

                Exit For
            End If

        Next


        For Each Regel In reservering.ReserveringRegel

            If Regel.Accommodatie.HasValue AndAlso Regel.HideOnPrint = False Then

                ' The accommodation returned by the controller is used directly, so it must exist
                ' for the first visible accommodation line.
                Dim accommodatie = AccommodatieLijstController.InstanceGet().GetById(Regel.Accommodatie.Value, Nothing)

                If accommodatie.Eigenaar.HasValue Then
                    ' The owner is loaded as a full customer and assigned to the fetched
                    ' accommodation's EigenaarKlant. The three contact fields are then read from
                    ' it, and they stay Nothing when no owner customer is found.
                    accommodatie.EigenaarKlant = KlantLijstController.GetById(accommodatie.Eigenaar.Value)
                    If Not accommodatie.EigenaarKlant Is Nothing Then
                        Me.EigenaarNaam = accommodatie.EigenaarKlant.Contactpersoon
                        Me.EigenaarTelefoon = accommodatie.EigenaarKlant.TelefoonThuis
                        Me.EigenaarEmail = accommodatie.EigenaarKlant.Email
                    End If

                End If

                Me.AccommodatieNaam = accommodatie.Naam
                Me.AccommodatieSlaapplaatsen = accommodatie.Slaapplaatsen
                Me.AccommodatieUrlWebsite = accommodatie.UrlWebsite
                Me.AccommodatieAfbeeldingSmall = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_small.jpg"
                Me.AccommodatieAfbeeldingMedium = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_medium.jpg"
                Me.AccommodatieAfbeeldingLarge = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_large.jpg"

                Me.AccommodatieAfbeelding1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_1400.jpg"
                Me.AccommodatieAfbeelding800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_800.jpg"
                Me.AccommodatieAfbeelding400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_400.jpg"
                Me.AccommodatieAfbeelding200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_200.jpg"

                Me.AccommodatieAfbeeldingWebp2000 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_2000.webp"
                Me.AccommodatieAfbeeldingWebp1400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_1400.webp"
                Me.AccommodatieAfbeeldingWebp800 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_800.webp"
                Me.AccommodatieAfbeeldingWebp400 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_400.webp"
                Me.AccommodatieAfbeeldingWebp200 = $"https://cdn.media.example/{onlineinstellingen.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_200.webp"

                Me.AccommodatieMinAantalPersonen = accommodatie.MinAantalPersonen
                Me.AccommodatieHuisdierenToegestaan = accommodatie.HuisdierenToegestaan
                Me.AccommodatieAdres = accommodatie.Adres
                Me.AccommodatiePostcode = accommodatie.Postcode?.ToUpper()
                Me.AccommodatiePlaats = accommodatie.Plaats
                Me.AccommodatieVrijveld1 = accommodatie.VrijVeld1
                Me.AccommodatieVrijveld2 = accommodatie.VrijVeld2
                Me.AccommodatieVrijveld3 = accommodatie.VrijVeld3
                Me.AccommodatieVrijveld4 = accommodatie.VrijVeld4
                Me.AccommodatieVrijveld5 = accommodatie.VrijVeld5
                ' The review link is built from the controller's online settings here, but
                ' otherwise in the same way as in the unit-of-work constructor.
                Me.ReviewUrl = onlineinstellingen.GarrofenLayerUrl & String.Format("&task=review.initiate&oid={0}&resnr={1}", accommodatie.ID, reservering.Reserveringnummer)
                Me.ReviewParameters = String.Format("#oid={0}&resnr={1}", accommodatie.ID, reservering.Reserveringnummer)

                For Each Omschrijving In accommodatie.AccommodatieLand

                    If Omschrijving.Land = klant.Taal Then
                        Me.AccommodatieOmschrijving = Omschrijving.Omschrijving
                        Me.AccommodatieOnlineOmschrijving = Omschrijving.OnlineOmschrijving
                        Me.AccommodatieOmschrijving1 = Omschrijving.Omschrijving1
                        Me.AccommodatieOmschrijving2 = Omschrijving.Omschrijving2
                        Me.AccommodatieOmschrijving3 = Omschrijving.Omschrijving3
                        Me.AccommodatieTitel1 = Omschrijving.Titel1
                        Me.AccommodatieTitel2 = Omschrijving.Titel2
                        Me.AccommodatieTitel3 = Omschrijving.Titel3
                        Me.AccommodatieKorteOmschrijving = Omschrijving.KorteOmschrijving

                        Exit For

                    End If

                Next

                Using document As New DevExpress.XtraRichEdit.RichEditDocumentServer
                    document.RtfText = accommodatie.Memo

                    Me.AccommodatieMemo = document.Text
                End Using


                Exit For
            End If

        Next


        ' These are the same top-level rent totals as in the unit-of-work constructor.
        Dim ListOfAccommodatie = (From a In reservering.ReserveringRegel Where (a.Accommodatie IsNot Nothing AndAlso Not a.HideOnPrint AndAlso a.ParentID Is Nothing)
                                  Select a.PrijsInclusief).ToList()

        Me.HuurInclusief = ListOfAccommodatie.Sum()

        Dim ListOfAccommodatieExcl = (From a In reservering.ReserveringRegel Where (a.Accommodatie IsNot Nothing AndAlso Not a.HideOnPrint AndAlso a.ParentID Is Nothing)
                                      Select a.PrijsExclusief).ToList()

        Me.HuurExclusief = ListOfAccommodatieExcl.Sum()


        Me.TemplateText = instellingen.TemplateText

        ' Unlike the unit-of-work constructor, this one does not replace <Achternaam>.
        Me.TemplateText = Me.TemplateText.Replace("<Contactpersoon>", klant.Contactpersoon)

        Me.TemplateText = Me.TemplateText.Replace("<Adres>", klant.Adres)
        Me.TemplateText = Me.TemplateText.Replace("<Postcode>", klant.Postcode)
        Me.TemplateText = Me.TemplateText.Replace("<Plaats>", klant.Woonplaats)

        ' The <Land> value is resolved again from klant.Land1 instead of reusing Me.Land, which
        ' came from LandLijstController. Both use the last matching description with Landnaam as
        ' the fallback. This loop is outside any Try, so Land1 must be loaded.
        Dim landTemplate As String = ""
        For Each landomschrijving In klant.Land1.LandOmschrijving

            If landomschrijving.Taal = klant.Taal Then
                landTemplate = landomschrijving.Omschrijving
            End If

        Next

        If String.IsNullOrWhiteSpace(landTemplate) Then
            landTemplate = klant.Land1.Landnaam
        End If

        Me.TemplateText = Me.TemplateText.Replace("<Land>", landTemplate)
        Me.TemplateText = Me.TemplateText.Replace("<LandLocale>", Me.LandLocale)
        Me.TemplateText = Me.TemplateText.Replace("<LandVrijveld>", Me.LandVrijveld)
        Me.TemplateText = Me.TemplateText.Replace("<Email>", klant.Email)
        Me.TemplateText = Me.TemplateText.Replace("<Telefoon>", klant.TelefoonThuis)
        Me.TemplateText = Me.TemplateText.Replace("<Mobiel>", klant.TelefoonMobiel)

        Me.TemplateText = Me.TemplateText.Replace("<Reserveringnummer>", reservering.Reserveringnummer.ToString)

        Dim ListOfAccommodatieNaam = (From a In reservering.ReserveringRegel Where a.Accommodatie IsNot Nothing AndAlso Not a.HideOnPrint AndAlso a.RegelSoort = RegelSoort.Accommodatie
                                      Select a.Omschrijving).ToList()

        If Not ListOfAccommodatieNaam Is Nothing Then
            Me.TemplateText = Me.TemplateText.Replace("<Accommodatie>", String.Join(",", ListOfAccommodatieNaam))
        End If


        ' The dates use ToShortDateString, so their format follows the current culture just as the
        ' currency values do.
        Me.TemplateText = Me.TemplateText.Replace("<AantalPersonen>", reservering.AantalPersonen.ToString)
        Me.TemplateText = Me.TemplateText.Replace("<AankomstDatum>", reservering.Aankomstdatum.ToShortDateString)
        Me.TemplateText = Me.TemplateText.Replace("<VertrekDatum>", reservering.Vertrekdatum.ToShortDateString)

        Me.TemplateText = Me.TemplateText.Replace("<Totaalbedrag>", reservering.TotaalInclusiefBtw.GetValueOrDefault.ToString("c"))

        Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldBedrag>", reservering.OnlineBetalenBedrag.GetValueOrDefault(0).ToString("c"))


        Dim OnlineinstellingController = OnlineInstellingenBeheerController.InstanceGet()
        OnlineinstellingController.GetObservableObject()

        Me.TemplateText = Me.TemplateText.Replace("<KlantportaalUrl>", Me.KlantportaalUrl)
        Me.TemplateText = Me.TemplateText.Replace("<BetaalUrlAanbetaling>", Me.BetaalUrlAanbetaling)
        Me.TemplateText = Me.TemplateText.Replace("<BetaalUrlRestbetaling>", Me.BetaalUrlRestbetaling)
        Me.TemplateText = Me.TemplateText.Replace("<BetaalUrlOpenstaand>", Me.BetaalUrlOpenstaand)

        ' The payment type is mapped to a display name exactly as in the unit-of-work constructor;
        ' with no type set, the placeholder stays.
        If reservering.OnlineBetaaldType.HasValue Then
            Select Case CType(reservering.OnlineBetaaldType.Value, OnlineBetaalMogelijkheden)
                Case OnlineBetaalMogelijkheden.IDeal
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "iDEAL")
                Case OnlineBetaalMogelijkheden.MrCash
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "Bancontact/Mister Cash")
                Case OnlineBetaalMogelijkheden.DirectBanking
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "DIRECTebanking")
                Case Else
                    Me.TemplateText = Me.TemplateText.Replace("<OnlineBetaaldVia>", "Overboeking")
            End Select
        End If

    End Sub

#Region "Properties"

    ''' <summary>
    ''' The company settings are copied at construction and are not kept in sync with the settings
    ''' objects afterwards.
    ''' </summary>
    Public Property InstellingAdres As String
    Public Property InstellingNaam As String
    Public Property InstellingPostcodePlaats As String
    Public Property InstellingVolgendFactuurnummer As Long
    Public Property InstellingVolgendReserveringnummer As Long
    Public Property InstellingVrijveld1 As String
    Public Property InstellingVrijveld2 As String
    Public Property InstellingVrijveld3 As String
    Public Property InstellingVrijveld4 As String
    Public Property InstellingVrijveld5 As String
    ''' <summary>
    ''' These hold the print free texts for the customer's language, or Nothing when no PrintField
    ''' row matches.
    ''' </summary>
    Public Property InstellingVrijeText1 As String
    Public Property InstellingVrijeText2 As String
    Public Property InstellingVrijeText3 As String
    Public Property InstellingVrijeText4 As String
    Public Property InstellingVrijeText5 As String
    Public Property InstellingIban As String
    Public Property InstellingBic As String
    ''' <summary>
    ''' The third constructor can lower this below the stored deposit when the deposit exceeds what
    ''' remains of the total.
    ''' </summary>
    Public Property AanbetalingBedrag As Decimal
    Public Property PayOnArrival As Decimal
    ''' <summary>
    ''' This is the total including VAT minus the deposit and the pay-on-arrival amount. Only the
    ''' third constructor clamps it at 0.
    ''' </summary>
    Public Property RestBetalingBedrag As Decimal
    Public Property ArrangementNaam As String
    Public Property ArrangementOmschrijving As String
    Public Property ArrangementBeschrijving As String

    ''' <summary>
    ''' The BetaalUrl* properties are derived from this URL, with AddPayment in place of
    ''' OnlineCheckin and an amount in cents appended after a slash.
    ''' </summary>
    Public Property KlantportaalUrl As String
    Public Property BetaalUrlAanbetaling As String
    Public Property BetaalUrlRestbetaling As String
    Public Property BetaalUrlOpenstaand As String
    Public Property BetaalUrlOnArrival As String
    ''' <summary>
    ''' This is only filled for online reservations that have a source reservation, and it then
    ''' points at that reservation's unpaid balance.
    ''' </summary>
    Public Property BetaalUrlGeannuleerd As String
    Public Property KlantVrijveld1 As String
    Public Property KlantVrijveld2 As String
    Public Property KlantVrijveld3 As String
    Public Property KlantVrijveld4 As String
    Public Property KlantVrijveld5 As String
    Public Property Vrijveld1 As String
    Public Property Vrijveld2 As String
    Public Property Vrijveld3 As String
    Public Property Vrijveld4 As String
    Public Property Vrijveld5 As String
    Public Property ExternReserveringnummer As String

    ''' <summary>
    ''' Holds the settings template after placeholder substitution. The first constructor leaves it
    ''' Nothing.
    ''' </summary>
    Public Property TemplateText As String

    Public Property NoodNaam As String
    Public Property NoodNummer As String
    Public Property AccommodatieAfbeeldingSmall As String
    Public Property AccommodatieAfbeeldingMedium As String
    Public Property AccommodatieAfbeeldingLarge As String
    Public Property AccommodatieAfbeelding1400 As String
    Public Property AccommodatieAfbeelding800 As String
    Public Property AccommodatieAfbeelding400 As String
    Public Property AccommodatieAfbeelding200 As String

    Public Property AccommodatieAfbeeldingWebp2000 As String
    Public Property AccommodatieAfbeeldingWebp1400 As String
    Public Property AccommodatieAfbeeldingWebp800 As String
    Public Property AccommodatieAfbeeldingWebp400 As String
    Public Property AccommodatieAfbeeldingWebp200 As String

    ''' <summary>
    ''' Sbtitel1,
    ''' sbtitel2,sbtitel3,
    ''' sbomschrijving3
    ''' sbomschrijving2
    ''' sbomschrijving1
    ''' </summary>
    Public Property AccommodatieTitel1 As String
    Public Property AccommodatieTitel2 As String
    Public Property AccommodatieTitel3 As String
    Public Property AccommodatieOmschrijving3 As String
    Public Property AccommodatieOmschrijving2 As String
    Public Property AccommodatieOmschrijving1 As String

    Public Property Reizigers As List(Of ReserveringReiziger)
    Public Property EigenaarNaam As String
    Public Property EigenaarTelefoon As String
    Public Property EigenaarEmail As String
    Public Property AccommodatieNaam As String
    Public Property AccommodatieSlaapplaatsen As Integer?
    Public Property AccommodatieMemo As String
    Public Property AccommodatieMinAantalPersonen As Integer?
    Public Property AccommodatieHuisdierenToegestaan As Boolean
    Public Property AccommodatieAdres As String
    Public Property AccommodatiePostcode As String
    Public Property AccommodatiePlaats As String
    Public Property AccommodatieUrlWebsite As String

    Public Property AccommodatieOmschrijving As String
    Public Property AccommodatieKorteOmschrijving As String
    Public Property AccommodatieOnlineOmschrijving As String
    Public Property AccommodatieVrijveld1 As String
    Public Property AccommodatieVrijveld2 As String
    Public Property AccommodatieVrijveld3 As String
    Public Property AccommodatieVrijveld4 As String
    Public Property AccommodatieVrijveld5 As String
    Public Property ReviewUrl As String
    Public Property HcontrolPin As String
    ''' <summary>
    ''' The unprefixed customer fields describe the customer loaded by ID in the first constructor,
    ''' the billing customer (or the guest) in the second, and the guest in the third.
    ''' </summary>
    Public Property Klantnummer As String
    Public Property Contactpersoon As String
    ''' <summary>
    ''' Holds the contact person, the same value as Contactpersoon.
    ''' </summary>
    Public Property naam As String
    Public Property Adres As String
    Public Property Postcode As String
    Public Property Plaats As String
    Public Property Land As String
    ''' <summary>
    ''' Falls back to "en" in the two reservation constructors and stays Nothing when the first
    ''' constructor runs.
    ''' </summary>
    Public Property LandLocale As String
    Public Property LandVrijveld As String
    Public Property Taal As String
    Public Property Telefoon As String
    Public Property Telefoon2 As String
    Public Property Fax As String
    Public Property Email As String
    Public Property Rekeninghouder As String
    Public Property Rekeningnummer As String
    Public Property IBAN As String
    Public Property BtwNummer As String
    Public Property Aanhef As String
    Public Property Voornaam As String
    Public Property Achternaam As String
    Public Property Tussenvoegsel As String
    Public Property Straat As String
    Public Property Huisnummer As String
    Public Property HuisnummerToevoeging As String
    ''' <summary>
    ''' The guest fields come from the reservation's own customer and are not filled by the first
    ''' constructor.
    ''' </summary>
    Public Property GastAanhef As String
    Public Property GastVoornaam As String
    Public Property GastAchternaam As String
    Public Property GastTussenvoegsel As String
    Public Property GastStraat As String
    Public Property GastHuisnummer As String
    Public Property GastHuisnummerToevoeging As String
    Public Property GastKlantnummer As String
    Public Property GastContactpersoon As String
    Public Property GastBedrijfsnaam As String
    Public Property Gastnaam As String
    Public Property GastAdres As String
    Public Property GastPostcode As String
    Public Property GastPlaats As String
    Public Property GastLand As String
    Public Property GastTaal As String
    Public Property GastTelefoon As String
    Public Property GastTelefoon2 As String
    Public Property GastFax As String
    Public Property GastEmail As String
    Public Property GastRekeninghouder As String
    Public Property GastRekeningnummer As String
    Public Property GastIBAN As String
    Public Property GastBtwNummer As String
    ''' <summary>
    ''' The Factuur* fields stay empty in the unit-of-work constructor when there is no billing
    ''' customer, and repeat the guest in the third constructor.
    ''' </summary>
    Public Property FactuurAanhef As String
    Public Property FactuurVoornaam As String
    Public Property FactuurAchternaam As String
    Public Property FactuurTussenvoegsel As String
    Public Property FactuurStraat As String
    Public Property FactuurHuisnummer As String
    Public Property FactuurHuisnummerToevoeging As String
    Public Property FactuurKlantnummer As String
    Public Property FactuurContactpersoon As String
    Public Property FactuurBedrijfsnaam As String
    Public Property Factuurnaam As String
    Public Property FactuurAdres As String
    Public Property FactuurPostcode As String
    Public Property FactuurPlaats As String
    Public Property FactuurIBAN As String
    Public Property FactuurLand As String
    Public Property FactuurTaal As String
    Public Property FactuurTelefoon As String
    Public Property FactuurTelefoon2 As String
    Public Property FactuurFax As String
    Public Property FactuurEmail As String
    Public Property FactuurRekeninghouder As String
    Public Property FactuurRekeningnummer As String
    Public Property FactuurBtwNummer As String
    Public Property Memo As String

    ''' <summary>
    ''' Whole days from the booking date to arrival, truncated toward zero.
    ''' </summary>
    Public Property DagenVoorAankomst As Integer
    ''' <summary>
    ''' Calendar-day difference between departure and arrival, with times ignored.
    ''' </summary>
    Public Property AantalNachten As Integer
    Public Property Aankomstdatum As Date
    Public Property Vertrekdatum As Date
    Public Property ReserveringNummer As Integer
    ''' <summary>
    ''' Zero when the reservation has no invoice number; the first constructor stores the
    ''' settlement's Nummer here.
    ''' </summary>
    Public Property Factuurnummer As Integer
    Public Property Aantalpersonen As Integer
    Public Property AantalHuisdieren As Integer
    Public Property Datum As Date
    Public Property BevestigingDatum As Date
    Public Property AnnuleringsDatum As Date
    Public Property FactuurDatum As Date
    Public Property InvoicenumberWithPrefix As String
    ''' <summary>
    ''' Nullable only so that a missing option expiry date survives in the unit-of-work constructor;
    ''' the third constructor stores the default Date instead.
    ''' </summary>
    Public Property OptieVervaldatum As Date?
    Public Property VervalDatum As Date
    Public Property AanbetalingDatum As Date
    Public Property BetalenVoor As Date
    Public Property BetaaldBedrag As Decimal
    Public Property TeBetalen As Decimal
    ''' <summary>
    ''' Unpaid balance of the source reservation, total minus paid; zero unless the reservation is
    ''' online and has a source.
    ''' </summary>
    Public Property TeBetalenGeanulleerd As Decimal
    Public Property TotaalInclusiefBtw As Decimal
    Public Property TotaalExclusiefBtw As Decimal
    Public Property BtwHoog As Decimal
    Public Property BtwLaag As Decimal
    Public Property BtwOverig As Decimal
    ''' <summary>
    ''' Sum over visible top-level accommodation lines only, so child lines are left out.
    ''' </summary>
    Public Property HuurInclusief As Decimal
    Public Property HuurExclusief As Decimal
    Public Property TouroperatorNaam As String

    Public Property SecureUrl3D As String
    ''' <summary>
    ''' The logo properties are derived URLs in fixed sizes, built from the online user name and the
    ''' settings ID.
    ''' </summary>
    Public Property LogoSmall As String
    Public Property LogoMedium As String
    Public Property LogoLarge As String
    Public Property Logo1400 As String
    Public Property Logo800 As String
    Public Property Logo200 As String

    Public Property LogoWebp2000 As String
    Public Property LogoWebp1400 As String
    Public Property LogoWebp800 As String
    Public Property LogoWebp400 As String
    Public Property LogoWebp200 As String

    Public Property Logo400 As String

    Public Property Bron As String
    ''' <summary>
    ''' The same accommodation and reservation numbers as in ReviewUrl, written after a # instead of
    ''' a query string.
    ''' </summary>
    Public Property ReviewParameters As String
    ''' <summary>
    ''' # Personen
    ''' </summary>
    Public Property AantalKind As Integer
    ''' <summary>
    ''' Missing counts become zero; AantalVolwassen and Aantalpersonen are copied without a default.
    ''' </summary>
    Public Property AantalJongeren As Integer
    Public Property AantalVolwassen As Integer
    Public Property AantalSenior As Integer


#End Region

End Class
