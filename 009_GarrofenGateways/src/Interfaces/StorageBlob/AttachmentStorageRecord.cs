using Newtonsoft.Json;

namespace Garrofen.Gateways.Interfaces.StorageBlob
{
    /// <summary>
    /// Where an attachment's content is kept in blob storage: the store (IUnitOfWork.StorageType), the gateway type,
    /// and the blob Path/Name. Bijlage.Stream holds it as JSON (GetStreamValue) in place of the content.
    /// </summary>
    public class AttachmentStorageRecord
    {
        public int Store { get; set; }
        public int Type { get; set; }
        public string Path { get; set; }
        public string Name { get; set; }

        [JsonIgnore]
        public string BlockName => Path + "/" + Name;

        public string GetStreamValue() => JsonConvert.SerializeObject(this);
    }
}
