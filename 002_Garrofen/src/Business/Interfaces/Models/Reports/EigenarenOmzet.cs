/*
 * Owner revenue report data: EigenarenOmzet groups EigenarenOmzetItem rows under one
 * accommodation, and each row carries a stay's dates, guest, reservation number, rent and extra
 * revenue, and commission amount and percentage.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Dto = Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class EigenarenOmzet
    {
        public string Accommodatie { get; set; }
        public List<EigenarenOmzetItem> Items { get; set; }

        public EigenarenOmzet()
        {
            Items = new List<EigenarenOmzetItem>();
        }
    }

    public class EigenarenOmzetItem
    {
        public decimal ExtraOmzet { get; set; }
        public string Gast { get; set; }
        public decimal HuurOmzet { get; set; }
        public decimal ProvisieBedrag { get; set; }
        public decimal ProvisiePercentage { get; set; }
        /// <summary>
        /// Nullable, so a row can have no reservation number.
        /// </summary>
        public int? Reserveringnummer { get; set; }
        public DateTime Vertrekdatum { get; set; }
        public DateTime Aankomstdatum { get; set; }
    }
}
