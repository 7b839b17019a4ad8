/*
 * Maps an XML document with root element "xml" to classes for XmlSerializer. The document holds
 * repeated reservering elements with type and payment-state attributes, plus single blokkering,
 * eigenaar and keyplan elements that carry color or availability attributes. ColorsXml.Init fills
 * a new instance with five reservering entries of fixed types and empty child objects, and leaves
 * every attribute value null.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Shared
{
    [XmlRoot(ElementName = "reservering")]
    public class ReserveringItem
    {
        /// <summary>
        /// Attributes are kept as raw strings, and XmlSerializer leaves out any attribute whose
        /// value is null.
        /// </summary>
        [XmlAttribute(AttributeName = "type")]
        public string Type { get; set; }
        [XmlAttribute(AttributeName = "betaald")]
        public string Betaald { get; set; }
        [XmlAttribute(AttributeName = "deelsbetaald")]
        public string Deelsbetaald { get; set; }
        [XmlAttribute(AttributeName = "openstaand")]
        public string Openstaand { get; set; }
    }

    [XmlRoot(ElementName = "blokkering")]
    public class Blokkering
    {
        [XmlAttribute(AttributeName = "color")]
        public string Color { get; set; }
    }

    [XmlRoot(ElementName = "eigenaar")]
    public class Eigenaar
    {
        [XmlAttribute(AttributeName = "color")]
        public string Color { get; set; }
    }

    [XmlRoot(ElementName = "keyplan")]
    public class Keyplan
    {
        [XmlAttribute(AttributeName = "available")]
        public string Available { get; set; }
        [XmlAttribute(AttributeName = "notavailable")]
        public string Notavailable { get; set; }
    }

    [XmlRoot(ElementName = "xml")]
    public class ColorsXml
    {
        /// <summary>
        /// Does no setup, so the list and child objects stay null until Init runs or
        /// deserialization fills them; XmlSerializer needs this public parameterless constructor.
        /// </summary>
        public ColorsXml() { }
        /// <summary>
        /// Replaces any existing list and child objects, so calling it after deserialization
        /// discards the loaded values.
        /// </summary>
        public void Init()
        {
            this.Reservering = new List<ReserveringItem>();
            Reservering.Add(new ReserveringItem
            {
                Type = "Reservering"
            });
            Reservering.Add(new ReserveringItem
            {
                Type = "Bevestiging"
            });
            Reservering.Add(new ReserveringItem
            {
                Type = "Factuur"
            });
            Reservering.Add(new ReserveringItem
            {
                Type = "DeelFactuur"
            });
            Reservering.Add(new ReserveringItem
            {
                Type = "Ingechecked"
            });
            this.Blokkering = new Garrofen.Shared.Blokkering();
            this.Eigenaar = new Garrofen.Shared.Eigenaar();
            this.Keyplan = new Garrofen.Shared.Keyplan();
        }

        /// <summary>
        /// XmlElement on a list writes each item as a sibling reservering element directly under
        /// the root, with no wrapper element.
        /// </summary>
        [XmlElement(ElementName = "reservering")]
        public List<ReserveringItem> Reservering { get; set; }
        [XmlElement(ElementName = "blokkering")]
        public Blokkering Blokkering { get; set; }
        [XmlElement(ElementName = "eigenaar")]
        public Eigenaar Eigenaar { get; set; }
        [XmlElement(ElementName = "keyplan")]
        public Keyplan Keyplan { get; set; }
    }

}
