/*
 * Booking standing for one group: a MaandStand per month plus Totaal, whose derived fields
 * CalculateProperties fills in. The constructor labels each month from ResourceStrings and puts
 * the twelve months, without Totaal, into ChartDatasource for chart rendering. Callers fill
 * HuurOmzet, HuurEigenaren, their previous-year values and optionally Target on each MaandStand,
 * then call CalculateProperties, which reads them.
 */
using Garrofen.Dto.Resources;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class Boekingsstand
    {
        public Boekingsstand()
        {
            #region Initialize all placeholders
            // Each month gets only its label here; the amounts are set later by the caller.
            Jan = new MaandStand { Naam = ResourceStrings.JanuaryShort };
            Feb = new MaandStand { Naam = ResourceStrings.FebruaryShort };
            Mrt = new MaandStand { Naam = ResourceStrings.MarchShort };
            Apr = new MaandStand { Naam = ResourceStrings.AprilShort };
            Mei = new MaandStand { Naam = ResourceStrings.MayShort };
            Jun = new MaandStand { Naam = ResourceStrings.JuneShort };
            Jul = new MaandStand { Naam = ResourceStrings.JulyShort };
            Aug = new MaandStand { Naam = ResourceStrings.AugustShort };
            Sep = new MaandStand { Naam = ResourceStrings.SeptemberShort };
            Okt = new MaandStand { Naam = ResourceStrings.OctoberShort };
            Nov = new MaandStand { Naam = ResourceStrings.NovemberShort };
            Dec = new MaandStand { Naam = ResourceStrings.DecemberShort };
            Totaal = new MaandStand { Naam = ResourceStrings.Total };
            #endregion

            #region Create a list for chart rendering
            // The list holds the same MaandStand objects as Jan to Dec, so values written either
            // way are shared; Totaal stays out so charts show months only.
            this.ChartDatasource = new List<MaandStand>();
            this.ChartDatasource.Add(Jan);
            this.ChartDatasource.Add(Feb);
            this.ChartDatasource.Add(Mrt);
            this.ChartDatasource.Add(Apr);
            this.ChartDatasource.Add(Mei);
            this.ChartDatasource.Add(Jun);
            this.ChartDatasource.Add(Jul);
            this.ChartDatasource.Add(Aug);
            this.ChartDatasource.Add(Sep);
            this.ChartDatasource.Add(Okt);
            this.ChartDatasource.Add(Nov);
            this.ChartDatasource.Add(Dec);
            #endregion
        }

        /// <summary>
        /// De naam van de groep.
        /// </summary>
        public string Groepnaam { get; set; }

        /// <summary>
        /// Het ID van de groep.
        /// </summary>
        public int GroepID { get; set; }

        /// <summary>
        /// Works on ChartDatasource plus Totaal, not on the Jan to Dec properties, so a month
        /// replaced through its setter after construction is computed only if ChartDatasource also
        /// holds it. A second run gives the same results, since a defaulted Target is no longer
        /// zero.
        /// </summary>
        public void CalculateProperties()
        {
            // A separate list is built so adding Totaal does not put it into ChartDatasource.
            List<MaandStand> maanden = new List<MaandStand>();

            maanden.AddRange(this.ChartDatasource);
            maanden.Add(this.Totaal);

            foreach (MaandStand maandstand in maanden)
            {
                // Example: HuurOmzet 1200.456 and HuurEigenaren 300.10 sum to 1500.556, rounded to
                // 1500.56; decimal.Round uses banker's rounding, so 0.125 becomes 0.12.
                maandstand.Totaal = decimal.Round(maandstand.HuurOmzet + maandstand.HuurEigenaren, 2);
                maandstand.TotaalVorigJaar = decimal.Round(maandstand.HuurOmzetVorigJaar + maandstand.HuurEigenarenVorigJaar, 2);
                // Example: Totaal 1500.56 and TotaalVorigJaar 1200.00 give VerschilBedrag 300.56.
                maandstand.VerschilBedrag = maandstand.Totaal - maandstand.TotaalVorigJaar;

                // Mits de waardes niet gelijk aan 0 zijn
                // Vindt er een bewerking plaats om het verschil tussen index per maand te berekenen.
                if (maandstand.Totaal != 0 && maandstand.TotaalVorigJaar != 0)
                {
                    // A ratio, not a percentage: 1500.56 / 1200.00 is about 1.2505; when either
                    // total is zero, the index keeps the value it had.
                    maandstand.VerschilIndex = maandstand.Totaal / maandstand.TotaalVorigJaar;
                }

                // A zero Target is treated as unset, so last year's total becomes the target;
                // TotaalVorigJaar 1200.00 then gives Target 1200.00.
                if (maandstand.Target == 0)
                {
                    maandstand.Target = maandstand.TotaalVorigJaar;
                }

                // Positive while the target is not reached; Target 1200.00 and Totaal 1500.56 give
                // -300.56, the amount by which it is exceeded.
                maandstand.TargetTodoBedrag = maandstand.Target - maandstand.Totaal;

                if (maandstand.Totaal != 0 && maandstand.Target != 0)
                {
                    // Share of the target reached, here about 1.2505; skipped when Target is zero,
                    // because decimal division by zero throws, and when Totaal is zero.
                    maandstand.TargetTodoIndex = maandstand.Totaal / maandstand.Target;
                }
            }
        }

        /// <summary>
        /// Twelve months in calendar order, so index 0 is January.
        /// </summary>
        public List<MaandStand> ChartDatasource { get; set; }

        public MaandStand Jan { get; set; }

        public MaandStand Feb { get; set; }

        public MaandStand Mrt { get; set; }

        public MaandStand Apr { get; set; }

        public MaandStand Mei { get; set; }

        public MaandStand Jun { get; set; }

        public MaandStand Jul { get; set; }

        public MaandStand Aug { get; set; }

        public MaandStand Sep { get; set; }

        public MaandStand Okt { get; set; }

        public MaandStand Nov { get; set; }

        public MaandStand Dec { get; set; }

        /// <summary>
        /// The year total row is filled by the caller like the months; CalculateProperties does not
        /// sum the months into it.
        /// </summary>
        public MaandStand Totaal { get; set; }
    }
}
