/*
 * Adds no members; it serializes with the inherited ItemDescription contract under its own type.
 */
namespace Garrofen.OTA.Classes.Definitions {
    using System.Runtime.Serialization;
    
    
    [DataContract()]
    public class ArrangementDescription : Garrofen.OTA.Classes.Definitions.ItemDescription {
    }
}
