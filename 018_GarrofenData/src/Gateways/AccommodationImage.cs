/*
 * Table row pairing an image checksum with the name of the blob holding it.
 */
using Microsoft.WindowsAzure.Storage.Table;

namespace Garrofen.Data.Gateways
{
    public class AccommodationImage : TableEntity
    {
        public int CheckSum { get; set; }

        public string BlobFileName { get; set; }
    }
}
