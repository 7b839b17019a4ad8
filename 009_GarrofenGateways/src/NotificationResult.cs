/*
 * Reply of CheckNotificationStatus, wrapping a Response.
 */
namespace Garrofen.Gateways
{
    public class NotificationResult
    {
        public Response Response { get; set; }
    }
}
