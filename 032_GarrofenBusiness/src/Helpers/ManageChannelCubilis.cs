/*
 * Channel-manager variant that adds nothing of its own; it passes its dependencies to
 * ManageChannelManagerBase and uses all its behaviour.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;

namespace Garrofen.Business.Helpers
{
    public class ManageChannelCubilis: ManageChannelManagerBase, IManageChannelManager
    {
        public ManageChannelCubilis(IUnitOfWork unitOfWork, IChannelHelper channelHelper, ISettingsController settings): base(unitOfWork, channelHelper, settings)
        {
        }
    }
}
