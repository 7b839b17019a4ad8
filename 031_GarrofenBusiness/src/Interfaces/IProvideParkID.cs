/*
 * Declares a single method that returns a park id as an int.
 */
namespace Garrofen.Business.Interfaces
{
    public interface IProvideParkID
    {
        int GetParkID();
    }
}
