/*
 * Returns untracked Analyse rows whose Type equals any value in the request's AnalyseType, after
 * casting those values to integers.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAnalyseRequestHandler : IHandle<GetAnalyseRequest, List<Analyse>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public GetAnalyseRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public List<Analyse> Handle(GetAnalyseRequest message)
        {
            // Casting to an int array lets Contains compare directly with the integer Type column;
            // a null AnalyseType makes Select throw ArgumentNullException.
            var analyseType = message.AnalyseType.Select(i => (int)i).ToArray();

            // An empty type list matches no rows and returns an empty list, and duplicate types
            // change nothing.
            return _unitOfWork.Analyse.AsNoTracking().Where(a => analyseType.Contains(a.Type)).ToList();
        }
    }
}
