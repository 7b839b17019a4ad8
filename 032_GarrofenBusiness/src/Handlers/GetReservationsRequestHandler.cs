/*
 * Serves paged, sorted, filtered or grouped reservation lists for a DevExtreme-style grid. Handle
 * projects the reservation view into ReservationsWebView rows, turns a free search term into a
 * number match or a contact-person filter, and translates client field names with ParseField and
 * ParseFilter. It then runs DataSourceLoader once for the total count and once for the page. A
 * static custom filter compiler rewrites contact-person text filters into a customer-ID subquery;
 * it reads the unit of work from a static field that Handle sets under a shared lock before each
 * load.
 */
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using DevExtreme.AspNet.Data;
using DevExtreme.AspNet.Data.Helpers;
using DevExtreme.AspNet.Data.ResponseModel;
using Fissoft.EntityFramework.Fts;
using LinqKit;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class GetReservationsRequestHandler : IHandleAsync<GetReservationsRequest, (IEnumerable<ReserveringenGroupedView> Data, int? TotalCount, List<GroupByCount> GroupCount)>
    {
        /// <summary>
        /// Logger named after the runtime type; Handle logs each incoming request through it.
        /// </summary>
        private readonly ILog logger;
        private readonly IUnitOfWork unitOfWork;
        /// <summary>
        /// Static because the filter-compiler lambda registered in Handle is static and cannot
        /// reach the instance; Handle assigns it under _lock just before each DataSourceLoader.Load
        /// so the compiler queries this request's unit of work.
        /// </summary>
        private static IUnitOfWork _thisunitOfWork;
        /// <summary>
        /// Guards the pair "set _thisunitOfWork, then Load", so two concurrent requests cannot swap
        /// the unit of work between assignment and query building.
        /// </summary>
        private static readonly object _lock = new object();
        private readonly IOrderByPropertyNames orderByPropertyNames;
        /// <summary>
        /// Process-wide flag so the custom binary-expression compiler is registered at most once,
        /// not once per request.
        /// </summary>
        private static bool isRegistred;

        public GetReservationsRequestHandler(IUnitOfWork unitOfWork, IOrderByPropertyNames orderByPropertyNames)
        {
            this.unitOfWork = unitOfWork;
            this.orderByPropertyNames = orderByPropertyNames;
            logger = LogManager.GetLogger(GetType());
            // Sets up the database interceptors that the full-text search term built in the custom
            // filter compiler relies on.
            DbInterceptors.Init();
        }

        /// <summary>
        /// Returns exactly one of Data or GroupCount: GroupCount when GroupBys is non-empty, Data
        /// otherwise; TotalCount stays null unless RequireTotalCount is set.
        /// </summary>
        public async Task<(IEnumerable<ReserveringenGroupedView> Data, int? TotalCount, List<GroupByCount> GroupCount)>
            Handle(GetReservationsRequest message)
        {
            logger.Info("GetReservationsRequestHandler", message);

            // Projection into a flat web row with Status and Klanttype as ints; the mapping at the
            // end casts them back to ReserveringStatus and KlantType. Nothing runs yet, because
            // filters, sorting and paging are composed onto this query later.
            var ct = unitOfWork.ReserveringenGroupedView.AsNoTracking().Select(v => new ReservationsWebView()
            {
                Reserveringnummer = v.Reserveringnummer,
                Factuurnummer = v.Factuurnummer,
                Status = (int)v.Status,
                Contactpersoon = v.Contactpersoon,
                Bedrijfsnaam = v.Bedrijfsnaam,
                Adres = v.Adres,
                Adres2 = v.Adres2,
                Postcode = v.Postcode,
                Woonplaats = v.Woonplaats,
                Email = v.Email,
                Telefoonmobiel = v.Telefoonmobiel,
                Telefoonthuis = v.Telefoonthuis,
                IBAN = v.IBAN,
                Taal = v.Taal,
                ExtraKostenCodes = v.ExtraKostenCodes,
                Betaald = v.Betaald,
                Openstaand = v.Openstaand,
                Factuurdatum = v.Factuurdatum,
                Touroperator = v.Touroperator,
                Externreserveringnummer = v.Externreserveringnummer,
                Bron = v.Bron,
                Gevondenvia = v.Gevondenvia,
                Eigenkenmerk = v.Eigenkenmerk,
                Vrijveld1 = v.Vrijveld1,
                Vrijveld2 = v.Vrijveld2,
                Vrijveld3 = v.Vrijveld3,
                Vrijveld4 = v.Vrijveld4,
                Vrijveld5 = v.Vrijveld5,
                Land = v.Land,
                Aankomstdatum = v.Aankomstdatum,
                Vertrekdatum = v.Vertrekdatum,
                AantalPersonen = v.AantalPersonen,
                AccommodatieNamen = v.AccommodatieNamen,
                Totaalinclusiefbtw = v.Totaalinclusiefbtw,
                Datumtijdlaatstgewijzigd = v.Datumtijdlaatstgewijzigd,
                ID = v.ID,
                Ingechecked = v.Ingechecked,
                KlantID = v.KlantID,
                FactuurKlantID = v.FactuurKlantID,
                Klanttype = (int)v.Klanttype,
                Kleur = v.Kleur,
                Volwassen = v.Volwassen,
                Jongeren = v.Jongeren,
                Kind = v.Kind,
                Baby = v.Baby,
                Senior = v.Senior,
                Datum = v.Datum,
                Groep = v.Groep,
            });

            // A purely numeric term such as "1234" matches reservation number, invoice number, or
            // the external number as text; any other term becomes a contact-person "contains"
            // filter.
            if (!message.SearchTerm.IsNullOrEmptyOrWhiteSpace())
            {
                int number = 0;
                if(int.TryParse(message.SearchTerm, out number))
                {
                    ct = ct.Where(x => x.Reserveringnummer == number ||
                                       x.Factuurnummer == number ||
                                       x.Externreserveringnummer == message.SearchTerm
                                    );
                }
                else
                {
                    // Builds [["Contactpersoon","contains",term], "and", existingFilter] in
                    // DevExtreme's nested-array filter form, lower-casing the term; the existing
                    // FilterTerm is cast to List<object> and nested as the right operand.
                    var filter = new List<object>
                    {
                        new List<object>
                        {
                            "Contactpersoon",
                            "contains",
                            message.SearchTerm.ToLower()
                        },
                        "and",
                        (List<object>)message.FilterTerm
                    };

                    // Replacing FilterTerm means the combined filter goes through ParseFilter
                    // below like any client-sent filter.
                    message.FilterTerm = filter;
                }
            }

            if(!isRegistred)
            {
                isRegistred = true;
                // Custom compiler hook: DevExtreme calls it for each binary filter clause, and a
                // null return lets the default compilation handle that clause.
                CustomFilterCompilers.RegisterBinaryExpressionCompiler(info =>
                {

                    // Only contact-person clauses on the projected row type are intercepted; every
                    // other field and type falls through to the null return.
                    if ((info.DataItemExpression.Type == typeof(ReservationsWebView)) && (info.AccessorText == "Contactpersoon"))
                    {
                        if (info.Operation == "contains" || info.Operation == "startswith")
                        {
                            var zoekterm = Convert.ToString(info.Value);
                            // Quotes the term and appends "*" for a prefix match, e.g. smit
                            // becomes "smit*", then wraps it with FullTextSearchModelUtil.Contains
                            // for the full-text search path.
                            var searchterm = "\"" + zoekterm +"*\"" ;
                            searchterm = FullTextSearchModelUtil.Contains(searchterm, false);

                            // Subquery of matching customer IDs taken from the static unit of
                            // work, which Handle sets just before the Load call that invokes this
                            // compiler.
                            IQueryable<int> klanten = _thisunitOfWork.Klant.FindAll().Where(c => c.Contactpersoon.Contains(searchterm)).Select(k => k.ID);
                           
                            // Matches a row when its KlantID is in the subquery, so the text
                            // search runs against the customer table rather than the view's
                            // Contactpersoon column.
                            Expression<Func<ReservationsWebView, bool>> kfilter = k => klanten.Contains(k.KlantID);
                            

                          var lstStatusFilterExpression = new List<Expression<Func<ReservationsWebView, bool>>> { 
                            kfilter
                            };


                            // CompileWhereExpression rebinds the lambda's parameter to
                            // DevExtreme's data-item parameter; only the body is returned so it
                            // fits into the expression tree DevExtreme is building.
                            var predicate = CompileWhereExpression(info, lstStatusFilterExpression);
                            return predicate.Body;
                        }
                        
                    };

                    return null;
                });
            }

            var loadOptions = new DataSourceLoadOptionsBase();

            if (message.OrderBys != null && message.OrderBys.Any())
            {
                // The list is reversed before conversion, so the last OrderBy becomes the primary
                // sort: [A, B] yields Sort [B, A].
                loadOptions.Sort = message.OrderBys.Reverse().Select(o =>
                {
                    var sortInfo = new SortingInfo();
                    sortInfo.Selector = o.PropertyName;
                    sortInfo.Desc = o.Direction == ListSortDirection.Descending;
                    return sortInfo;
                }).ToArray();
            }
            else
            {
                // Without any ordering, rows come newest ID first, which also gives Skip and Take
                // a stable order.
                loadOptions.Sort = new[]
                {
                    new SortingInfo
                    {
                        Selector = "ID",
                        Desc = true
                    }
                };
            }


            if (message.FilterTerm != null)
            {
                // ParseFilter renames field tokens in place, so the request's FilterTerm list
                // itself ends up holding the translated names.
                var filter = ParseFilter((List<object>)message.FilterTerm);

                loadOptions.Filter = filter;
            }

            if (message.GroupBys != null && message.GroupBys.Any())
            {
                List<GroupingInfo> group = new List<GroupingInfo>();
                foreach (var g in message.GroupBys)
                {
                    // Group selectors go through ParseField as well, so grouping uses the same
                    // client names as sorting-free filters and maps to view properties.
                    group.Add(new GroupingInfo()
                    {
                        Selector = ParseField(g.selector),
                        IsExpanded = g.isExpanded,
                        GroupInterval = g.groupInterval,
                        Desc = g.desc
                    });
                }

                loadOptions.Group = group.ToArray();
            }

            int? totalCount = null;
            if (message.RequireTotalCount)
            {
                // The first Load is a count query run before Skip and Take are set, so totalCount
                // covers every filtered row, not just one page.
                loadOptions.IsCountQuery = true;

                lock (_lock)
                {
                    _thisunitOfWork = unitOfWork;

                    var tdata = DataSourceLoader.Load(ct, loadOptions);

                    totalCount = tdata.totalCount;
                }
            }



            // Reset so the second Load returns rows or groups instead of only a count.
            loadOptions.IsCountQuery = false;

            if (message.Skip.HasValue)
            {
                loadOptions.Skip = message.Skip.Value;
            }

            if (message.Take.HasValue)
            {
                loadOptions.Take = message.Take.Value;
            }


            LoadResult data;
            lock (_lock)
            {
                _thisunitOfWork = unitOfWork;

                // Second load applies sorting, filter, grouping and paging; the lock again keeps
                // _thisunitOfWork pointing at this request's unit of work while the query is
                // built.
                data = DataSourceLoader.Load(ct, loadOptions);
            }

            List<ReserveringenGroupedView> mappedData = null;
            List<GroupByCount> groupCount = null;

            if (message.GroupBys != null && message.GroupBys.Any())
            {
                // Grouped results are nested key/count/items objects, converted recursively by
                // ParseGroup.
                groupCount = ((List<dynamic>)EnumerableDynamic.ToListDynamic(data.data)).ConvertAll<GroupByCount>(v => ParseGroup(v)).ToList();
            }
            else
            {
                // Flat rows are mapped back field by field from dynamic objects; the int Status
                // and Klanttype are cast back to their enums.
                mappedData = ((List<dynamic>)EnumerableDynamic.ToListDynamic(data.data)).ConvertAll(v => new ReserveringenGroupedView()
                {
                    ID = v.ID,
                    Reserveringnummer = v.Reserveringnummer,
                    Factuurnummer = v.Factuurnummer,
                    Status = (ReserveringStatus)v.Status,
                    Contactpersoon = v.Contactpersoon,
                    Bedrijfsnaam = v.Bedrijfsnaam,
                    Adres = v.Adres,
                    Adres2 = v.Adres2,
                    Postcode = v.Postcode,
                    Woonplaats = v.Woonplaats,
                    Email = v.Email,
                    Telefoonthuis = v.Telefoonthuis,
                    Telefoonmobiel = v.Telefoonmobiel,
                    IBAN = v.IBAN,
                    Land = v.Land,
                    Taal = v.Taal,
                    Aankomstdatum = v.Aankomstdatum,
                    Vertrekdatum = v.Vertrekdatum,
                    AantalPersonen = v.AantalPersonen,
                    AccommodatieNamen = v.AccommodatieNamen,
                    ExtraKostenCodes = v.ExtraKostenCodes,
                    Totaalinclusiefbtw = v.Totaalinclusiefbtw,
                    Betaald = v.Betaald,
                    Openstaand = v.Openstaand,
                    Factuurdatum = v.Factuurdatum,
                    Touroperator = v.Touroperator,
                    Externreserveringnummer = v.Externreserveringnummer,
                    Bron = v.Bron,
                    Gevondenvia = v.Gevondenvia,
                    Eigenkenmerk = v.Eigenkenmerk,
                    Vrijveld1 = v.Vrijveld1,
                    Vrijveld2 = v.Vrijveld2,
                    Vrijveld3 = v.Vrijveld3,
                    Vrijveld4 = v.Vrijveld4,
                    Vrijveld5 = v.Vrijveld5,
                    Datum = v.Datum,
                    KlantID = v.KlantID,
                    FactuurKlantID = v.FactuurKlantID,
                    Klanttype = (KlantType)v.Klanttype,
                    Kleur = v.Kleur,

                    Volwassen = v.Volwassen,
                    Kind = v.Kind,
                    Jongeren = v.Jongeren,
                    Baby = v.Baby,
                    Senior = v.Senior,
                    Ingechecked = v.Ingechecked,
                    Groep = v.Groep,



                }).ToList();
            }
            return (Data: mappedData, TotalCount: totalCount, GroupCount: groupCount);
        }

        /// <summary>
        /// Maps client grid field names to ReserveringenGroupedView property names; any unlisted
        /// name, including names already in view form such as "ID", passes through unchanged.
        /// </summary>
        private string ParseField(string field)
        {
            switch (field)
            {
                case "number":
                    return nameof(ReserveringenGroupedView.Reserveringnummer);
                case "invoiceNumber":
                    return nameof(ReserveringenGroupedView.Factuurnummer);
                case "status":
                    return nameof(ReserveringenGroupedView.Status);
                case "customer.name":
                    return nameof(ReserveringenGroupedView.Contactpersoon);
                case "customer.companyName":
                    return nameof(ReserveringenGroupedView.Bedrijfsnaam);
                case "customer.address":
                    return nameof(ReserveringenGroupedView.Adres);
                case "customer.postalCode":
                    return nameof(ReserveringenGroupedView.Postcode);
                case "customer.city":
                    return nameof(ReserveringenGroupedView.Woonplaats);
                case "customer.emailAddress":
                    return nameof(ReserveringenGroupedView.Email);
                // "customer.phoneNumber" maps to the home phone column; the mobile number has its
                // own key below.
                case "customer.phoneNumber":
                    return nameof(ReserveringenGroupedView.Telefoonthuis);
                case "customer.mobilePhoneNumber":
                    return nameof(ReserveringenGroupedView.Telefoonmobiel);
                case "customer.iban":
                    return nameof(ReserveringenGroupedView.IBAN);
                case "customer.country.name":
                    return nameof(ReserveringenGroupedView.Land);
                case "customer.language.name":
                    return nameof(ReserveringenGroupedView.Taal);
                case "startDate":
                    return nameof(ReserveringenGroupedView.Aankomstdatum);
                case "endDate":
                    return nameof(ReserveringenGroupedView.Vertrekdatum);
                case "bookingDate":
                    return nameof(ReserveringenGroupedView.Datum);
                case "numberOfGuests":
                    return nameof(ReserveringenGroupedView.AantalPersonen);
                case "accommodations":
                    return nameof(ReserveringenGroupedView.AccommodatieNamen);
                case "extraCosts":
                    return nameof(ReserveringenGroupedView.ExtraKostenCodes);
                case "totalAmount":
                    return nameof(ReserveringenGroupedView.Totaalinclusiefbtw);
                case "amountPayed":
                    return nameof(ReserveringenGroupedView.Betaald);
                case "amountOutstanding":
                    return nameof(ReserveringenGroupedView.Openstaand);
                case "invoiceDate":
                    return nameof(ReserveringenGroupedView.Factuurdatum);
                case "touroperator.name":
                    return nameof(ReserveringenGroupedView.Touroperator);
                case "externalReservationNumber":
                    return nameof(ReserveringenGroupedView.Externreserveringnummer);
                case "source":
                    return nameof(ReserveringenGroupedView.Bron);
                case "foundThrough":
                    return nameof(ReserveringenGroupedView.Gevondenvia);
                case "ownTag":
                    return nameof(ReserveringenGroupedView.Eigenkenmerk);
                case "freeField1":
                    return nameof(ReserveringenGroupedView.Vrijveld1);
                case "freeField2":
                    return nameof(ReserveringenGroupedView.Vrijveld2);
                case "freeField3":
                    return nameof(ReserveringenGroupedView.Vrijveld3);
                case "freeField4":
                    return nameof(ReserveringenGroupedView.Vrijveld4);
                case "freeField5":
                    return nameof(ReserveringenGroupedView.Vrijveld5);
                
                default:
                    return field;
            }
        }

        /// <summary>
        /// Walks a nested DevExtreme filter array depth-first and rewrites it in place. Every
        /// non-null scalar, operators and values included, passes through ParseField and is stored
        /// back as a string; null entries are left untouched.
        /// </summary>
        private List<object> ParseFilter(List<object> filter)
        {
            for (int i = 0; i < filter.Count; i++)
            {
                var item = filter[i];

                if (item is List<object>)
                {
                    filter[i] = ParseFilter((List<object>)item);
                }
                else if (item != null)
                {
                    // For ["customer.city","contains","x"] this yields
                    // ["Woonplaats","contains","x"]; operators like "and" are not keys, so they
                    // come back unchanged.
                    filter[i] = ParseField(item.ToString());

                    // A company-name clause has its operator at i + 1 forced to "=", so
                    // ["customer.companyName","contains","x"] becomes an exact match
                    // ["Bedrijfsnaam","=","x"].
                    if (filter[i].ToString() == "Bedrijfsnaam")
                    {
                        filter[i + 1] = "=";
                    }
                }
            }

            return filter;
        }

        /// <summary>
        /// Copies key and count from one DevExtreme group and recurses into items for nested
        /// groupings; at the deepest level items is null, so gc.items stays null too.
        /// </summary>
        private GroupByCount ParseGroup(dynamic v)
        {
            var gc = new GroupByCount()
            {
                key = v.key,
                count = v.count
            };
            if(v.items != null)
            {
                gc.items = new List<GroupByCount>();
                foreach(var item in v.items)
                {
                    gc.items.Add(ParseGroup(item));
                }
            }
            return gc;
        }
        /// <summary>
        /// ORs the given lambdas into one predicate over DevExtreme's data-item parameter. With one
        /// expression, k =&gt; klanten.Contains(k.KlantID), the result is that body with k replaced
        /// by the item parameter, so it can be spliced into DevExtreme's tree.
        /// </summary>
        public static ExpressionStarter<T> CompileWhereExpression<T>(
            IBinaryExpressionInfo info, List<Expression<Func<T, bool>>> lstStatusFilterExpression)
        {
            var predicate = PredicateBuilder.New<T>();
            foreach (var where in lstStatusFilterExpression)
            {

                // info.DataItemExpression is cast to ParameterExpression; if it is some other
                // expression the cast yields null and ParameterVisitor's constructor throws
                // ArgumentNullException.
                var expr = new ParameterVisitor(where.Parameters, info.DataItemExpression as ParameterExpression)
                .VisitAndConvert(where.Body, "or");


                // Wraps the rebound body in a lambda over the same parameter before OR-ing,
                // because PredicateBuilder combines lambdas, not bare bodies.
                predicate = predicate.Or(Expression.Lambda<Func<T, bool>>(expr, info.DataItemExpression as ParameterExpression));
            }

            return predicate;
        }

        /// <summary>
        /// Expression visitor that swaps each listed lambda parameter for one target parameter,
        /// leaving every other node as it is.
        /// </summary>
        private class ParameterVisitor : ExpressionVisitor
        {
            private readonly ReadOnlyCollection<ParameterExpression> from;
            private readonly ParameterExpression to;

            public ParameterVisitor(ReadOnlyCollection<ParameterExpression> from, ParameterExpression to)
            {
                if (from == null) throw new ArgumentNullException("from");
                if (to == null) throw new ArgumentNullException("to");
                this.from = from;
                this.to = to;
            }

            /// <summary>
            /// Matching is by reference, so only the exact ParameterExpression instances from the
            /// source lambda are replaced, not other parameters with the same name or type.
            /// </summary>
            protected override Expression VisitParameter(ParameterExpression node)
            {
                for (int i = 0; i < from.Count; i++)
                {
                    if (node == from[i]) return to;
                }
                return node;
            }
        }
    }
}
