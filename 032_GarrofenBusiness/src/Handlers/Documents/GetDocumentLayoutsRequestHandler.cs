/*
 * Lists the selectable document layouts. It returns non-deleted reservation layouts sorted by name
 * and non-deleted letter layouts in query order, and maps both to DTOs whose stored numeric type
 * columns are cast to enums.
 */
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Documents
{
	public class GetDocumentLayoutsRequestHandler : IHandleAsync<GetDocumentLayoutsRequest, DocumentLayouts>
	{
		private readonly IUnitOfWork _unitOfWork;
		private readonly ILog _logger;
		
		public GetDocumentLayoutsRequestHandler(IUnitOfWork unitOfWork)
		{
			_unitOfWork = unitOfWork;
			
			_logger = LogManager.GetLogger(GetType());
		}
		
		public async Task<DocumentLayouts> Handle(GetDocumentLayoutsRequest message)
		{
			var reserveringLayouts = await _unitOfWork.ReserveringLayout
				.AsNoTracking()
				.Where(x => x.IsDeleted == null)
				.OrderBy(x => x.Naam)
				.ToListAsync();

			var letterLayouts = await _unitOfWork.LayoutBrief
				.AsNoTracking()
				.Where(x => x.IsDeleted == null)
				.ToListAsync();

			return new DocumentLayouts
			{
				ReservationLayouts = reserveringLayouts.Select(x => new ReservationDocumentLayout
				{
					Id = x.ID,
					Name = x.Naam,
					NoAttachment = x.NoAttachment,
					ReserveringLayoutType = (ReserveringLayoutType)x.LayoutType,
				}),

				LetterLayouts = letterLayouts.Select(x => new LetterDocumentLayout
				{
					Id = x.ID,
					Name = x.Naam,
					LetterLayoutType = (LetterLayoutType)x.Type,
				}),
			};
		}
	}
}
