/*
 * Two shapes for task rows in reports. TaakLijstItem refers to its task by id and names, while
 * TaakPlaceholder carries the related reservation and payment objects themselves next to the same
 * target, date and result fields.
 */
using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class TaakLijstItem
    {
        public int TaakID { get; set; }

        public string TaakDefinitieNaam { get; set; }

        public string Doel { get; set; }

        public DateTime Uitvoerdatum { get; set; }

        public string Resultaat { get; set; }

        public string DoelObject { get; set; }

    }

    public class TaakPlaceholder
    {
        public ReserveringPlaceholder Reservation { get; set; }
        public BetalingPlaceHolder Betaling { get; set; }
        public string Taak { get; set; }

        public string Doel { get; set; }

        public DateTime Uitvoerdatum { get; set; }

        public string Resultaat { get; set; }

        public string DoelObject { get; set; }
    }
}
