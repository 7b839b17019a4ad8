/*
 * Feature-flag keys kept as string constants, so every caller spells a flag the same way. The
 * text, with its spaces, hyphens, prefixes such as "Web - " and mixed case, is what identifies the
 * flag and often differs from the constant's name. Renaming a constant is harmless, but editing
 * its text points callers at a different flag, and as const the text is compiled into each caller.
 */
namespace Garrofen.Business.Interfaces
{
    public static class FeatureFlags
    {
        public const string GmailAPI = "gmail-api";
        public const string FreePeriodsFromBookingPriceTable = "FreePeriodsFromBookingPriceTable";
        public const string SyncChannels = "Sync Channels";
        public const string ShowAlerts = "Web - Alerts";
        public const string SyncExact = "Sync - Exact";

        public const string ChatIntern = "Web - Chats";
        public const string ChatGasten = "Chat - Gasten";
        public const string ChatEigenaar = "Chat - Eigenaar";

        public const string Systeemberichten = "Systeemberichten";
        public const string InformatieveFactuurregels = "Informatieve factuurregels";

        public const string ContentwijzigingenEigenaar = "Contentwijzigingen Eigenaar";

        public const string ReferredbyReservations = "ReferredbyReservations";
        /// <summary>
        /// An example of name and text differing: ConnectedOwners is keyed "Web -
        /// GekoppeldeEigenaren".
        /// </summary>
        public const string ConnectedOwners = "Web - GekoppeldeEigenaren";

        public const string Commissieafspraken = "Commissieafspraken";
    }
}
