using System;

namespace Garrofen.Data.Interfaces
{
    /// <summary>Change time that UnitOfWork stamps on every save (one server time per save).</summary>
    public interface IDatumtijdLaatstGewijzigd
    {
        DateTime? DatumtijdLaatstGewijzigd { get; set; }
    }
}
