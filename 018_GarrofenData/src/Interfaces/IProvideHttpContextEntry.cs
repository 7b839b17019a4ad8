
namespace Garrofen.Data.Interfaces
{
    /// <summary>Values of the current web request (headers/items) and of its session; empty when there is none.</summary>
    public interface IProvideHttpContextEntry
    {
        string GetContextValue(string key);
        string GetSessionValue(string key);
    }
}
