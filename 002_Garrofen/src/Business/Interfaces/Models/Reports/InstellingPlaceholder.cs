/*
 * Holds a copy of the settings record for reports. LoadInstellingen copies each value from the
 * data-layer Instelling into private fields or auto-properties, and the public properties read and
 * write those fields. The logo is stored as raw bytes and is converted to and from a
 * System.Drawing.Image on each property access, with ConvertToByteArray doing the encoding. The
 * next invoice and reservation numbers are only carried here, never advanced.
 */
using System;
using System.IO;
using System.Linq;
using Garrofen.Data.Models;
using InstellingenDto = Garrofen.Data.Models.Instelling;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class InstellingPlaceholder
    {
        /// <summary>
        /// Backing fields for the wrapper properties below; LoadInstellingen writes them directly,
        /// so the Logo setter's re-encoding is not used when loading.
        /// </summary>
        private string varInstellingAdres;
        private byte[] varInstellingLogo;
        private string varInstellingNaam;
        private string varInstellingPostcodePlaats;
        private long varInstellingVolgendFactuurnummer;
        private long varInstellingVolgendReserveringnummer;
        private string varInstellingVrijveld1;
        private string varInstellingVrijveld2;
        private string varInstellingVrijveld3;
        private string varInstellingVrijveld4;
        private string varInstellingVrijveld5;
        private long varInstellingId;

        public InstellingPlaceholder() { }

        /// <summary>
        /// Overwrites every setting with the values from instellingen; a null argument throws a
        /// NullReferenceException on the first read.
        /// </summary>
        public void LoadInstellingen(InstellingenDto instellingen)
        {
            varInstellingId = instellingen.ID;
            // The logo bytes are taken as given, without decoding, so invalid image data fails
            // only later, when Logo is read.
            varInstellingLogo = instellingen.Logo;
            varInstellingNaam = instellingen.Naam;
            varInstellingAdres = instellingen.Adres;
            varInstellingPostcodePlaats = instellingen.PostcodePlaats;
            varInstellingVolgendFactuurnummer = instellingen.VolgendFactuurnummer;
            varInstellingVolgendReserveringnummer = instellingen.VolgendReserveringnummer;
            varInstellingVrijveld1 = instellingen.Vrijveld1;
            varInstellingVrijveld2 = instellingen.Vrijveld2;
            varInstellingVrijveld3 = instellingen.Vrijveld3;
            varInstellingVrijveld4 = instellingen.Vrijveld4;
            varInstellingVrijveld5 = instellingen.Vrijveld5;
            Iban = instellingen.Iban;
            Bic = instellingen.Bic;
            varInstellingId = instellingen.ID;
        }

        public string Iban { get; set; }
        public string Bic { get; set; }
        public long Id { get { return varInstellingId; } set { varInstellingId = value; } }
        public string Naam { get { return varInstellingNaam; } set { varInstellingNaam = value; } }
        public string Adres { get { return varInstellingAdres; } set { varInstellingAdres = value; } }
        public string PostcodePlaats { get { return varInstellingPostcodePlaats; } set { varInstellingPostcodePlaats = value; } }
        public string Vrijveld1 { get { return varInstellingVrijveld1; } set { varInstellingVrijveld1 = value; } }
        public string Vrijveld2 { get { return varInstellingVrijveld2; } set { varInstellingVrijveld2 = value; } }
        public string Vrijveld3 { get { return varInstellingVrijveld3; } set { varInstellingVrijveld3 = value; } }
        public string Vrijveld4 { get { return varInstellingVrijveld4; } set { varInstellingVrijveld4 = value; } }
        public string Vrijveld5 { get { return varInstellingVrijveld5; } set { varInstellingVrijveld5 = value; } }

        public System.Drawing.Image Logo
        {
            get
            {
                // Each read decodes a new Image from the stored bytes, so two reads return two
                // separate objects; with no bytes stored it returns null.
                if (varInstellingLogo != null)
                    return System.Drawing.Image.FromStream(new MemoryStream(varInstellingLogo));
                return null;
            }
            set
            {
                // Null clears the stored logo; any other image is re-encoded through
                // ConvertToByteArray.
                if (value != null)
                {
                    varInstellingLogo = ConvertToByteArray(value);
                }
                else
                {
                    varInstellingLogo = null;
                }
            }
        }

        /// <summary>
        /// Encodes an image into bytes in its own RawFormat, so the original file format is kept;
        /// null throws ArgumentNullException instead of being stored.
        /// </summary>
        public static byte[] ConvertToByteArray(System.Drawing.Image value)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }

            using (MemoryStream stream = new MemoryStream())
            {
                value.Save(stream, value.RawFormat);
                return stream.ToArray();
            }
        }

        /// <summary>
        /// Plain carried values; reading or setting them does not reserve or advance any number.
        /// </summary>
        public long VolgendReserveringnummer { get { return varInstellingVolgendReserveringnummer; } set { varInstellingVolgendReserveringnummer = value; } }
        public long VolgendFactuurnummer { get { return varInstellingVolgendFactuurnummer; } set { varInstellingVolgendFactuurnummer = value; } }
    }
}
