namespace Garrofen.Data.Interfaces
{
    /// <summary>
    /// Where a database's attachment content is kept: in its rows (Bijlage.Bestand) or in blob storage (Bijlage.Stream).
    /// </summary>
    public enum StorageType
    {
        Database = 0,
        BlobStorage = 1
    }
}
