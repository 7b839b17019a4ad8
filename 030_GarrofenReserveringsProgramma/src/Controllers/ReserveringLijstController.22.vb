' Builds a light list of reservation items for a popup menu by querying the reservations view with
' a caller-supplied filter. Only a handful of columns are projected, and the query is run and
' turned into items while the unit of work is still open. Each item's dates come from the cost
' period when it is set and otherwise from the arrival and departure dates.
Imports System.Linq.Expressions
Imports Garrofen.Business.Interfaces.Services
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports DevExpress.XtraReports.Expressions
Imports DevExpress.XtraReports.UI
Imports Garrofen.Dto
Imports Garrofen.Shared.Web.Clients
Imports System.Net.Http
Imports Garrofen.Shared.Web.Common
Imports Garrofen.Shared.Web.Extensions
Imports Garrofen.Web.Api.ServiceModel.ReserveringsOverzicht
Imports ServiceStack
Imports ServiceStack.Client
Imports System.Linq
Imports Garrofen.Shared
Imports Garrofen.Shared.Web.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Models
Imports System.Windows.Forms
Imports Garrofen.Data.Interfaces
Imports System.Data.Entity.SqlServer
Imports Unity
Imports System.Data.Entity
Imports Z.EntityFramework.Plus

Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        ''' <summary>
        ''' Passes the filter expression to FindWhere on ReserveringenView, then projects each
        ''' matching row into one ReserveringLijstItem. It returns an empty list when no row
        ''' matches.
        ''' </summary>
        Public Shared Function FetchForPopupMenu(filter As Expression(Of Func(Of ReserveringenView, Boolean))) As List(Of ReserveringLijstItem)
            ' Both ToList and the loop run inside the Using block, so all database access ends
            ' before the unit of work is disposed.
            Using _unitOfWOrk As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' -----------------------------------------------------------------------------------------
                ' Bepaal welke velden gebruikt worden in het tekstvak beschrijvings format
                ' -----------------------------------------------------------------------------------------
                Dim _format = ReserveringLijstItem.BeschrijvingFormat
                ' An empty or whitespace-only custom format falls back to the original format, so
                ' the Contains checks below always test real text.
                If String.IsNullOrWhiteSpace(_format) Then
                    _format = ReserveringLijstItem.BeschrijvingFormatOrigional
                End If

                ' A flag is True only when the format holds that exact placeholder, with index 9
                ' and the same field name and letter case.
                Dim _vrijveld1 = _format.Contains("{9:Vrijveld1}")
                Dim _vrijveld2 = _format.Contains("{9:Vrijveld2}")
                Dim _vrijveld3 = _format.Contains("{9:Vrijveld3}")
                Dim _vrijveld4 = _format.Contains("{9:Vrijveld4}")
                Dim _vrijveld5 = _format.Contains("{9:Vrijveld5}")
                Dim _aantalHuisDieren = _format.Contains("{9:AantalHuisdieren}")
                Dim _datum = _format.Contains("{9:Datum}")
                Dim _bedrijfsNaam = _format.Contains("{9:Bedrijfsnaam}")
                Dim _bedrag = _format.Contains("{9:TotaalInclusiefBtwAlleAccommodaties}")
                Dim _betaald = _format.Contains("{9:BetaaldAlleAccommodaties}")

                ' String laden we hier niet, omdat dit veel tijd kost
                Dim _entities = _unitOfWOrk.ReserveringenView.FindWhere(filter).
                          Select(Function(r) New With {
                              .ID = r.ID, ' Int32
                              .HideOnPrint = r.HideOnPrint, ' Boolean
                              .Aankomstdatum = r.Aankomstdatum, ' DateTime
                              .KostenVanaf = r.KostenVanaf, ' Nullable(Of DateTime)
                              .KostenTotEnMet = r.KostenTotEnMet, ' Nullable(Of DateTime)
                              .Vertrekdatum = r.Vertrekdatum, ' DateTime
                              .Accommodatie = r.Accommodatie, ' Nullable(Of Int32)
                              .Status = r.Status ' Integer
                          }).ToList()

                ' The list has one item per projected row, in the order the query returned them.
                Dim items = New List(Of ReserveringLijstItem)()
                For Each _entity In _entities
                    Dim y = New ReserveringLijstItem()
                    y.ID = _entity.ID
                    ' KostenVanaf wins when present. For example, KostenVanaf on the 3rd and
                    ' Aankomstdatum on the 1st give the 3rd, while a null KostenVanaf gives the
                    ' 1st.
                    y.Aankomstdatum = _entity.KostenVanaf.GetValueOrDefault(_entity.Aankomstdatum)
                    y.Vertrekdatum = _entity.KostenTotEnMet.GetValueOrDefault(_entity.Vertrekdatum)
                    ' The row's single accommodation becomes the item's only AccommodatieID entry.
                    y.AccommodatieID.Add(_entity.Accommodatie.Value)
                    y.Status = _entity.Status
                    y.HideOnPrint = _entity.HideOnPrint
                    items.Add(y)
                Next

                Return items
            End Using
        End Function

    End Class
End Namespace
