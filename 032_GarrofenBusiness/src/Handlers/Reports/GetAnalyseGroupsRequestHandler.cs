using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAnalyseGroupsRequestHandler : IHandleAsync<GetAnalyseGroupsRequest, System.Collections.Generic.IEnumerable<AnalyseGroup>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        public GetAnalyseGroupsRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }
        /// <summary>
        /// The copies are read into memory with one query before the definitions are mapped.
        /// </summary>
        public async Task<System.Collections.Generic.IEnumerable<AnalyseGroup>> Handle(GetAnalyseGroupsRequest message)
        {
            // Only ID, name and type are projected, which keeps the query small.
            var analyseCopies = await _unitOfWork.Analyse
                .FindAll()
                .Select(x => new { ID = x.ID, Naam = x.Naam, Type = x.Type })
                .ToListAsync();

            // apparently EF returns a list of some annonymous type (probably an enum there) instead of mapping to the port's real type.
            // As a workaround just assign the results to the known port model's instances and use those.
            return ReportDefinitions.GetAnalyses().Select(group =>
            {
                // Select is lazy, so the copies are assigned each time the result is enumerated,
                // and the same definition objects are changed every time.
                group.Analyses = group.Analyses.Select(analyse =>
                {
                    analyse.Copies = analyseCopies
                        .Where(copy => copy.Type == (int)analyse.Type)
                        .Select(copy => new AnalyseTypeCopy { Id = copy.ID, Name = copy.Naam, Report = ReportDefinitions.GetDefinitionByType(analyse.Type) + "_" + copy.ID });

                    return analyse;
                });

                return group;
            });
        }        
    }
}
