namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    /// <summary>
    /// Booker or guest of a channel reservation. GuestIdentifier links a guest to the rooms
    /// (ChannelRoom.GuestIdentifiers) it stays in.
    /// </summary>
    public class ChannelPerson
    {
        public string GuestIdentifier { get; set; }
        public string GivenName { get; set; }
        public string Surname { get; set; }
        public string Email { get; set; }
        public string PhoneNumber { get; set; }
        public string CompanyName { get; set; }
        public string AddressLine { get; set; }
        public string PostalCode { get; set; }
        public string CityName { get; set; }
        public string CountryCode { get; set; }
    }
}
