/*
 * Returns the questions of one review, ordered by ReviewQuestionOrder, each with its
 * ReviewQuestionLanguage entries loaded, by running one asynchronous query through the injected
 * unit of work.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    using Garrofen.Messaging.Interfaces;
    using ServiceStack.Logging;

    public class GetReviewQuestionsRequestHandler : IHandleAsync<GetReviewQuestionsRequest, List<ReviewQuestion>>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _log;

        public GetReviewQuestionsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<List<ReviewQuestion>> Handle(GetReviewQuestionsRequest message)
        {
            _log.Info("GetReviewsRequestHandler");

            // IncludeOptimized from Z.EntityFramework.Plus loads the language rows alongside the
            // questions; a review with no questions yields an empty list.
            return _UnitOfWork.ReviewQuestion.IncludeOptimized(r => r.ReviewQuestionLanguage).Where(r => r.ReviewID == message.ReviewId).OrderBy(q => q.ReviewQuestionOrder).ToListAsync();
        }
    }
}
