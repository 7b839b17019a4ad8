' Feeds DevExpress instant-feedback controls by answering the GetQueryable event with an Entity
' Framework query chosen by the query type given at construction. Each request opens a new
' UnitOfWork and stores it in the event's Tag. DismissQueryable later takes that same object from
' the Tag and disposes it, so the two handlers work as a pair around the lifetime of one query.
' The three customer modes project undeleted rows of the customer view into QueryableKlantItem and
' differ only in the customer-type filter. The reservation mode returns the grouped reservation
' view, optionally narrowed by a caller-supplied expression.
Imports DevExpress.Data.Linq
Imports System.Linq.Expressions
Imports Garrofen.Data
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models

Public Class GarrofenServerModeSource
    Inherits EntityInstantFeedbackSource
    ''' <summary>
    ''' Selects the branch taken in GetQueryable. The parameterless constructor leaves it at the
    ''' enum's default value.
    ''' </summary>
    Private ReadOnly _queryType As QueryType
    ''' <summary>
    ''' Only the filter constructor sets this. If it is still Nothing when a reservation query is
    ''' built, an accept-all predicate is stored here and reused for later requests.
    ''' </summary>
    Private _filter As Expression(Of Func(Of ReserveringenGroupedView, Boolean))

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(queryType As QueryType)
        MyBase.New()
        _queryType = queryType
    End Sub

    ''' <summary>
    ''' Fixes the mode to Reserveringen. The expression is passed to Where on an IQueryable, so
    ''' Entity Framework must be able to translate it into SQL or the query fails when the control
    ''' runs it.
    ''' </summary>
    Public Sub New(filter As Expression(Of Func(Of ReserveringenGroupedView, Boolean)))
        MyBase.New()
        Me._queryType = QueryType.Reserveringen
        Me._filter = filter
    End Sub

    ' the GetQueryable event occurs when a new query is needed
    Private Sub GarrofenServerModeSource_GetQueryable(ByVal sender As Object, ByVal e As GetQueryableEventArgs) Handles Me.GetQueryable
        ' A new context is created for every request, using the connection string held by
        ' DatabaseController. It is not disposed here because the control executes the returned
        ' query later, after this handler has finished.
        Dim ctx As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

        ' The Tag carries the context to DismissQueryable, which disposes it. It is set before the
        ' Select Case, so a context exists in the Tag even when no branch matches.
        e.Tag = ctx
        ' If the query type matches none of the four cases, QueryableSource is left unset, while
        ' the context is still created and stored in the Tag.
        Select Case _queryType
            Case QueryType.KlantenEigenaren
                ' KeyExpression names the property the source uses as the unique row key, so ID
                ' must stay unique within each projection.
                e.KeyExpression = "ID"

                ' AsNoTracking returns read-only rows that the context does not track, so edits to
                ' the projected items are never saved through this context. Rows pass only while
                ' IsDeleted is Nothing, so any row carrying a delete mark is hidden. No
                ' customer-type filter is applied here, so every type appears. The projection runs
                ' as part of the database query.
                e.QueryableSource =
                            From k In ctx.KlantView.AsNoTracking
                            Where k.IsDeleted Is Nothing
                            Select New QueryableKlantItem With {
                            .ID = k.ID,
                            .Contactpersoon = k.Contactpersoon,
                            .Adres = k.Adres,
                            .Postcode = k.Postcode,
                            .Woonplaats = k.Woonplaats,
                            .Land = k.Land,
                            .Bankrekeningnummer = k.Bankrekeningnummer,
                            .NaamRekeninghouder = k.NaamRekeninghouder,
                            .Code = k.Code,
                            .TelefoonThuis = k.TelefoonThuis,
                            .TelefoonMobiel = k.TelefoonMobiel,
                            .Fax = k.Fax,
                            .Email = k.Email,
                            .Btwnr = k.Btwnr,
                            .Guid = k.Guid,
                            .Taal = k.Taal,
                            .DatumtijdLaatstGewijzigd = k.DatumtijdLaatstGewijzigd,
                            .IBAN = k.IBAN,
                            .BIC = k.BIC,
                            .KlantType = k.KlantType,
                            .Wachtwoord = k.Wachtwoord,
                            .Password = k.Password,
                            .Provisie = k.Provisie,
                            .AantalDagenEigengebruik = k.AantalDagenEigengebruik,
                            .KortingEigengebruik = k.KortingEigengebruik,
                            .GrootboekrekeningEindafrekening = k.GrootboekrekeningEindafrekening,
                            .Email2 = k.Email2,
                            .IsDeleted = k.IsDeleted,
                            .TimeStamp = k.TimeStamp,
                            .Mailen = k.Mailen,
                            .Adres2 = k.Adres2,
                            .Aanhef = k.Aanhef,
                            .Voornaam = k.Voornaam,
                            .Achternaam = k.Achternaam,
                            .Tussenvoegsel = k.Tussenvoegsel,
                            .Bedrijfsnaam = k.Bedrijfsnaam,
                            .Alert = k.Alert,
                            .Straat = k.Straat,
                            .Huisnummer = k.Huisnummer,
                            .HuisnummerToevoeging = k.HuisnummerToevoeging,
                            .CreatedOn = k.CreatedOn,
                            .OmzetEigenaarTonen = k.OmzetEigenaarTonen,
                            .Vrijveld1 = k.Vrijveld1,
                            .Vrijveld2 = k.Vrijveld2,
                            .Vrijveld3 = k.Vrijveld3,
                            .Vrijveld4 = k.Vrijveld4,
                            .Vrijveld5 = k.Vrijveld5
                           }
                Return

            Case QueryType.Eigenaren
                e.KeyExpression = "ID"
                ' Same projection as above, but limited to KlantType 1. This is also the only mode
                ' that copies Accommodatie; the other two modes leave that property at its
                ' default.
                e.QueryableSource =
                            From k In ctx.KlantView.AsNoTracking
                            Where k.IsDeleted Is Nothing AndAlso k.KlantType = 1
                            Select New QueryableKlantItem With {
                            .ID = k.ID,
                            .Contactpersoon = k.Contactpersoon,
                            .Adres = k.Adres,
                            .Postcode = k.Postcode,
                            .Woonplaats = k.Woonplaats,
                            .Land = k.Land,
                            .Bankrekeningnummer = k.Bankrekeningnummer,
                            .NaamRekeninghouder = k.NaamRekeninghouder,
                            .Code = k.Code,
                            .TelefoonThuis = k.TelefoonThuis,
                            .TelefoonMobiel = k.TelefoonMobiel,
                            .Fax = k.Fax,
                            .Email = k.Email,
                            .Btwnr = k.Btwnr,
                            .Guid = k.Guid,
                            .Taal = k.Taal,
                            .DatumtijdLaatstGewijzigd = k.DatumtijdLaatstGewijzigd,
                            .IBAN = k.IBAN,
                            .BIC = k.BIC,
                            .KlantType = k.KlantType,
                            .Wachtwoord = k.Wachtwoord,
                            .Password = k.Password,
                            .Provisie = k.Provisie,
                            .AantalDagenEigengebruik = k.AantalDagenEigengebruik,
                            .KortingEigengebruik = k.KortingEigengebruik,
                            .GrootboekrekeningEindafrekening = k.GrootboekrekeningEindafrekening,
                            .Email2 = k.Email2,
                            .IsDeleted = k.IsDeleted,
                            .TimeStamp = k.TimeStamp,
                            .Mailen = k.Mailen,
                            .Adres2 = k.Adres2,
                            .Aanhef = k.Aanhef,
                            .Voornaam = k.Voornaam,
                            .Achternaam = k.Achternaam,
                            .Tussenvoegsel = k.Tussenvoegsel,
                            .Bedrijfsnaam = k.Bedrijfsnaam,
                            .Alert = k.Alert,
                            .Straat = k.Straat,
                            .Huisnummer = k.Huisnummer,
                            .HuisnummerToevoeging = k.HuisnummerToevoeging,
                            .CreatedOn = k.CreatedOn,
                            .OmzetEigenaarTonen = k.OmzetEigenaarTonen,
                            .Vrijveld1 = k.Vrijveld1,
                            .Vrijveld2 = k.Vrijveld2,
                            .Vrijveld3 = k.Vrijveld3,
                            .Vrijveld4 = k.Vrijveld4,
                            .Vrijveld5 = k.Vrijveld5,
                            .Accommodatie = k.Accommodatie
                           }
                Return

            Case QueryType.Klanten
                e.KeyExpression = "ID"
                ' Limited to KlantType 0. For example, an undeleted row with KlantType 2 is listed
                ' in the KlantenEigenaren mode but matches neither this mode nor the Eigenaren
                ' mode.
                e.QueryableSource =
                            From k In ctx.KlantView.AsNoTracking
                            Where k.IsDeleted Is Nothing AndAlso k.KlantType = 0
                            Select New QueryableKlantItem With {
                            .ID = k.ID,
                            .Contactpersoon = k.Contactpersoon,
                            .Adres = k.Adres,
                            .Postcode = k.Postcode,
                            .Woonplaats = k.Woonplaats,
                            .Land = k.Land,
                            .Bankrekeningnummer = k.Bankrekeningnummer,
                            .NaamRekeninghouder = k.NaamRekeninghouder,
                            .Code = k.Code,
                            .TelefoonThuis = k.TelefoonThuis,
                            .TelefoonMobiel = k.TelefoonMobiel,
                            .Fax = k.Fax,
                            .Email = k.Email,
                            .Btwnr = k.Btwnr,
                            .Guid = k.Guid,
                            .Taal = k.Taal,
                            .DatumtijdLaatstGewijzigd = k.DatumtijdLaatstGewijzigd,
                            .IBAN = k.IBAN,
                            .BIC = k.BIC,
                            .KlantType = k.KlantType,
                            .Wachtwoord = k.Wachtwoord,
                            .Password = k.Password,
                            .Provisie = k.Provisie,
                            .AantalDagenEigengebruik = k.AantalDagenEigengebruik,
                            .KortingEigengebruik = k.KortingEigengebruik,
                            .GrootboekrekeningEindafrekening = k.GrootboekrekeningEindafrekening,
                            .Email2 = k.Email2,
                            .IsDeleted = k.IsDeleted,
                            .TimeStamp = k.TimeStamp,
                            .Mailen = k.Mailen,
                            .Adres2 = k.Adres2,
                            .Aanhef = k.Aanhef,
                            .Voornaam = k.Voornaam,
                            .Achternaam = k.Achternaam,
                            .Tussenvoegsel = k.Tussenvoegsel,
                            .Bedrijfsnaam = k.Bedrijfsnaam,
                            .Alert = k.Alert,
                            .Straat = k.Straat,
                            .Huisnummer = k.Huisnummer,
                            .HuisnummerToevoeging = k.HuisnummerToevoeging,
                            .CreatedOn = k.CreatedOn,
                            .OmzetEigenaarTonen = k.OmzetEigenaarTonen,
                            .Vrijveld1 = k.Vrijveld1,
                            .Vrijveld2 = k.Vrijveld2,
                            .Vrijveld3 = k.Vrijveld3,
                            .Vrijveld4 = k.Vrijveld4,
                            .Vrijveld5 = k.Vrijveld5
                           }
                Return


            Case QueryType.Reserveringen
                e.KeyExpression = "ID"
                ' Storing the accept-all predicate into the field means every later request in
                ' this mode also returns the full view.
                If (_filter Is Nothing) Then
                    _filter = (Function(r) True)
                End If

                Dim c = Drawing.Color.Transparent
                c.ToArgb()
                ' Unlike the customer modes, this returns the view entities themselves rather than
                ' a projection, with the filter applied in the database.
                e.QueryableSource =
                        From k In ctx.ReserveringenGroupedView.AsNoTracking.Where(_filter)
                        Select k
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Runs when the control is finished with a query; it recovers the context created for that
    ''' query.
    ''' </summary>
    Private Sub GarrofenServerModeSource_DismissQueryable(sender As Object, e As GetQueryableEventArgs) Handles Me.DismissQueryable
        Dim ctx As UnitOfWork = e.Tag
        ' Disposing the context closes its connection. Because GetQueryable always sets the Tag
        ' first, the cast here receives the context created for that request.
        ctx.Dispose()
    End Sub
End Class
