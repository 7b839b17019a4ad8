/*
 * Plain holder of an ID, name and email with no persistence attributes.
 */
namespace Garrofen.Data.Models
{
    public class ConnectedOwnerItem
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string Email { get; set; }
    }
}
