/*
 * Serialises a municipality request holding one business and one registration sheet with
 * XmlSerializer, then checks the output text: the sheet number appears as an attribute, and the
 * mixed Items array becomes separate gastart and gast elements in array order.
 */
using System.IO;
using System.Xml.Serialization;
using visitortax.galsaren.net;
using Xunit;

namespace Garrofen.Tests
{
    public class VisitorTaxRequestTests
    {
        [Fact]
        public void RegistrationSheetItemsAreWrittenAsTheirOwnElementsInOrder()
        {
            var sheet = new gemeindeBetriebMeldeblatt
            {
                mblattnr = 17,
                mblattnrSpecified = true,
                Items = new object[] { new gastart { gastart1 = "p", anzpers = 2 }, new gast { vorname = "Anna", name = "Berg" } },
            };
            var request = new gemeinde { oestat = "123", version = 1, betrieb = new[] { new gemeindeBetrieb { betriebnr = "B1", meldeblatt = new[] { sheet } } } };

            var writer = new StringWriter();
            new XmlSerializer(typeof(gemeinde)).Serialize(writer, request);
            var xml = writer.ToString();

            // XmlSerializer writes mblattnr only because mblattnrSpecified is true.
            Assert.Contains("mblattnr=\"17\"", xml);
            Assert.Contains("<gastart", xml);
            // The trailing space stops "<gast" from also matching "<gastart".
            Assert.Contains("<gast ", xml);
            // Comparing first positions checks that Items order is kept.
            Assert.True(xml.IndexOf("<gastart") < xml.IndexOf("<gast "));
        }
    }
}
