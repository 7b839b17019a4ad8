/*
 * Reads a fixed reservation reply into the OTA response classes and runs GetServices against a
 * local HttpListener that answers one request. The listener parses the request body and puts the
 * hotel code it finds into the returned service ID, so the reply itself shows what was sent.
 */
using System.IO;
using System.Linq;
using System.Net;
using System.Threading.Tasks;
using System.Xml.Linq;
using SmartHotelClasses.Classes;
using SmartHotelClasses.Classes.Dto;
using Xunit;

namespace Garrofen.Tests
{
    public class SmartHotelReplyTests
    {
        /// <summary>
        /// One reservation with one room stay, two guest references and two reservation IDs, with
        /// the type-14 ID listed before the type-5 ID.
        /// </summary>
        private const string Reply =
            "<OTA_ResRetrieveRS TimeStamp=\"2026-07-01T10:00:00\"><ReservationsList><HotelReservation>" +
            "<UniqueID ID=\"U-9\" />" +
            "<RoomStays><RoomStay><RoomTypes><RoomType RoomTypeCode=\"CH4\" /></RoomTypes>" +
            "<TimeSpan Start=\"2026-07-10\" End=\"2026-07-17\" /><Total AmountAfterTax=\"700.00\" CurrencyCode=\"EUR\" />" +
            "<ResGuestRPHs><ResGuestRPH RPH=\"1\" /><ResGuestRPH RPH=\"2\" /></ResGuestRPHs></RoomStay></RoomStays>" +
            "<ResGlobalInfo><HotelReservationIDs><HotelReservationID ResID_Type=\"14\" ResID_Value=\"A1\" />" +
            "<HotelReservationID ResID_Type=\"5\" ResID_Value=\"B2\" /></HotelReservationIDs></ResGlobalInfo>" +
            "</HotelReservation></ReservationsList></OTA_ResRetrieveRS>";

        [Fact]
        public void RetrievedReservationReadsRoomsGuestsAndPrefersTheType5Id()
        {
            var rs = Helper.XmlDeserializeFromString<OTA_ResRetrieveRS>(Reply);

            var reservation = Assert.Single(rs.ReservationsList.HotelReservation);
            // B2 comes from the type-5 ID, although the type-14 ID comes first.
            Assert.Equal("B2", reservation.ResGlobalInfo.HotelReservationIDs.GetReservationId());
            Assert.Equal("U-9", reservation.UniqueID.ID);
            var room = Assert.Single(reservation.RoomStays.RoomStay);
            Assert.Equal("CH4", room.RoomTypes.RoomType.RoomTypeCode);
            // Dates and amounts stay as the strings in the reply.
            Assert.Equal("2026-07-17", room.TimeSpan.End);
            Assert.Equal("700.00", room.Total.AmountAfterTax);
            Assert.Equal(2, room.ResGuestRPHs.ResGuestRPH.Count);
            Assert.Equal("2026-07-01T10:00:00", rs.TimeStamp);
        }
    

        [Fact]
        public void GetServicesSendsTheCredentialsInPosAndReadsTheHotelServices()
        {
            // A random port from 20000 to 29999 lowers the chance of clashing with another
            // listener.
            var port = new System.Random().Next(20000, 30000);
            var url = $"http://127.0.0.1:{port}/smarthotel/";
            XElement received = null;
            using (var listener = new HttpListener())
            {
                listener.Prefixes.Add(url);
                listener.Start();
                // The answer runs on its own task because GetServices is called synchronously and
                // blocks until it gets a reply.
                var answer = Task.Run(() =>
                {
                    var ctx = listener.GetContext();
                    received = XElement.Parse(new StreamReader(ctx.Request.InputStream).ReadToEnd());
                    // The hotel code is read from the request and echoed into the service ID, so
                    // H7-S1 proves H7 was sent.
                    var code = received.Descendants("HotelDescriptiveInfo").First().Attribute("HotelCode").Value;
                    var reply = "<OTA_HotelDescriptiveInfoRS><Success /><HotelDescriptiveContents><HotelDescriptiveContent HotelCode=\"" + code + "\">" +
                                "<TPA_Extensions><HotelInfo><HotelServices><Service ID=\"" + code + "-S1\" ServicePricingType=\"PerStay\">" +
                                "<ServiceDetails><ServiceNames><ServiceName>Bedlinen</ServiceName></ServiceNames></ServiceDetails></Service>" +
                                "</HotelServices></HotelInfo></TPA_Extensions></HotelDescriptiveContent></HotelDescriptiveContents></OTA_HotelDescriptiveInfoRS>";
                    var bytes = System.Text.Encoding.UTF8.GetBytes(reply);
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    ctx.Response.Close();
                });

                var services = SmartHotelController.GetServices("H7", "AGENT", "secret", url, "KEY-1");
                // Waiting makes sure received is set before the asserts, and any exception thrown
                // on the listener task surfaces here.
                answer.Wait();

                var requestor = received.Element("POS").Element("Source").Element("RequestorID");
                // The key argument goes into RequestorID's ID, and the password argument goes into
                // MessagePassword.
                Assert.Equal("KEY-1", (string)requestor.Attribute("ID"));
                Assert.Equal("secret", (string)requestor.Attribute("MessagePassword"));
                Assert.Equal("H7-S1", Assert.Single(services.Service).ID);
            }
        }
    }
}
