using Garrofen.Bookkeeping.Models;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Interfaces.Bookkeeping;

/// <summary>
/// An Factory class for new ConnectionClientInstances
/// </summary>
public interface IConnectionClientFactory
{
    /// <summary>
    /// Creates a client for communication with the requested bookkeeping system
    /// </summary>
    /// <param name="bookkeepingSoftware">The bookkeeping software</param>
    /// <returns>a <see cref="IConnectionClient"></see> ConnectionClient with the required tokens and information fetched from corresponding services</returns>
    IConnectionClient Create(BookkeepingSoftware bookkeepingSoftware);
}
