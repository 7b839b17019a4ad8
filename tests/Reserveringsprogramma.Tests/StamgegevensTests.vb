' Drives the customer, letter, accommodation, feature, document layout, settings, park and group
' controllers as the program's screens do. It then reads the outcome back through a unit of work,
' a list controller or a shared read method. Tests that need the program's container call
' ProgramContainer, which configures the container and sets the connection string; the others call
' UseTestDatabase. Uniek gives each created name a random suffix, so rows from earlier runs on the
' shared database do not disturb lookups. The settings, online settings and list controllers are
' taken from shared instances.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Moq
Imports SqlServerStandIn
Imports Xunit

' Customers, master data and settings (jobs 4, 5, 15) through 030's controllers, as 012's screens
' call them, against garrofen_test.
Public Class StamgegevensTests
    ''' <summary>The program's own container (customer, settings and document controllers) on garrofen_test.</summary>
    Private Shared Sub ProgramContainer()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
    End Sub

    Private Shared Function Uniek(tekst As String) As String
        ' Appends the first eight hex digits of a new GUID, so each run's names stay distinct.
        Return tekst & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    <Fact>
    Public Sub ACustomerIsSavedWithTheNextNumberAndEditedAfterwards()
        ProgramContainer()
        Dim naam = Uniek("Klant")
        Dim id As Integer
        Using c As New KlantBeheerController()
            c.Create(KlantType.Klant)
            c.WijzigContactpersoon(naam)
            c.WijzigWoonPlaats("Haarlem")
            ' The first Update inserts the customer; the test never sets Code.
            c.Update()
            id = c.Klant.ID
            ' A non-blank code shows that the save assigned the customer number itself.
            Assert.False(String.IsNullOrWhiteSpace(c.Klant.Code))
        End Using
        ' A second controller reads the stored row, so this edit runs like reopening an existing
        ' customer.
        Using c As New KlantBeheerController()
            c.Read(id)
            c.WijzigWoonPlaats("Leiden")
            c.Update()
        End Using

        Dim opgeslagen = KlantLijstController.GetById(id)
        ' The contact person survives the second save, which changed only the city.
        Assert.Equal(naam, opgeslagen.Contactpersoon)
        Assert.Equal("Leiden", opgeslagen.Woonplaats)
    End Sub

    <Fact>
    Public Sub ACustomerWithoutCountryIsRefused()
        ProgramContainer()
        Using c As New KlantBeheerController()
            c.Create(KlantType.Klant)
            c.WijzigContactpersoon(Uniek("Zonder land"))
            ' Country 0 counts as not filled in, and Update refuses the save with exactly this
            ' message.
            c.WijzigLand(0)
            Dim fout = Assert.ThrowsAny(Of Exception)(Sub() c.Update())
            Assert.Equal("Land is niet ingevuld", fout.Message)
        End Using
    End Sub

    <Fact>
    Public Sub ACustomerMadeOwnerIsListedAmongTheOwners()
        ProgramContainer()
        Dim id As Integer
        Using c As New KlantBeheerController()
            c.Create(KlantType.Klant)
            c.WijzigContactpersoon(Uniek("Eigenaar"))
            c.WijzigKlantType(True)
            c.Update()
            id = c.Klant.ID
        End Using

        Assert.Contains(id, EigenaarLijstController.FetchAll(KlantType.Eigenaar).Select(Function(k) k.ID))
        ' An owner shows up in the owner list only, not in the customer list.
        Assert.DoesNotContain(id, EigenaarLijstController.FetchAll(KlantType.Klant).Select(Function(k) k.ID))
    End Sub

    <Fact>
    Public Sub MergingDuplicatesKeepsTheFirstCustomerAndRemovesTheOther()
        UseTestDatabase()
        Dim naam = Uniek("Dubbel")
        Dim eerste As New Klant With {.Contactpersoon = naam, .Code = Uniek("A"), .Land = 136, .Taal = 1}
        Dim tweede As New Klant With {.Contactpersoon = naam, .Code = Uniek("B"), .Land = 136, .Taal = 1}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(eerste)
            uow.Klant.Add(tweede)
            uow.Commit()
        End Using

        ' The list is passed newest first, yet the customer inserted first is kept, so here the
        ' survivor does not follow list position.
        Dim acties = KlantLijstController.MergeKlanten(New List(Of Klant) From {tweede, eerste})

        ' One action is reported, and it names the removed customer's code.
        Assert.Contains(tweede.Code, acties.Single().Actie)
        Assert.Null(KlantLijstController.GetById(eerste.ID).IsDeleted)
        ' The removal is a soft delete: the row stays and IsDeleted gets a value.
        Assert.NotNull(KlantLijstController.GetById(tweede.ID).IsDeleted)
    End Sub

    <Fact>
    Public Sub AnOverpaidInvoiceIsOfferedForARefundUntilTheRefundIsBooked()
        ProgramContainer()
        ' frmSepa's list: invoices with a negative balance of customers of the chosen type.
        Dim aangeboden = Function(id As Integer)
                             Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                                 Return uow.ReserveringenGroupedView.FindAll().Where(Function(r) r.ID = id AndAlso r.Factuurdatum <> Nothing AndAlso r.Openstaand < 0 AndAlso r.Klanttype = KlantType.Klant).ToList()
                             End Using
                         End Function

        Using rbc As New ReserveringBeheerController()
            Dim id = ReserveringFactuurBetalingTests.NieuweReservering(rbc)
            ' A payment of 775, with the invoice made afterwards, leaves a balance of −75, as
            ' asserted below.
            rbc.WijzigBetaling(rbc.AddBetaling(), Date.Today, 1, Nothing, 775D, "te veel")
            rbc.MaakFactuur(Date.Now)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            Assert.Equal(-75D, aangeboden(id).Single().Openstaand)

            ' Export with "Betalingen registreren" set: the refund is booked as frmSepa books it.
            rbc.WijzigBetaling(rbc.AddBetaling(), Date.Now, 1, Nothing, -75D, "Via batch: sepa.xml")
            rbc.Update(UpdateCheckAction.None, False, True, False)
            ' The −75 payment lifts the balance out of the negative, so Openstaand < 0 no longer
            ' holds and the invoice drops out of the list.
            Assert.Empty(aangeboden(id))
        End Using
    End Sub

    <Fact>
    Public Sub ALetterLayoutIsPrintedInTheCustomersLanguage()
        ProgramContainer()
        ' The letters menu of frmMain's customer list has read the letters when a layout is made.
        LayoutBriefLijstController.InstanceGet().FetchAll()
        Dim id As Integer
        Using c As New LayoutBriefBeheerController()
            c.Create()
            c.WijzigNaam(Uniek("Brief"))
            ' The subject and body are set for language 2 only.
            c.WijzigOnderwerp(2, "Welcome")
            c.WijzigBrief(2, "Dear «Voornaam»")
            c.Update()
            id = c.LayoutBrief.ID
        End Using

        Using c As New LayoutBriefBeheerController()
            ' Read for print in language 2, the stored texts come back with the «Voornaam»
            ' placeholder unchanged.
            Dim brief = c.GetForPrint(id, 2)
            Assert.Equal("Welcome", brief.Onderwerp)
            Assert.Equal("Dear «Voornaam»", brief.Brief)
        End Using
    End Sub

    <Fact>
    Public Sub TheLayoutPreviewSampleShowsAStoredCustomer()
        ProgramContainer()
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' One stored customer is enough for the preview sample to take a real contact person.
            uow.Klant.Add(New Klant With {.Contactpersoon = Uniek("Voorbeeld"), .Land = 136, .Taal = 1})
            uow.Commit()
        End Using

        Dim ds As New ReportPlaceholder()
        ds.LoadPlaceholder(New VoorbeeldReservering())

        Assert.False(String.IsNullOrEmpty(ds.Reservering.Klant.Contactpersoon))
        Assert.Equal(2, ds.Reservering.ReserveringRegels.Count)
    End Sub

    <Fact>
    Public Sub AReadAccommodationIsShownAndSavedWithItsColour()
        ProgramContainer()
        Dim id As Integer
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim a As New Accommodatie With {.Naam = Uniek("Chalet"), .MinAantalPersonen = 1}
            uow.Accommodatie.Add(a)
            uow.Commit()
            id = a.ID
        End Using
        ' A Moq observer takes the place of the edit screen and records the UpdateView calls.
        Dim scherm As New Mock(Of IObserver(Of Accommodatie, ViewUpdateArgs))()

        Using c As New AccommodatieBeheerController()
            c.AddObserver(scherm.Object)
            c.Read(id)
            ' Read pushes the loaded accommodation to the observer exactly once.
            scherm.Verify(Sub(o) o.UpdateView(It.Is(Of Accommodatie)(Function(a) a.ID = id), It.IsAny(Of ViewUpdateArgs)()), Times.Once())
            ' The colour is stored as its ARGB integer and compared the same way.
            c.WijzigKleur(System.Drawing.Color.Orange.ToArgb())
            c.Update()
        End Using

        Assert.Equal(System.Drawing.Color.Orange.ToArgb(), AccommodatieBeheerController.GetAccommodatie(id).KleurInPlanbord)
    End Sub

    <Fact>
    Public Sub ASavedFeatureIsGivenToEveryAccommodationWithItsDefault()
        UseTestDatabase()
        Dim id As Integer
        Using c As New KenmerkenBeheerController(False)
            c.Create()
            c.WijzigNaam(Uniek("Kenmerk"))
            c.WijzigDefaultWaarde("ja")
            c.Update()
            id = c.GetObservableObject().ID
        End Using

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Deleted accommodations and those marked IsObject are not counted. The feature's rows
            ' with the value ja must equal this count.
            Dim accommodaties = uow.Accommodatie.FindWhere(Function(a) a.IsDeleted Is Nothing AndAlso Not a.IsObject).Count()
            Assert.Equal(accommodaties, uow.AccommodatieKenmerk.FindWhere(Function(k) k.KenmerkID = id AndAlso k.Waarde = "ja").Count())
        End Using
    End Sub

    <Fact>
    Public Sub ADocumentLayoutIsSavedWithItsMailText()
        UseTestDatabase()
        ' As with letters, the layout list is fetched before a layout is created.
        ReserveringLayoutLijstController.InstanceGet().FetchAll()
        Dim naam = Uniek("Layout")
        Dim id As Integer
        Using c As New ReserveringLayoutBeheerController()
            c.Create()
            c.WijzigNaam(naam)
            c.WijzigEmailOnderwerp(1, "Uw bevestiging")
            c.Update()
            id = c.ReserveringLayout.ID
        End Using

        Dim opgeslagen = ReserveringLayoutBeheerController.ReadReserveringLayout(id)
        Assert.Equal(naam, opgeslagen.Naam)
        ' The mail subject is kept in the layout's row for language 1.
        Assert.Equal("Uw bevestiging", opgeslagen.ReserveringLayoutTaals.First(Function(t) t.TaalID = 1).EmailOnderwerp)
    End Sub

    <Fact>
    Public Sub AChangedSettingIsReadBackFromInstelling()
        ProgramContainer()
        Dim waarde = Uniek("Vrij veld")
        ' This is a shared instance, and Update writes the change to the database.
        Dim c = InstellingenBeheerController.InstanceGet()
        c.WijzigVrijveld4(waarde)
        c.Update()

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The first Instelling row is the one read back.
            Assert.Equal(waarde, uow.Instelling.FindAll().First().Vrijveld4)
        End Using
    End Sub

    <Fact>
    Public Sub TheOnlineAccountNameGivesThePortalAddressAndTheParkName()
        ProgramContainer()
        ' Spaces are removed because the name must appear below as a /name/ path segment of the
        ' portal address.
        Dim naam = Uniek("account").Replace(" ", "")
        Dim c = OnlineInstellingenBeheerController.InstanceGet()
        c.WijzigAccountName(naam)
        c.Update()

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Assert.Contains("/" & naam & "/", uow.InstellingenOnline.FindAll().First().KlantportaalUrl)
            ' The same account name becomes the park's Name.
            Assert.Equal(naam, uow.Park.FindById(c.Park.ID).Name)
        End Using
    End Sub

    <Fact>
    Public Sub AParksTextIsSavedPerLanguage()
        UseTestDatabase()
        Dim tekst = Uniek("Resort")
        Using c As New ParkBeheerController()
            ' Read takes no ID and loads the park this controller edits.
            c.Read()
            ' The resort name for language 2 is stored as a ParkLand row for that language.
            c.UpdateResortName(2, tekst)
            c.Update()
        End Using

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Assert.True(uow.ParkLand.FindWhere(Function(p) p.TaalId = 2 AndAlso p.ResortName = tekst).Any())
        End Using
    End Sub

    <Fact>
    Public Sub ANewGroupTranslationIsSaved()
        UseTestDatabase()
        Dim c As New ReserveringGroepBeheerController(False)
        ' Refresh loads the groups; the second Refresh, after AddGroep, brings the new group into
        ' ReserveringGroep.
        c.Refresh()
        Dim id = c.AddGroep(Uniek("Groep"))
        c.Refresh()
        Dim groep = c.ReserveringGroep.First(Function(g) g.ID = id)
        ' Stored as the schema's NOT NULL DEFAULT '' (the unit of work's commit fills null strings):
        ' the translations screen splits it on opening.
        Assert.Equal("", groep.ConnectedGroupsForMyEnvironment)

        c.WijzigLandNaam(groep, 2, "Group in English")
        ' UpdateGroep stores the language-2 name as a ReserveringGroepOmschrijving row.
        c.UpdateGroep(groep)

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Assert.Equal("Group in English", uow.ReserveringGroepOmschrijving.FindWhere(Function(o) o.ReserveringGroepID = id AndAlso o.TaalID = 2).Single().Naam)
        End Using
    End Sub
End Class
