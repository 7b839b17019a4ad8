namespace Garrofen.Gateways.Interfaces.StorageTable
{
    public enum StorageTableGatewayType
    {
        /// <summary>
        /// Value 0 is the default, so an unset type reads as Invalid.
        /// </summary>
        Invalid = 0,
        Account = 1,
        BookingComReservation = 2,
        ContentChanges = 3,
        ContentChangesArchive = 4,
        /// <summary>
        /// Other name of Account, as AirbnbHelper writes it: it reads the account rows.
        /// </summary>
        AccountDetailsGateway = Account,
        /// <summary>
        /// The account table, as 032's EditAccountHandler names it.
        /// </summary>
        StorageTable = Account
    }
}
