/*
 * Flags booking rows whose price differs from the most common price for the same price ID,
 * accommodation and weekday as manually adjusted. It then deletes booking rows tied to a deleted
 * price. Both statements are sent to the unit of work as raw SQL, the update first.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class FixManualChangesHandler : IHandle<FixManualChangesRequest>
    {
        ILog _logger;

        readonly IUnitOfWork _UnitOfWork;
        public FixManualChangesHandler(IUnitOfWork unitOfWork)
        {
            this._UnitOfWork = unitOfWork;
            this._logger = LogManager.GetLogger(this.GetType());
        }

        public void Handle(FixManualChangesRequest message)
        {
            // Among rows still at HandmatigAangepast = 0, the rows are grouped by (Prijs, PrijsID,
            // AccommodatieID, weekday), and those groups are ranked by count within each PrijsID,
            // AccommodatieID and weekday. Every group except the top-ranked one is flagged.
            // Example: price 100 on five rows and price 120 on one row for the same keys and
            // weekday gives 120 rank 2, so that one row is set to 1. Among equal counts, the ORDER
            // BY does not fix which price wins.
            var query = @"
                                UPDATE Boekingstabel SET HandmatigAangepast = 1 WHERE ID IN (
	                                SELECT ID 
	                                FROM BoekingsTabel b
	                                JOIN (
	                                SELECT * FROM (SELECT 
		                                Prijs, 
		                                PrijsID, 
		                                AccommodatieID, 
		                                DATEPART(dw ,Datum) AS dag,
		                                COUNT(Prijs) AS occurrences,
		                                ROW_NUMBER() OVER (PARTITION BY PrijsID, AccommodatieID, DATEPART(dw ,Datum) ORDER BY COUNT(Prijs) DESC) AS Rownr
	                                FROM Boekingstabel
	                                WHERE HandmatigAangepast = 0
	                                GROUP BY Prijs, PrijsID, AccommodatieID, DATEPART(dw ,Datum)
	                                ) AS tmp WHERE Rownr > 1) AS tmp2 ON b.Prijs = tmp2.Prijs AND b.PrijsID = tmp2.PrijsID AND b.AccommodatieID = tmp2.AccommodatieID AND DATEPART(dw ,b.Datum) = tmp2.dag
                                )
                                ";
            _UnitOfWork.ExecuteNonQuery(query, 600);

            query = @" DELETE FROM Boekingstabel WHERE PrijsID IN (SELECT ID FROM Prijs WHERE IsDeleted IS NOT NULL) ";
            _UnitOfWork.ExecuteNonQuery(query, 600);
        }
    }
}
