/*
 * Tests MandrillHelper.RenderTemplate against stubs. A message handler answers every request with
 * JSON whose html still holds Handlebars tags, and a settings stub supplies the transactional key
 * and the park name. The rendered html must have those tags replaced with values from the
 * reservation placeholder and the settings.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Xunit;

namespace Garrofen.Tests
{
    // 032's MandrillHelper: a rendered template that still holds Handlebars tags is filled with the
    // reservation's merge values, formatted in the guest's culture.
    public class MandrillHelperTests
    {
        /// <summary>
        /// The handler ignores the request and answers 200 with the Body set by the test.
        /// </summary>
        private class Reply : HttpMessageHandler
        {
            public string Body;
            protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken token) =>
                Task.FromResult(new HttpResponseMessage(HttpStatusCode.OK) { Content = new StringContent(Body) });
        }

        private class Clients : IProvideHttpClient
        {
            public HttpMessageHandler Handler;
            /// <summary>
            /// Each client type gets a new HttpClient over the same handler.
            /// </summary>
            public HttpClient GetClient(HttpClientType clientType) => new HttpClient(Handler);
        }

        /// <summary>
        /// Only GetSettingsExtended and GetSettingsOnline return values; the test fails if
        /// RenderTemplate calls any other member, because those throw.
        /// </summary>
        private class Settings : ISettingsController
        {
            public InstellingBase GetSettings() => throw new NotSupportedException();
            public Instelling GetSettingsExtended() => new Instelling { Naam = "Camping De Vos" };
            public InstellingenOnline GetSettingsOnline() => new InstellingenOnline { MailChimpTransactionalKey = "key" };
            public Task<InstellingBase> GetSettingsAsync() => throw new NotSupportedException();
            public Task<Instelling> GetSettingsExtendedAsync() => throw new NotSupportedException();
            public Task<InstellingenOnline> GetSettingsOnlineAsync() => throw new NotSupportedException();
            public List<PrintField> GetPrintFields() => throw new NotSupportedException();
            public Task<Interfaces.Bookkeeping.BookkeepingSettings> GetBookkeepingSettingsAsync(string s) => throw new NotSupportedException();
            public Task SaveBookkeepingSettingsAsync(Interfaces.Bookkeeping.BookkeepingSettings s) => throw new NotSupportedException();
            public Task<List<Dto.OnlineAcceptanceTerms>> GetOnlineAcceptanceTerms() => throw new NotSupportedException();
            public bool GarrofenPlatformClient() => throw new NotSupportedException();
            public Task<List<ParkInfo>> GetParkInfo(string platformkey) => throw new NotSupportedException();
            public void Dispose() { }
        }

        [Fact]
        public void HandlebarsTagsLeftByTheServiceAreFilledFromTheReservation()
        {
            // The html holds three tags: the customer's first name, the total including VAT, and
            // the park name.
            var reply = new Reply { Body = "{\"html\":\"<p>{{GARROFEN_.klant_Voornaam}}: {{GARROFEN_.TotaalInclusiefBtw}} ({{GARROFEN_.Instelling_Naam}})</p>\"}" };
            // With nl-NL, 1234.5 is written as "1.234,50": a dot groups the thousands, and a comma
            // precedes two decimals.
            var klant = new KlantPlaceholder { Voornaam = "Anna", Taalcode = "nl-NL" };
            // The invoice customer is the same object as the customer, and the payments list is
            // empty but not null.
            var reservering = new ReserveringPlaceholder { Klant = klant, FactuurKlant = klant, Betalingen = new List<BetalingPlaceHolder>(), TotaalInclusiefBtw = 1234.5m };

            var html = new MandrillHelper(new Clients { Handler = reply }, new Settings()).RenderTemplate("bevestiging", reservering).Result;

            Assert.Equal("<p>Anna: 1.234,50 (Camping De Vos)</p>", html);
        }
    }
}
