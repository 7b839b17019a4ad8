/*
 * One report row holding a Land with three integer counts: AantalPersonen, AantalOvernachtingen
 * and HuisjesOvernachtingen.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class CbsRapportRegel
    {
        public string Land { get; set; }

        public int AantalPersonen { get; set; }

        public int AantalOvernachtingen { get; set; }

        public int HuisjesOvernachtingen { get; set; }
    }
}
