/*
 * Authorize returns a token string, which CheckNotificationStatus takes as bearerToken.
 */
using System.Threading.Tasks;

namespace Garrofen.Gateways
{
    public interface IFacility2Gateway
	{
		Task<string> Authorize(string username, string password);
		Task<NotificationResult> CheckNotificationStatus(NotificationRequest request, string bearerToken);


    }
}
