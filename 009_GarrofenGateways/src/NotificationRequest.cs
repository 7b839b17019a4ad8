/*
 * Request body for CheckNotificationStatus. The constructor sets ApiName to
 * "CheckNotificationStatus" and Languagecode to "10", and takes the integrator, secret key and
 * building list from the caller.
 */
using System.Collections.Generic;

namespace Garrofen.Gateways
{
    public class NotificationRequest
    {
        public NotificationRequest(string integrator, string secret_Key, List<NotifyList> notify_List)
        {
            Integrator = integrator;
            Secret_key = secret_Key;
            ApiName= "CheckNotificationStatus";
            Languagecode = "10";
            Notify_list = notify_List;
        }


        public string ApiName { get; set; }
        public string Integrator { get; set; }
        public string Secret_key { get; set; }
        public string Languagecode { get; set; }
        public List<NotifyList> Notify_list { get; set; }
    }
}
