/*
 * Produces an XML hotel listing as a string. Handle reads the first Instelling row for the address
 * and loads master, non-deleted accommodations with their reservation group. It builds a Listings
 * object tree with one attributes block per accommodation and serializes it with XmlSerializer.
 * The classes after the handler only describe the XML shape through serialization attributes;
 * Listings is the root that is serialized.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Text;
using System.Xml.Serialization;
using System.IO;
using Garrofen.Data.Models;
using System.Data.Entity;
using FluentValidation;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetHotelListing : IHandle<GetHotelListingRequest, string>
    {
        private IUnitOfWork _unitOfWork;


        public GetHotelListing(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public string Handle(GetHotelListingRequest message)
        {
            // Needs at least one Instelling row; with none, instelling is null and reading its
            // address throws.
            var instelling = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();

            // IncludeOptimized loads each accommodation's ReserveringGroep, which the loop below
            // dereferences for the title and name.
            List<Accommodatie> accommodaties = _unitOfWork.Accommodatie.IncludeOptimized(a => a.ReserveringGroep)
                .Where(a => a.IsMaster && a.IsDeleted == null).ToList();

            Listings listings = new Listings();
            listings.Language = "nl";
            listings.Listing = new Listing();
            // The caller's account name becomes the listing id.
            listings.Listing.Id = message.AccountName;
            listings.Listing.Address = new Address();
            listings.Listing.Address.Format = "simple";
            listings.Listing.Address.Component = new List<Component>
            {
                new Component
                {
                    Name = "addr1",
                    Text = instelling.Adres
                },
                new Component
                {
                    Name = "postal_code",
                    Text = instelling.PostcodePlaats.Substring(0,7)
                },
                new Component
                {
                    Name = "city",
                    Text = instelling.PostcodePlaats.Substring(7)
                },
                new Component
                {
                    Name = "region",
                    Text = "Limburg"
                },
                new Component
                {
                    Name = "country",
                    Text = "NL"
                },
            };

            listings.Listing.Latitude = "52.0000000";
            listings.Listing.Longitude = "5.0000000";
            listings.Listing.Category = "hotel";
            listings.Listing.Phone = new Phone();
            listings.Listing.Phone.Type = "main";
            listings.Listing.Phone.Text = "+31 20 000 0000";
            listings.Listing.Content = new Content();
            listings.Listing.Content.Image = new Image();


            listings.Listing.Content.Image.Url = "https://cdn.example/hotel/settings5.jpg";
            listings.Listing.Content.Image.Type = "photo";
            listings.Listing.Content.Image.Width = "600";
            listings.Listing.Content.Image.Height = "240";

            listings.Listing.Content.Attributes = new List<Attributes>();
            // Each master accommodation adds one attributes element, titled by its reservation
            // group's name.
            foreach(var accommodation in accommodaties)
            {
                Attributes attributes = new Attributes();
                attributes.Title = accommodation.ReserveringGroep.Naam;
                attributes.Client_attr = new List<Client_attr>();
                // Capacity and number_of_beds are both filled from Slaapplaatsen, so they always
                // carry the same number.
                attributes.Client_attr.Add(new Client_attr() { Name = "capacity", Text = accommodation.Slaapplaatsen.ToString() });
                attributes.Client_attr.Add(new Client_attr() { Name = "number_of_beds", Text = accommodation.Slaapplaatsen.ToString() });
                attributes.Client_attr.Add(new Client_attr() { Name = "latlong", Text = accommodation.GeoCode });
                attributes.Client_attr.Add(new Client_attr() { Name = "name", Text = accommodation.ReserveringGroep.Naam });
                listings.Listing.Content.Attributes.Add(attributes);

            }

            var serializer = new XmlSerializer(typeof(Listings));

            // Serializing into this writer makes the XML declaration state utf-8 instead of
            // StringWriter's default UTF-16.
            var stringWriter = new StringWriterUtf8();

            // Properties left null, such as Listing.Name, Country, Date and Content.Text, are
            // omitted from the output.
            serializer.Serialize(stringWriter, listings);

            return stringWriter.ToString(); 

        }
    }

    /// <summary>
    /// Only overrides the reported Encoding, which XmlSerializer reads to write the declaration;
    /// the text is still kept as a .NET string.
    /// </summary>
    public class StringWriterUtf8 : StringWriter
    {
        public override Encoding Encoding => Encoding.UTF8;
    }

    public class GetHotelListingRequest : IRespondWith<string>
    {
        public string AccountName { get; set; }
    }

    /// <summary>
    /// XmlRoot names apply only when a type is serialized on its own; nested, the element name
    /// comes from the XmlElement on the owning property.
    /// </summary>
    [XmlRoot(ElementName = "component")]
    public class Component
    {
        [XmlAttribute(AttributeName = "name")]
        public string Name { get; set; }
        /// <summary>
        /// XmlText places the value as the element's inner text, e.g. &lt;component
        /// name="city"&gt;text&lt;/component&gt;.
        /// </summary>
        [XmlText]
        public string Text { get; set; }
    }

    [XmlRoot(ElementName = "address")]
    public class Address
    {
        /// <summary>
        /// XmlElement on a list writes each item as a repeated component element with no wrapping
        /// element.
        /// </summary>
        [XmlElement(ElementName = "component")]
        public List<Component> Component { get; set; }
        [XmlAttribute(AttributeName = "format")]
        public string Format { get; set; }
    }

    [XmlRoot(ElementName = "phone")]
    public class Phone
    {
        [XmlAttribute(AttributeName = "type")]
        public string Type { get; set; }
        [XmlText]
        public string Text { get; set; }
    }

    /// <summary>
    /// Day, month and year are attributes of a single date element.
    /// </summary>
    [XmlRoot(ElementName = "date")]
    public class Date
    {
        [XmlAttribute(AttributeName = "day")]
        public string Day { get; set; }
        [XmlAttribute(AttributeName = "month")]
        public string Month { get; set; }
        [XmlAttribute(AttributeName = "year")]
        public string Year { get; set; }
    }

    [XmlRoot(ElementName = "text")]
    public class Text
    {
        [XmlElement(ElementName = "link")]
        public string Link { get; set; }
        [XmlElement(ElementName = "title")]
        public string Title { get; set; }
        [XmlElement(ElementName = "body")]
        public string Body { get; set; }
        [XmlAttribute(AttributeName = "type")]
        public string Type { get; set; }
    }

    [XmlRoot(ElementName = "image")]
    public class Image
    {
        [XmlAttribute(AttributeName = "type")]
        public string Type { get; set; }
        [XmlAttribute(AttributeName = "url")]
        public string Url { get; set; }
        [XmlAttribute(AttributeName = "width")]
        public string Width { get; set; }
        [XmlAttribute(AttributeName = "height")]
        public string Height { get; set; }
    }

    [XmlRoot(ElementName = "client_attr")]
    public class Client_attr
    {
        [XmlAttribute(AttributeName = "name")]
        public string Name { get; set; }
        [XmlText]
        public string Text { get; set; }
    }

    [XmlRoot(ElementName = "attributes")]
    public class Attributes
    {
        [XmlElement(ElementName = "title")]
        public string Title { get; set; }
        [XmlElement(ElementName = "client_attr")]
        public List<Client_attr> Client_attr { get; set; }
    }

    [XmlRoot(ElementName = "content")]
    public class Content
    {
        [XmlElement(ElementName = "text")]
        public Text Text { get; set; }
        [XmlElement(ElementName = "image")]
        public Image Image { get; set; }
        /// <summary>
        /// Each Attributes entry becomes its own attributes element directly under content.
        /// </summary>
        [XmlElement(ElementName = "attributes")]
        public List<Attributes> Attributes { get; set; }
    }

    [XmlRoot(ElementName = "listing")]
    public class Listing
    {
        [XmlElement(ElementName = "id")]
        public string Id { get; set; }
        [XmlElement(ElementName = "name")]
        public string Name { get; set; }
        [XmlElement(ElementName = "address")]
        public Address Address { get; set; }
        [XmlElement(ElementName = "country")]
        public string Country { get; set; }
        [XmlElement(ElementName = "latitude")]
        public string Latitude { get; set; }
        [XmlElement(ElementName = "longitude")]
        public string Longitude { get; set; }
        [XmlElement(ElementName = "phone")]
        public Phone Phone { get; set; }
        [XmlElement(ElementName = "category")]
        public string Category { get; set; }
        [XmlElement(ElementName = "date")]
        public Date Date { get; set; }
        [XmlElement(ElementName = "content")]
        public Content Content { get; set; }
    }

    /// <summary>
    /// The serialized root: a language element followed by exactly one listing element.
    /// </summary>
    [XmlRoot(ElementName = "listings")]
    public class Listings
    {
        [XmlElement(ElementName = "language")]
        public string Language { get; set; }
        [XmlElement(ElementName = "listing")]
        public Listing Listing { get; set; }
    }



}
