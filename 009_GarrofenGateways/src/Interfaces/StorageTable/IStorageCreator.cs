/*
 * Creates a named blob container, optionally public, or a table; returns a bool.
 */
namespace Garrofen.Gateways.Interfaces.StorageTable
{
    public interface IStorageCreator
    {
        bool CreateBlobStorage(string name, bool publicAccess);
        bool CreateTableStorage(string name);
    }
}
