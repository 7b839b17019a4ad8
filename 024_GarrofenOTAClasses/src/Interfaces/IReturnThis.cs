namespace Garrofen.OTA.Classes.Interfaces
{
    /// <summary>
    /// Marks an OTA request with the type of the response it is answered with.
    /// </summary>
    public interface IReturnThis<TResponse>
    {
    }
}
