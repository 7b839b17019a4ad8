/*
 * Defines the XML shapes sent to and received from the card endpoint, mapped to lowercase element
 * names through XmlSerializer attributes. A request is a message root carrying a select, update or
 * insert. A select or update can name a card through a condition holding its card number, and an
 * insert or update carries a card with its naw and plates. A reply is a result root holding a list
 * of commandresult entries, each of which may carry a card, an error or a list of card types.
 * Every data field is a string, so dates, counts and flags travel as text exactly as the caller
 * formats them.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace CatControlSystems
{
        /// <summary>
        /// Matches a card by its number, and is used by both select and update.
        /// </summary>
        [XmlRoot(ElementName = "condition")]
        public class Condition
        {
            [XmlElement(ElementName = "cardnr")]
            public string Cardnr { get; set; }
        }

        /// <summary>
        /// The query is chosen by which of card or cardtype is non-null. Null members are omitted
        /// from the XML, so an unset one does not appear at all.
        /// </summary>
        [XmlRoot(ElementName = "select")]
        public class Select
        {
            [XmlElement(ElementName = "condition")]
            public Condition Condition { get; set; }
            [XmlElement(ElementName = "card")]
            public string Card { get; set; }
            [XmlElement(ElementName = "cardtype")]
            public string Cardtype { get; set; }
        }

        /// <summary>
        /// Pairs the condition that names the card with a card holding the new values.
        /// </summary>
        [XmlRoot(ElementName = "update")]
        public class Update
        {
            [XmlElement(ElementName = "condition")]
            public Condition Condition { get; set; }
            [XmlElement(ElementName = "card")]
            public Card Card { get; set; }
        }

        /// <summary>
        /// Root of every request. The controller fills one of the three members per message and
        /// leaves the others null so they are not written.
        /// </summary>
        [XmlRoot(ElementName = "message")]
        public class Message
        {
            [XmlElement(ElementName = "select")]
            public Select Select { get; set; }
            [XmlElement(ElementName = "update")]
            public Update Update { get; set; }
            [XmlElement(ElementName = "insert")]
            public Insert Insert { get; set; }
        }

        /// <summary>
        /// The controller sets only aanhef, voornaam and achternaam here. The other fields stay
        /// null and are left out of the XML.
        /// </summary>
        [XmlRoot(ElementName = "naw")]
        public class Naw
        {
            [XmlElement(ElementName = "aanhef")]
            public string Aanhef { get; set; }
            [XmlElement(ElementName = "voornaam")]
            public string Voornaam { get; set; }
            [XmlElement(ElementName = "achternaam")]
            public string Achternaam { get; set; }
            [XmlElement(ElementName = "straat")]
            public string Straat { get; set; }
            [XmlElement(ElementName = "nummer")]
            public string Nummer { get; set; }
            [XmlElement(ElementName = "postcode")]
            public string Postcode { get; set; }
            [XmlElement(ElementName = "plaats")]
            public string Plaats { get; set; }
            [XmlElement(ElementName = "geboortedatum")]
            public string Geboortedatum { get; set; }
            [XmlElement(ElementName = "land")]
            public string Land { get; set; }
            [XmlElement(ElementName = "tel")]
            public string Tel { get; set; }
            [XmlElement(ElementName = "mobiel")]
            public string Mobiel { get; set; }
            [XmlElement(ElementName = "fax")]
            public string Fax { get; set; }
            [XmlElement(ElementName = "e-mail")]
            public string Email { get; set; }
            [XmlElement(ElementName = "opmerking")]
            public string Opmerking { get; set; }
        }

        /// <summary>
        /// The number element is also named plate, so one entry serializes as a plate element
        /// holding an id element and another plate element.
        /// </summary>
        [XmlRoot(ElementName = "plate")]
        public class Plate
        {
            [XmlElement(ElementName = "id")]
            public string Id { get; set; }
            [XmlElement(ElementName = "plate")]
            public string PlateNumber { get; set; }
        }

        [XmlRoot(ElementName = "plates")]
        public class Plates
        {
            /// <summary>
            /// A Plates built through this constructor always has a list, so callers can Add
            /// without a null check.
            /// </summary>
            public Plates()
            {
                Plate = new List<Plate>();
            }

            /// <summary>
            /// XmlElement on a list writes each item as a repeated plate element directly inside
            /// plates, with no extra wrapper element.
            /// </summary>
            [XmlElement(ElementName = "plate")]
            public List<Plate> Plate { get; set; }
        }

        /// <summary>
        /// Carries only the card to create and has no condition.
        /// </summary>
        [XmlRoot(ElementName = "insert")]
        public class Insert
        {
            [XmlElement(ElementName = "card")]
            public Card Card { get; set; }
        }

        /// <summary>
        /// Used in both requests and replies, and a request sets only the fields it needs. The XML
        /// names come from ElementName, so renaming a property leaves the XML unchanged but editing
        /// an ElementName changes it.
        /// </summary>
        [XmlRoot(ElementName = "card")]
        public class Card
        {
            [XmlElement(ElementName = "cardtypeid")]
            public string Cardtypeid { get; set; }
            [XmlElement(ElementName = "begindate")]
            public string Begindate { get; set; }
            [XmlElement(ElementName = "enddate")]
            public string Enddate { get; set; }
            [XmlElement(ElementName = "cardnr")]
            public string Cardnr { get; set; }
            [XmlElement(ElementName = "pincode")]
            public string Pincode { get; set; }
            [XmlElement(ElementName = "prox")]
            public string Prox { get; set; }
            [XmlElement(ElementName = "blocked")]
            public string Blocked { get; set; }
            [XmlElement(ElementName = "superkey")]
            public string Superkey { get; set; }
            [XmlElement(ElementName = "fixedkey")]
            public string Fixedkey { get; set; }
            [XmlElement(ElementName = "points")]
            public string Points { get; set; }
            [XmlElement(ElementName = "maxpoints")]
            public string Maxpoints { get; set; }
            [XmlElement(ElementName = "catcard")]
            public string Catcard { get; set; }
            [XmlElement(ElementName = "locationid")]
            public string Locationid { get; set; }
            [XmlElement(ElementName = "credits")]
            public string Credits { get; set; }
            [XmlElement(ElementName = "keynumber")]
            public string Keynumber { get; set; }
            [XmlElement(ElementName = "cargo")]
            public string Cargo { get; set; }
            [XmlElement(ElementName = "masterkey")]
            public string Masterkey { get; set; }
            [XmlElement(ElementName = "language")]
            public string Language { get; set; }
            [XmlElement(ElementName = "begindatetime1_4")]
            public string Begindatetime1_4 { get; set; }
            [XmlElement(ElementName = "endatetime1_4")]
            public string Endatetime1_4 { get; set; }
            [XmlElement(ElementName = "room1")]
            public string Room1 { get; set; }
            [XmlElement(ElementName = "room2")]
            public string Room2 { get; set; }
            [XmlElement(ElementName = "room3")]
            public string Room3 { get; set; }
            [XmlElement(ElementName = "room4")]
            public string Room4 { get; set; }
            [XmlElement(ElementName = "override")]
            public string Override { get; set; }
            [XmlElement(ElementName = "room5")]
            public string Room5 { get; set; }
            [XmlElement(ElementName = "room6")]
            public string Room6 { get; set; }
            [XmlElement(ElementName = "room7")]
            public string Room7 { get; set; }
            [XmlElement(ElementName = "begindatetime5")]
            public string Begindatetime5 { get; set; }
            [XmlElement(ElementName = "endatetime5")]
            public string Endatetime5 { get; set; }
            [XmlElement(ElementName = "begindatetime6")]
            public string Begindatetime6 { get; set; }
            [XmlElement(ElementName = "endatetime6")]
            public string Endatetime6 { get; set; }
            [XmlElement(ElementName = "begindatetime7")]
            public string Begindatetime7 { get; set; }
            [XmlElement(ElementName = "endatetime7")]
            public string Endatetime7 { get; set; }
            [XmlElement(ElementName = "overridevalue")]
            public string Overridevalue { get; set; }
            [XmlElement(ElementName = "naw")]
            public Naw Naw { get; set; }
            [XmlElement(ElementName = "plates")]
            public Plates Plates { get; set; }
        }

        /// <summary>
        /// One entry in a reply. Card and Error stay null when their elements are absent, so
        /// callers must check them before use.
        /// </summary>
        [XmlRoot(ElementName = "commandresult")]
        public class Commandresult
        {
            [XmlElement(ElementName = "card")]
            public Card Card { get; set; }
            [XmlElement(ElementName = "error")]
            public Error Error { get; set; }
            [XmlElement(ElementName = "cardtype")]
            public List<Cardtype> Cardtype { get; set; }
        }

        [XmlRoot(ElementName = "cardtype")]
        public class Cardtype
        {
            /// <summary>
            /// Fixed card-type codes are kept as strings, so they compare directly with the string
            /// values read from the XML.
            /// </summary>
            public const string CardTypeBarcode = "1";
            public const string CardTypeBarcodeStandalone = "2";
            public const string CardTypeDruppel = "3";
            public const string CardTypeNFC = "4";
            public const string CardTypeKenteken = "5";

            [XmlElement(ElementName = "id")]
            public string Id { get; set; }
            [XmlElement(ElementName = "description")]
            public string Description { get; set; }
            [XmlElement(ElementName = "type")]
            public string Type { get; set; }
            [XmlElement(ElementName = "fixedkey")]
            public string Fixedkey { get; set; }

            /// <summary>
            /// A Cardtype converted to text, for example when shown in a list, gives its
            /// description, or null if none was read.
            /// </summary>
            public override string ToString()
            {
                return Description;
            }
        }

        /// <summary>
        /// Root of every reply; the controller turns each response body into this type.
        /// </summary>
        [XmlRoot(ElementName = "result")]
        public class Result
        {
            [XmlElement(ElementName = "commandresult")]
            public List<Commandresult> Commandresult { get; set; }
        }

        /// <summary>
        /// Error reported in a reply, given as an id and a message, both as text.
        /// </summary>
        [XmlRoot(ElementName = "error")]
        public class Error
        {
            [XmlElement(ElementName = "id")]
            public string Id { get; set; }
            [XmlElement(ElementName = "message")]
            public string Message { get; set; }
        }

}
