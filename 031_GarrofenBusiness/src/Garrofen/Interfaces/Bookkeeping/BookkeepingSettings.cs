/*
 * Plain property bags for bookkeeping export settings. BookkeepingSettings groups dates, codes,
 * four BookkeepingSetting arrays, VatCode and LedgerAccount arrays, and one
 * EindAfrekeningSettings. No member has logic, so every array and nested object is null until
 * assigned.
 */
using Garrofen.Business.Interfaces.Bookkeeping;
using System;

namespace Garrofen.Interfaces.Bookkeeping
{
    public class BookkeepingSettings
    {
        /// <summary>
        /// Both dates are nullable, so an unset value is null and is distinct from
        /// DateTime.MinValue.
        /// </summary>
        public DateTime? LastExport { get; set; }
        public DateTime? SynchronizeFrom { get; set; }
        public string DagboekcodeVerkoop { get; set; }
        public string RekeningNummerVerkoop { get; set; }

        public string ExternalBookkeepingIdentifier { get; set; }

        /// <summary>
        /// The four BookkeepingSetting arrays share one element shape, which ties an ObjectId to a
        /// Grootboeknummer, BtwTarief and KruispostNummer.
        /// </summary>
        public BookkeepingSetting[] BtwGrootboeken { get; set; }

        public BookkeepingSetting[] AccommodatieGrootboeken { get; set; }

        public BookkeepingSetting[] ExtraKostenGrootboeken { get; set; }
        public BookkeepingSetting[] BetaalwijzeGrootboeken { get; set; }
        public VatCode[] BtwCodes { get; set; }
        public LedgerAccount[] BeschikbareGrootboeken { get; set; }

        public EindAfrekeningSettings EindAfrekening { get; set; }
    }

    /// <summary>
    /// Every field except IsDistributeEnabled is a string, so values such as Grootboeknummer keep
    /// any leading zeros and are not parsed here.
    /// </summary>
    public class BookkeepingSetting
    {
        public string ObjectId { get; set; }
        public string Grootboeknummer { get; set; }
        public string BtwTarief { get; set; }
        public string KruispostNummer { get; set; }
        public bool IsDistributeEnabled { get; set; }
    }

    /// <summary>
    /// Pairs a code string with the inclusion flag described below.
    /// </summary>
    public class VatCode
    {
        public string Code { get; set; }
        /// <summary>
        /// When set to true then this Vat Code is included
        /// in the relevant amount otherwise it will be calculated
        /// in exclusion of the relevant amount
        /// </summary>
        public bool IsVatIncluded { get; set; }
    }

    /// <summary>
    /// IsActive starts as false, and the three string fields start as null, until they are
    /// assigned.
    /// </summary>
    public class EindAfrekeningSettings
    {
        public string GrootboeknummerProvisie { get; set; }
        public string GrootboeknummerVooruitbetalingen { get; set; }
        public string BtwTariefProvisie { get; set; }
        public bool IsActive { get; set; }
    }
}
