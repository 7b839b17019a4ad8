/*
 * Entity row with five free text fields for one TaalID, and no logic of its own.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class PrintField : IBusinessEntity
    {
        public int ID { get; set; }
        public int TaalID { get; set; }
        public string FreeText1 { get; set; }
        public string FreeText2 { get; set; }
        public string FreeText3 { get; set; }
        public string FreeText4 { get; set; }
        public string FreeText5 { get; set; }
    }
}
