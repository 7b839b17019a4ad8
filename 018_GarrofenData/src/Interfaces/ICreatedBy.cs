
/*
 * Marks entities that carry a CreatedBy string shared code can set.
 */
namespace Garrofen.Data.Interfaces
{
    public interface ICreatedBy
    {
        string CreatedBy { get; set; }
    }
}
