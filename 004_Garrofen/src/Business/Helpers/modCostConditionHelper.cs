/*
 * Decides whether a list of extra-cost entries applies to a stay. CostConditionFields carries the
 * stay's figures and also serves as the property set for DevExpress criteria strings.
 * CompliesWithCostCondition walks the entries in list order and applies to each an arrival-date
 * window, an optional criteria expression and an optional field comparison. A failed window, a
 * failed expression or a failed plain comparison (KleinerDan, GelijkAan, GroterDan) ends the walk
 * with false. An entry without a comparison, or a passed 'Of' comparison, ends it with true;
 * otherwise the result is whether some plain comparison passed.
 */
using System;
using System.Collections.Generic;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// The criteria evaluator reads these property values through TypeDescriptor, and the
    /// DisplayName attributes give those properties their Dutch labels.
    /// </summary>
    public class CostConditionFields
    {
        [System.ComponentModel.DisplayName("Aantal personen")]
        public int NumberOfPersons { get; set; }

        [System.ComponentModel.DisplayName("Aantal nachten")]
        public int NumberOfNights { get; set; }

        [System.ComponentModel.DisplayName("Boekdatum reservering")]
        public DateTime ReservationDate { get; set; }

        [System.ComponentModel.DisplayName("Aankomstdatum")]
        public DateTime ArrivalDate { get; set; }

        [System.ComponentModel.DisplayName("Vertrekdatum")]
        public DateTime DepartureDate { get; set; }

        [System.ComponentModel.DisplayName("Aantal huisdieren")]
        public int NumberOfPets { get; set; }

        [System.ComponentModel.DisplayName("Aantal kinderen")]
        public int NumberOfChilds { get; set; }

        [System.ComponentModel.DisplayName("Aantal volwassen")]
        public int NumberOfAdults { get; set; }

        [System.ComponentModel.DisplayName("Aantal senioren")]
        public int NumberOfSeniors { get; set; }

        [System.ComponentModel.DisplayName("Aantal baby's")]
        public int NumberOfBabies { get; set; }

        [System.ComponentModel.DisplayName("Aantal jongeren")]
        public int NumberOfYouths { get; set; }

        [System.ComponentModel.DisplayName("Aankomst dag van de week")]
        public DayOfWeek ArrivalDay { get { return this.ArrivalDate.DayOfWeek; } set { } }

        [System.ComponentModel.DisplayName("Vertrek dag van de week")]
        public DayOfWeek DepartureDay { get { return this.DepartureDate.DayOfWeek; } set { } }
    }

    public class CostConditionHelper
    {
        public static bool CompliesWithCostCondition(CostConditionFields values, List<Garrofen.Data.Models.AccommodatieKosten> accommodatieKosten)
        {
            // A zero count is treated as unset and replaced by the sum of the five age groups.
            // Pets are not counted, and the caller's object is changed.
            if (values.NumberOfPersons == 0)
            {
                values.NumberOfPersons = values.NumberOfAdults + values.NumberOfChilds + values.NumberOfSeniors + values.NumberOfBabies + values.NumberOfYouths;
            }

            // Stays false unless a plain comparison passes, so an empty list, or one whose entries
            // all fail 'Of' comparisons, gives false.
            var hasConditionComplied = false;
            foreach (var extraKosten in accommodatieKosten)
            {
                // Arrival must fall inside the entry's optional window, compared by date only and
                // inclusive at both ends. One entry outside its window rejects the whole list,
                // even after earlier entries set the flag.
                if ((extraKosten.ExtraKosten1.AankomstVanaf != null && extraKosten.ExtraKosten1.AankomstVanaf.Value.Date > values.ArrivalDate.Date)
                    || (extraKosten.ExtraKosten1.AankomstTotEnMet != null && extraKosten.ExtraKosten1.AankomstTotEnMet.Value.Date < values.ArrivalDate.Date))                
                {
                    return false;
                }

                if (string.IsNullOrWhiteSpace(extraKosten.ExtraKosten1.CostCondition) == false)
                {
                    // The criteria text is parsed again for every entry and evaluated against
                    // values through the property descriptors of CostConditionFields.
                    CriteriaOperator op = CriteriaOperator.Parse(extraKosten.ExtraKosten1.CostCondition);
                    var evaluator = new ExpressionEvaluator(System.ComponentModel.TypeDescriptor.GetProperties(typeof(CostConditionFields)), op);
                    var resultOfExpression = evaluator.Evaluate(values);
                    // The result's text must read True or False; a null result or any other value
                    // throws rather than returning false.
                    var isComplied = bool.Parse(resultOfExpression.ToString());
                    if (isComplied == false)
                    {
                        return false;
                    }
                }

                // ~~~ Extra Kosten cost condition ~~~
                if (extraKosten.Conditie == false) { return true; }

                // A missing field or type falls back to enum values 1 and 2, and a missing
                // threshold falls back to 0.
                var condVeld = (Garrofen.Data.Models.ConditieVeld)(extraKosten.ConditieVeld ?? 1);
                var condType = (Garrofen.Data.Models.ConditieType)(extraKosten.ConditieType ?? 2);
                var condValue = extraKosten.ConditieWaarde ?? 0;

                // Stays 0 for any field value that no case handles.
                decimal valueToCompare = 0;
                switch (condVeld)
                {
                    case Garrofen.Data.Models.ConditieVeld.AantalPersonen:
                        valueToCompare = values.NumberOfPersons;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalNachten:
                        valueToCompare = values.NumberOfNights;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.DatumReservering:
                        // Dates become yyyyMMdd integers so that numeric order matches calendar
                        // order; a threshold for a date field must be stored in the same form.
                        valueToCompare = Convert.ToInt32(string.Format("{0:yyyyMMdd}", values.ReservationDate));
                        break;
                    case Garrofen.Data.Models.ConditieVeld.DatumAankomst:
                        valueToCompare = Convert.ToInt32(string.Format("{0:yyyyMMdd}", values.ArrivalDate));
                        break;
                    case Garrofen.Data.Models.ConditieVeld.DatumVertrek:
                        valueToCompare = Convert.ToInt32(string.Format("{0:yyyyMMdd}", values.DepartureDate));
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalHuisdieren:
                        valueToCompare = values.NumberOfPets;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalKinderen:
                        valueToCompare = values.NumberOfChilds;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalVolwassen:
                        valueToCompare = values.NumberOfAdults;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalSenior:
                        valueToCompare = values.NumberOfSeniors;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalBaby:
                        valueToCompare = values.NumberOfBabies;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AantalJongeren:
                        valueToCompare = values.NumberOfYouths;
                        break;
                    case Garrofen.Data.Models.ConditieVeld.AankomstDag:
                        // DayOfWeek converts to 0 for Sunday through 6 for Saturday, so thresholds
                        // for day fields use that numbering.
                        valueToCompare = Convert.ToInt32(values.ArrivalDate.DayOfWeek);
                        break;
                    case Garrofen.Data.Models.ConditieVeld.VertrekDag:
                        valueToCompare = Convert.ToInt32(values.DepartureDate.DayOfWeek);
                        break;
                }

                // 'Of' types accept the whole list on success and otherwise move on to the next
                // entry. Plain types reject the whole list on failure and otherwise record a pass
                // and continue. Example: 4 persons against GroterDan 2 sets the flag, then 7
                // nights against KleinerDan 5 returns false.
                switch (condType)
                {
                    case Garrofen.Data.Models.ConditieType.OfKleinerDan:
                        if (valueToCompare < condValue)
                        {
                            // Indien 'Anders', dan meteen de functie verlaten en de ExtraKosten alsnog toe
                            // voegen. Deze extra kosten staan op de tweede plek en worden dus minder gewaardeerd
                            return true;
                        }
                        break;
                    case Garrofen.Data.Models.ConditieType.OfGelijkAan:
                        if (valueToCompare == condValue)
                        {
                            return true;
                        }
                        break;
                    case Garrofen.Data.Models.ConditieType.OfGroterDan:
                        if (valueToCompare > condValue)
                        {
                            return true;
                        }
                        break;
                    case Garrofen.Data.Models.ConditieType.KleinerDan:
                        // KleinerDan passes only on strictly less, so a value equal to the
                        // threshold rejects the list.
                        if (valueToCompare >= condValue)
                        {
                            return false;
                        }
                        else
                        {
                            hasConditionComplied = true;
                        }
                        break;
                    case Garrofen.Data.Models.ConditieType.GelijkAan:
                        if (valueToCompare != condValue)
                        {
                            return false;
                        }
                        else
                        {
                            hasConditionComplied = true;
                        }
                        break;
                    case Garrofen.Data.Models.ConditieType.GroterDan:
                        if (valueToCompare <= condValue)
                        {
                            return false;
                        }
                        else
                        {
                            hasConditionComplied = true;
                        }
                        break;
                }

            }

            // True only when some entry passed KleinerDan, GelijkAan or GroterDan and nothing
            // returned earlier.
            return hasConditionComplied;
        }
    }
}
