
/*
 * Lets shared code read and set an entity's integer key ID.
 */
namespace Garrofen.Data.Interfaces
{
    public interface IBusinessEntity
    {
        int ID { get; set; }
    }
}
