using Garrofen.Bookkeeping.Models;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

/// <summary>
/// A client for communication with a connected bookkeeping system
/// </summary>
public interface IConnectionClient
{
    /// <summary>
    /// Refresh the access token of the connected bookkeeping software
    /// </summary>
    /// <param name="synchronizationContext">the synchronization context containing the refreshToken</param>
    /// <returns>A <see cref="SynchronizationContext"></see> containing new token properties</returns>
    Task<SynchronizationContext> RefreshAccessTokenAsync(SynchronizationContext synchronizationContext);

    /// <summary>
    /// Refresh the access en refresh token of the connected bookkeeping software
    /// </summary>
    /// <param name="synchronizationContext">the synchronization context containing the refresh and access token</param>
    /// <returns>A <see cref="SynchronizationContext"></see> containing new token properties</returns>
    Task<SynchronizationContext> RefreshTokensAsync(SynchronizationContext synchronizationContext);

    /// <summary>
    /// Validates if the provided token is valid for the connected bookkeeping software
    /// </summary>
    /// <param name="token">The token</param>
    /// <returns>A <see cref="SynchronizationContext"></see> detailing on token properties</returns>
    Task<SynchronizationContext> ValidateTokenAsync(string token);

    /// <summary>
    /// Gets the synchronization context for the client
    /// </summary>
    /// <returns>The <see cref="SynchronizationContext"></see> of the client</returns>
    Task<SynchronizationContext> GetSynchronizationContextAsync();
    /// <summary>
    /// Saves the synchronization context for the client
    /// </summary>
    /// <param name="synchronizationContext">the synchronization context to save</param>
    Task SaveSynchronizationContextAsync(SynchronizationContext synchronizationContext);
}
