/*
 * Builds a framed ASCII request from a card, sends it over a new TCP connection, and turns the
 * numeric code in the reply into a HotekResponse. The string overload of CheckIn parses the times
 * into a HotekCard and hands it to the card overload, which calls GetMessage, sends, reads one
 * reply and extracts the code.
 */
using System;
using System.Net.Sockets;
using System.Text;
using System.Globalization;

namespace Hotek
{
    public class HotekController
    {
        /// <summary>
        /// Maps the command to a one-letter code, then builds a pipe-separated message between
        /// bytes 0x02 and 0x03: two-digit device and client ids, the letter, then R room, N guest,
        /// and D and O times as yyyyMMddHHmm. A command not matched below leaves the letter empty.
        /// For example, device 1, client 5, CheckIn and room "12" give 0x02, then 0105G|R0012|N...
        /// </summary>
        private string GetMessage(HotekCard card, HotekCommand command, int clientId, int deviceId)
        {
            string tmpCommand = "";

            switch (command)
            {
                case HotekCommand.CheckOut:
                    tmpCommand = "B";
                    break;
                case HotekCommand.ReadCard:
                    tmpCommand = "E";
                    break;
                case HotekCommand.CheckIn:
                    tmpCommand = "G";
                    break;
                case HotekCommand.CheckOutCheckIn:
                    tmpCommand = "I";
                    break;
            }

            int i = 0;
            // The A field carrying RoomDoors is added only when RoomDoors has non-whitespace text;
            // otherwise the message ends after the O field.
            if (string.IsNullOrWhiteSpace(card.RoomDoors))
            {
                // A room number that parses as an integer is zero-padded to at least four digits;
                // any other text is sent as given.
                if (Int32.TryParse(card.RoomNumber, out i))
                    return string.Format("\x02{0:00}{1:00}{2}|R{3:0000}|N{4}|D{5:yyyyMMddHHmm}|O{6:yyyyMMddHHmm}\x03", deviceId, clientId, tmpCommand, i, card.GuestName, card.CheckInTime, card.CheckOutTime);
                else
                    return string.Format("\x02{0:00}{1:00}{2}|R{3}|N{4}|D{5:yyyyMMddHHmm}|O{6:yyyyMMddHHmm}\x03", deviceId, clientId, tmpCommand, card.RoomNumber, card.GuestName, card.CheckInTime, card.CheckOutTime);
            }
            else
            {
                if (Int32.TryParse(card.RoomNumber, out i))
                    return string.Format("\x02{0:00}{1:00}{2}|R{3:0000}|N{4}|D{5:yyyyMMddHHmm}|O{6:yyyyMMddHHmm}|A{7}\x03", deviceId, clientId, tmpCommand, i, card.GuestName, card.CheckInTime, card.CheckOutTime, card.RoomDoors);
                else
                    return string.Format("\x02{0:00}{1:00}{2}|R{3}|N{4}|D{5:yyyyMMddHHmm}|O{6:yyyyMMddHHmm}|A{7}\x03", deviceId, clientId, tmpCommand, card.RoomNumber, card.GuestName, card.CheckInTime, card.CheckOutTime, card.RoomDoors);
            }
        }

         /// <summary>
         /// Both times must match yyyyMMddHHmm exactly. ParseExact throws here, outside the try
         /// block of the card overload, so these errors are not wrapped.
         /// </summary>
         public HotekResponse CheckIn(string server, int port, int clientId, int deviceId, string roomnumber, string guestName, string checkinTime, string checkoutTime, string roomDoors)
        {           
            var Card = new HotekCard() { 
                RoomNumber = roomnumber, 
                GuestName = guestName, 
                RoomDoors = roomDoors, 
                CheckInTime = DateTime.ParseExact(checkinTime, "yyyyMMddHHmm", CultureInfo.InvariantCulture), 
                CheckOutTime = DateTime.ParseExact(checkoutTime, "yyyyMMddHHmm", CultureInfo.InvariantCulture) 
            };

            return CheckIn(server, port, clientId, deviceId, Card);
        }


        public HotekResponse CheckIn(string server, int port, int clientId, int deviceId, HotekCard card)
        {
            string response = String.Empty;

            try
            {
                TcpClient socket = new TcpClient();
                // Sends and receives each give up after 5000 ms, which surfaces as an exception
                // caught below.
                socket.ReceiveTimeout = 5000;
                socket.SendTimeout = 5000;
                socket.NoDelay = true;
                socket.Connect(server, port);

                var strRequest = GetMessage(card, HotekCommand.CheckIn, clientId, deviceId);

                Byte[] request = System.Text.Encoding.ASCII.GetBytes(strRequest);
                socket.Client.Send(request);
                request = new Byte[256];
                // A single Receive call reads at most 256 bytes; i is the count actually received,
                // so only that many are decoded.
                int i = socket.Client.Receive(request);
                response = System.Text.Encoding.ASCII.GetString(request, 0, i);

                response = response.Replace("\x02", "").Replace("\x03","");

                socket.Close();

                // The added pipe guarantees IndexOf finds one even if the reply has no separator.
                // The code is the text from index 4 up to the first pipe: "abcd4" becomes
                // "abcd4|", IndexOf gives 5, Substring(4, 1) gives "4", which casts to
                // RoomIsOccupied. Integers with no named member still cast without error.
                response = response + "|";

                //filter the command response
                var responsecode = response.Substring(4, response.IndexOf("|") - 4);

                //Return the correct HotekResponse
                var retValue = (HotekResponse)Int32.Parse(responsecode);
                return retValue;
            }
            catch(Exception ex)
            {
                // Any failure, including a reply too short for the substring or a non-numeric
                // code, is rethrown with the reply text read so far, which is empty if nothing
                // arrived.
                throw new Exception("Fout opgetreden bij verwerking Hotec: " + response, ex);
            }           
        }
    }
}
