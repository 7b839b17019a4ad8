// Stand-in for the Hotek key-card encoder server (a device; 019 HotekController, frmHotek's server and port): plain TCP.
// A request is one frame STX, device (2 digits), client (2 digits), command letter, |R room |N guest |D check-in
// |O check-out (yyyyMMddHHmm) [|A doors], ETX; the reply is STX, device, client, the encoder's code, ETX. A check-in
// (G) is recorded in Data "keys" and answered 0 (Successful); 3 (InvalidCommandCode) for another command, 6
// (InvalidRoomNnumber) without a room, 10 (InvalidTime) for a check-out that is not after the check-in.
using System;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Newtonsoft.Json.Linq;

namespace ServersStandIn
{
    public class Hotek : Service
    {
        public override int Port => 19130;

        protected override void Listen()
        {
            var listener = new TcpListener(IPAddress.Loopback, Port);
            listener.Start();
            new Thread(() =>
            {
                while (true)
                {
                    var client = listener.AcceptTcpClient();
                    ThreadPool.QueueUserWorkItem(_ => Encode(client));
                }
            }) { IsBackground = true }.Start();
        }

        private void Encode(TcpClient client)
        {
            using (client)
            {
                client.ReceiveTimeout = 5000;
                var buffer = new byte[256];
                var frame = "";
                while (!frame.Contains("\x03"))
                {
                    var read = client.Client.Receive(buffer);
                    if (read == 0) return;
                    frame += Encoding.ASCII.GetString(buffer, 0, read);
                }
                frame = frame.Substring(0, frame.IndexOf('\x03')).TrimStart('\x02');
                var code = frame.Length < 5 ? 12 : Code(frame);
                Log(Name + " " + frame + " -> " + code);
                var address = frame.Length < 4 ? "0000" : frame.Substring(0, 4);
                client.Client.Send(Encoding.ASCII.GetBytes("\x02" + address + code + "\x03"));
            }
        }

        private int Code(string frame)
        {
            if (frame[4] != 'G') return 3;
            var fields = frame.Substring(5).Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries)
                .GroupBy(f => f[0]).ToDictionary(g => g.Key, g => g.First().Substring(1));
            string Field(char key) => fields.TryGetValue(key, out var value) ? value : "";
            if (Field('R').Trim().Length == 0) return 6;
            if (!DateTime.TryParseExact(Field('D'), "yyyyMMddHHmm", CultureInfo.InvariantCulture, DateTimeStyles.None, out var checkIn) ||
                !DateTime.TryParseExact(Field('O'), "yyyyMMddHHmm", CultureInfo.InvariantCulture, DateTimeStyles.None, out var checkOut) ||
                checkOut <= checkIn)
                return 10;
            lock (Data)
            {
                List("keys").Add(new JObject
                {
                    ["device"] = frame.Substring(0, 2), ["client"] = frame.Substring(2, 2), ["room"] = Field('R'), ["guest"] = Field('N'),
                    ["checkIn"] = checkIn.ToString("s"), ["checkOut"] = checkOut.ToString("s"), ["doors"] = Field('A'),
                    ["encoded"] = DateTime.Now.ToString("s")
                });
                Save();
            }
            return 0;
        }

        protected override Response Serve(Request request) => new Response(400, "the Hotek server speaks plain TCP");
    }
}
