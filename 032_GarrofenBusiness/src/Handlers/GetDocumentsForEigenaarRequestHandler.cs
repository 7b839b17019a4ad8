/*
 * Returns one owner's reservations that are not deleted, have a confirmed, invoiced or
 * final-settlement status and a nonzero total, matching the owner as either the booking customer
 * or the invoice customer. When the request has no owner id, one is first looked up by OpenId
 * among customers of owner type.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers;

public class GetDocumentsForEigenaarRequestHandler: IHandleAsync<GetDocumentsForEigenaarRequest, List<Reservering>>
{
    private readonly ILog          _logger;
    private          IUnitOfWork   _unitOfWork;

    public GetDocumentsForEigenaarRequestHandler( IUnitOfWork unitOfWork )
    {
        this._unitOfWork =  unitOfWork;
        this._logger     =  LogManager.GetLogger( GetType() );
    }
    public async Task<List<Reservering>> Handle( GetDocumentsForEigenaarRequest message )
    {
        this._logger.Info( "GetDocumentsForEigenaarRequestHandler",message );
        #region Eigenaar
        if ( message.Eigenaar == 0 )
        {
            // The resolved id is written back onto the request. A missed match yields 0, which
            // falls through to the empty list.
            message.Eigenaar = await _unitOfWork.Klant.FindWhere( k => k.KlantType == (int)EKlantType.Eigenaar && k.Openid == message.OpenId ).Select( k => k.ID ).FirstOrDefaultAsync();
        }
        #endregion
        #region Boekingen
        if ( message.Eigenaar != 0)
        {
            var status = new[]
                           {
                               (int) ReserveringStatus.Bevestiging,
                               (int) ReserveringStatus.Factuur,
                               (int) ReserveringStatus.EindAfrekening
                           };
            // The query runs only when ToListAsync is called.
            var reservering = this._unitOfWork.Reservering.AsNoTracking().Where( r => r.IsDeleted == null && status.Contains( r.Status ) && ( r.KlantID == message.Eigenaar || r.FactuurKlantID == (int?) message.Eigenaar ) && r.TotaalInclusiefBtw != null && r.TotaalInclusiefBtw != 0 );
            // A Count of zero or less returns every match, unordered. For example, Page 2 with
            // Count 10 skips 20 rows and takes up to 10, newest invoice date first.
            if ( message.Count > 0)
            {
                reservering = reservering.OrderByDescending(r => r.Factuurdatum).Skip(message.Page * message.Count).Take(message.Count);
            }

            return await reservering.ToListAsync();
        }
        #endregion

        return new List<Reservering>();
    }
}
