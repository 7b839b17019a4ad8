/*
 * Sends card commands to a remote XML endpoint. Each public method fills a Message with one of
 * insert, update or select, serializes it, posts it with a client from GetClient and deserializes
 * the reply into a Result. GetClient adds a bearer token that Sha256 derives from the supplier
 * code, the customer code and the current UTC hour. InsertCard and UpdateCard share the same
 * card-building steps, including plate cleanup and the points rule. No state is kept between
 * calls.
 */
using Garrofen.Shared;
using System;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Security;
using System.Security.Cryptography;
using System.Text;

namespace CatControlSystems
{
    public class CatControlSystemsController
    {
        /// <summary>
        /// Fixed prefix of the string hashed into every token in GetClient; changing it changes
        /// every token.
        /// </summary>
        private const string SupplierCode = "SUPPLIER_CODE_PLACEHOLDER";

        /// <summary>
        /// Only Cardtypeid and Cardnr are read from card, and every other card field comes from the
        /// arguments. The card number goes under condition, not into the card body. plates must not
        /// be null, or the foreach throws.
        /// </summary>
        public Result UpdateCard(string endpoint, string customerCode, Card card, DateTime from, DateTime until, string title, string firstname, string lastname, string invoicenumber, Kenteken[] plates, string pincode)
        {
            var message = new Message();

            message.Update = new Update();
            message.Update.Card = new Card();
            // Dates are sent as text with the day first and the time of day dropped: day 5 of
            // month 3 gives "05-03-" followed by the four-digit year.
            message.Update.Card.Begindate = from.ToString("dd-MM-yyyy");
            message.Update.Card.Enddate = until.ToString("dd-MM-yyyy");
            message.Update.Card.Naw = new Naw();
            message.Update.Card.Naw.Aanhef = title;
            message.Update.Card.Naw.Voornaam = firstname;
            message.Update.Card.Naw.Achternaam = lastname;
            message.Update.Card.Masterkey = invoicenumber;
            message.Update.Card.Pincode = pincode;
            message.Update.Card.Cardtypeid = card.Cardtypeid;
            message.Update.Card.Plates = new Plates();
            // Plate ids are positions counting from 1. Hyphens and spaces are stripped, so "12-AB
            // 34" is sent as "12AB34". A null KentekenNr stays null because ?. skips the whole
            // Replace chain.
            var i = 1;
            foreach (var plate in plates)
            {
                message.Update.Card.Plates.Plate.Add(new Plate { Id = i.ToString(), PlateNumber = plate.KentekenNr?.Replace("-", "").Replace(" ", "") });
                i++;
            }

            var platesfactor = 1;

            // Each plate counts twice only when the customer code equals this constant.
            if (customerCode == "CUSTOMER_CODE_PLACEHOLDER")
            {
                platesfactor = 2;
            }

            // With plates, points and maxpoints both equal the plate count times the factor, so 3
            // plates with factor 2 give "6". With no plates both stay null, and XmlSerializer
            // leaves those elements out.
            if (plates.Length > 0)
            {
                message.Update.Card.Points = (plates.Length * platesfactor).ToString();
                message.Update.Card.Maxpoints = (plates.Length * platesfactor).ToString();
            }
            message.Update.Condition = new Condition();
            message.Update.Condition.Cardnr = card.Cardnr;

            // The client is disposed after its single POST. UploadString throws a WebException on
            // a transport failure or an error status, so no Result is returned in that case.
            using (var webclient = GetClient(customerCode))
            {
                return XmlConverter<Result>.ToObject(webclient.UploadString(endpoint, XmlConverter<Message>.ToXML(message)));
            }
        }

        /// <summary>
        /// Builds the card exactly as UpdateCard does, but takes the card type id directly and
        /// sends no condition.
        /// </summary>
        public Result InsertCard(string endpoint, string customerCode, string cardtypeid, DateTime from, DateTime until, string title, string firstname, string lastname, string invoicenumber, Kenteken[] plates, string pincode)
        {
            var message = new Message();

            message.Insert = new Insert();
            message.Insert.Card = new Card();
            message.Insert.Card.Begindate = from.ToString("dd-MM-yyyy");
            message.Insert.Card.Enddate = until.ToString("dd-MM-yyyy");
            message.Insert.Card.Naw = new Naw();
            message.Insert.Card.Naw.Aanhef = title;
            message.Insert.Card.Naw.Voornaam = firstname;
            message.Insert.Card.Naw.Achternaam = lastname;
            message.Insert.Card.Masterkey = invoicenumber;
            message.Insert.Card.Pincode = pincode;
            message.Insert.Card.Cardtypeid = cardtypeid;
            message.Insert.Card.Plates = new Plates();
            var i = 1;
            foreach (var plate in plates)
            {
                message.Insert.Card.Plates.Plate.Add(new Plate { Id = i.ToString(), PlateNumber = plate.KentekenNr?.Replace("-", "").Replace(" ", "") });
                i++;
            }

            var platesfactor = 1;

            if (customerCode == "CUSTOMER_CODE_PLACEHOLDER")
            {
                platesfactor = 2;
            }

            if (plates.Length > 0)
            {
                message.Insert.Card.Points = (plates.Length * platesfactor).ToString();
                message.Insert.Card.Maxpoints = (plates.Length * platesfactor).ToString();
            }

            using (var webclient = GetClient(customerCode))
            {
                return XmlConverter<Result>.ToObject(webclient.UploadString(endpoint, XmlConverter<Message>.ToXML(message)));
            }
        }

        public Result GetCardTypes(string endpoint, string customerCode)
        {
            var message = new Message();

            message.Select = new Select();
            // An empty string, unlike null, makes the serializer write an empty cardtype element
            // inside select. SelectCard does the same with card, so the two queries differ only in
            // which empty element is present.
            message.Select.Cardtype = "";

            using (var webclient = GetClient(customerCode))
            {
                return XmlConverter<Result>.ToObject(webclient.UploadString(endpoint, XmlConverter<Message>.ToXML(message)));
            }
        }

        public Result SelectCard(string endpoint, string customerCode, string cardnr)
        {
            var message = new Message();

            message.Select = new Select();
            message.Select.Card = "";
            message.Select.Condition = new Condition();
            message.Select.Condition.Cardnr = cardnr;

            using (var webclient = GetClient(customerCode))
            {
                return XmlConverter<Result>.ToObject(webclient.UploadString(endpoint, XmlConverter<Message>.ToXML(message)));
            }
        }

        public static WebClient GetClient(string customerCode)
        {
            // Both assignments change ServicePointManager for the whole process, not just this
            // client, and they are repeated on every call. The callback accepts a server
            // certificate only when there are no SSL policy errors.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls |
                                                   SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
            ServicePointManager.ServerCertificateValidationCallback = (s, c, d, e) =>
            {
                return e == SslPolicyErrors.None;
            };

            // The hashed string ends with the UTC time as yyyyMMddHH, so the token stays the same
            // within one UTC hour and changes at the next. A client created just before the hour
            // turns still carries the previous hour's token.
            var token = Sha256(SupplierCode + customerCode + DateTime.UtcNow.ToString("yyyyMMddHH"));

            return new WebClient
            {
                Headers =
                {
                    [HttpRequestHeader.Authorization] = "Bearer " + token
                }
            };
        }

        /// <summary>
        /// Returns the SHA-256 of the UTF-8 bytes as lowercase hex. The hash is 32 bytes at two
        /// digits each, so the result is always 64 characters.
        /// </summary>
        private static string Sha256(string token)
        {
            using (var sha256Managed = new SHA256Managed())
            {
                var builder = new StringBuilder();
                foreach (var b in sha256Managed.ComputeHash(Encoding.UTF8.GetBytes(token)))
                {
                    builder.Append(b.ToString("x2"));
                }

                return builder.ToString();
            }
        }
    }
}
