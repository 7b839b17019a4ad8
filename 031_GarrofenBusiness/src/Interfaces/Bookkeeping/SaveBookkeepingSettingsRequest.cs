/*
 * Messaging requests for bookkeeping settings: one carries settings to save, and the other names a
 * bookkeeping system and expects its BookkeepingSettings back.
 */
namespace Garrofen.Business.Interfaces.Bookkeeping
{
    using Garrofen.Interfaces.Bookkeeping;
    using Garrofen.Messaging.Interfaces;

    public class SaveBookkeepingSettingsRequest : IRequest
    {
        public BookkeepingSettings BookkeepingSettings { get; set; }
    }

    public class GetBookkeepingSettingsRequest : IRespondWith<BookkeepingSettings>
    {
        public string BookkeepingSystem { get; set; }
    }
}
