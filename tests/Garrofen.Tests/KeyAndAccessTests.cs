using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using CatControlSystems;
using Hotek;
using Xunit;

namespace Garrofen.Tests
{
    // The key card jobs of the reservation screen (frmHotek, frmCatControl) and the StEnD settings against listeners of
    // the test's own.
    public class KeyAndAccessTests
    {
        // frmHotek's Assign: the encoder gets the room (padded to four digits), guest, stay and doors framed as one
        // command; its reply code is the result.
        [Fact]
        public void AHotekCheckInSendsTheRoomGuestStayAndDoorsAndReadsTheEncodersCode()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            var received = Task.Run(() =>
            {
                using (var client = listener.AcceptTcpClient())
                {
                    var buffer = new byte[256];
                    var text = Encoding.ASCII.GetString(buffer, 0, client.Client.Receive(buffer));
                    client.Client.Send(Encoding.ASCII.GetBytes("\x02" + "0103" + "4\x03"));
                    return text;
                }
            });

            var result = new HotekController().CheckIn("127.0.0.1", port, 3, 1, new HotekCard
            {
                RoomNumber = "29", GuestName = "Jan Bakker", RoomDoors = "1,3",
                CheckInTime = new DateTime(2037, 4, 6, 15, 0, 0), CheckOutTime = new DateTime(2037, 4, 13, 10, 0, 0)
            });
            listener.Stop();

            Assert.Equal("\x02" + "0103G|R0029|NJan Bakker|D203704061500|O203704131000|A1,3\x03", received.Result);
            Assert.Equal(HotekResponse.RoomIsOccupied, result);
        }

        // frmCatControl's Toekennen: a new card is an XML insert posted to CatUrl with the stay, name and plates
        // (without dashes); the card number comes from the reply.
        [Fact]
        public void ACatCardInsertPostsTheStayAndPlatesToTheCatUrlAndReadsTheCardNumber()
        {
            var listener = new HttpListener();
            var url = "http://127.0.0.1:" + FreePort() + "/cat/";
            listener.Prefixes.Add(url);
            listener.Start();
            var received = Task.Run(() =>
            {
                var context = listener.GetContext();
                string body;
                using (var reader = new StreamReader(context.Request.InputStream)) body = reader.ReadToEnd();
                var reply = Encoding.UTF8.GetBytes("<result><commandresult><card><cardnr>4711</cardnr></card></commandresult></result>");
                context.Response.OutputStream.Write(reply, 0, reply.Length);
                context.Response.Close();
                return body;
            });

            var result = new CatControlSystemsController().InsertCard(url, "relatie", "1", new DateTime(2037, 4, 6), new DateTime(2037, 4, 13),
                "", "Jan", "Bakker", "10", new[] { new Kenteken { Id = 1, KentekenNr = "29-XK-07" } }, "2937");
            listener.Stop();

            Assert.Equal("4711", result.Commandresult.Single().Card.Cardnr);
            var xml = received.Result;
            Assert.Contains("<begindate>06-04-2037</begindate>", xml);
            Assert.Contains("<enddate>13-04-2037</enddate>", xml);
            Assert.Contains("<plate>29XK07</plate>", xml);
            Assert.Contains("<pincode>2937</pincode>", xml);
        }

        // The settings screen's StEnD tab: the templates come from the address the settings give (a plain URL or the
        // JSON with url and customField), with the user's name and password.
        [Fact]
        public void StEnDTemplatesAreReadFromTheUrlInTheSettings()
        {
            var listener = new HttpListener();
            var root = "http://127.0.0.1:" + FreePort();
            listener.Prefixes.Add(root + "/");
            listener.Start();
            var received = Task.Run(() =>
            {
                var context = listener.GetContext();
                var reply = Encoding.UTF8.GetBytes("[{\"id\":291,\"name\":\"Gasten\"}]");
                context.Response.ContentType = "application/json";
                context.Response.OutputStream.Write(reply, 0, reply.Length);
                context.Response.Close();
                return context.Request.Url.AbsolutePath + " " + context.Request.Headers["Authorization"];
            });

            var settings = new Garrofen.Data.Models.Instelling { StEnDUsername = "u", StEnDPassword = "p", StEnDCustomFields = "{\"url\":\"" + root + "\",\"customField\":\"kenteken\"}" };
            var templates = Garrofen.StEnD.StEnDController.GetTemplates(Garrofen.StEnD.StEnDController.GetClient(settings, new System.Net.Http.HttpClient())).Result;
            listener.Stop();

            Assert.Equal("/rest/templates Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes("u:p")), received.Result);
            Assert.Equal("Gasten", templates.Single().name);
        }

        private static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            var port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }
    }
}
