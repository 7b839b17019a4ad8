namespace Garrofen.Gateways.Interfaces.GarrofenServices
{
    /// <summary>
    /// A customer database as the services API hands it out; Password is encrypted.
    /// </summary>
    public class Database
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public string DisplayName { get; set; }
        public string Server { get; set; }
        public string Password { get; set; }
    }
}
