using System;

namespace Garrofen.Data.Interfaces
{
    /// <summary>Soft delete: null while the row is live, else the time it was deleted.</summary>
    public interface IIsDeleted
    {
        DateTime? IsDeleted { get; set; }
    }
}
