/*
 * Links a booking, by ReserveringId, to the external NuvoposId text and a name. It also carries
 * last-change and IsDeleted moments and a row-version stamp checked on update.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations;

namespace Garrofen.Data.Models
{
    public class NuvoposReservering : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public int ID { get; set; }
        public DateTime? IsDeleted { get; set; }
        [Timestamp] public byte[] TimeStamp { get; set; }
        public int ReserveringId { get; set; }
        public string NuvoposId { get; set; }
        public string Name { get; set; }
    }
}
