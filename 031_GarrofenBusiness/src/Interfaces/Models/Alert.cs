/*
 * Property bag for one alert that points at an object through ObjectID; DeletedOn and Module are
 * nullable, so either may be absent.
 */
using System;


namespace Garrofen.Business.Interfaces.Models
{
    public class Alert
    {
        public int ID { get; set; }
        public AlertType AlertType { get; set; }
        public int ObjectID { get; set; }
        public string Description { get; set; }
        public DateTime CreatedOn { get; set; }
        public DateTime? DeletedOn { get; set; }
        public GarrofenModule? Module { get; set; }
    }
}
