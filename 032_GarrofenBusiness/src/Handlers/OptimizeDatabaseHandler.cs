/*
 * Moves UpdateChannels rows created before yesterday into UpdateChannelsArchive and deletes them
 * from UpdateChannels, then purges archive rows older than one year. All three statements run
 * inside one RepeatableRead transaction that is committed only after the last one. The cutoffs are
 * built as yyyy-MM-dd strings from the local clock.
 */
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Data;

namespace Garrofen.Business.Handlers
{
    public class OptimizeDatabaseHandler : IHandle<OptimizeDatabase>
    {
        ILog _logger;

        readonly IUnitOfWork _UnitOfWork;
        public OptimizeDatabaseHandler(IUnitOfWork unitOfWork)
        {
            this._UnitOfWork = unitOfWork;
            this._logger = LogManager.GetLogger(this.GetType());
        }

        public void Handle(OptimizeDatabase message)
        {
            // The first cutoff is the start of yesterday. CreatedOn < 'yyyy-MM-dd' compares
            // against midnight of that date, so rows created yesterday or today stay in
            // UpdateChannels.
            string datum;
            var now = DateTime.Now;
            now = now.AddDays(-1);
            datum = now.ToString("yyyy-MM-dd");

            using (var scope = _UnitOfWork.BeginTransaction(IsolationLevel.RepeatableRead))
            {
                // The copy must run before the delete below, using the same cutoff, so every row
                // removed from UpdateChannels has already been archived.
                var query = @"
                                INSERT INTO UpdateChannelsArchive ([AccommodationId]
                                      ,[Channel]
                                      ,[From]
                                      ,[Until]
                                      ,[RetryCount]
                                      ,[Message]
                                      ,[Response]
                                      ,[SendOn]
                                      ,[UpdateType]
                                      ,[UpdateID]
                                      ,[Success]
                                      ,[CreatedOn])
                                SELECT 
                                [AccommodationId]
                                      ,[Channel]
                                      ,[From]
                                      ,[Until]
                                      ,[RetryCount]
                                      ,[Message]
                                      ,[Response]
                                      ,[SendOn]
                                      ,[UpdateType]
                                      ,[UpdateID]
                                      ,[Success]
                                      ,[CreatedOn]
                                FROM UpdateChannels WHERE CreatedOn < '" + datum + "'";

                 _UnitOfWork.ExecuteNonQuery(query, 600);

                query = @"
                                DELETE FROM UpdateChannels WHERE CreatedOn < '" + datum + "'";

                _UnitOfWork.ExecuteNonQuery(query, 600);


                // The archive cutoff comes from a fresh clock read moved one year back, so
                // archived rows are kept for about a year past their CreatedOn.
                now = DateTime.Now;
               
                now = now.AddYears(-1);
                datum = datum = now.ToString("yyyy-MM-dd");


                query = @"
                                DELETE FROM UpdateChannelsArchive WHERE CreatedOn < '" + datum + "'";

                _UnitOfWork.ExecuteNonQuery(query, 600);
                // Commit is reached only if every statement above returned without throwing.
                scope.Commit();
            }

           
        }
    }
}
