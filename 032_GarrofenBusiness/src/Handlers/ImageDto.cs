/*
 * Holds one image record as settable properties, filled either by setters after the empty
 * constructor or all at once by the five-argument constructor.
 */
using System;
using System.Net.Http;
using System.Net.NetworkInformation;

namespace Garrofen.Business.Handlers
{
    internal class ImageDto
    {
        public int ID { get; set; }
        public Boolean IsMaster { get; set; }
        /// <summary>
        /// Nullable, so a record may have no ReserveringGroepID; the constructor passes null
        /// through unchanged.
        /// </summary>
        public int? ReserveringGroepID { get; set; }
        public int AfbeeldingID { get; set; }
        public int OrderNumber { get; set; }

        public ImageDto()
        {
        }

        public ImageDto(int id, bool isMaster, int? reserveringGroepID, int afbeeldingID, int orderNumber)
        {
            ID = id;
            IsMaster = isMaster;
            ReserveringGroepID = reserveringGroepID;
            AfbeeldingID = afbeeldingID;
            OrderNumber = orderNumber;
        }
    }
}
