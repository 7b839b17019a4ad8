namespace Garrofen.Business.Interfaces
{
    /// <summary>
    /// The Cubilis channel controller's own contract: DIContainerConfiguration registers the controller as an IProcessChannelManager; it adds no members of its own.
    /// </summary>
    public interface ICubilisController : IProcessChannelManager
    {
    }
}
