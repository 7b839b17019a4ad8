using Garrofen.Models.Commands;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.ChannelmanagerCommand;

/// <summary>
/// Interface voor de command handler cho channelmanager commands
/// </summary>
public interface IHandleChannelmanagerCommand
{
    /// <summary>
    /// Takes either one id or an array of ids, so a batch can be handled in one call.
    /// </summary>
    Task Handle(int id);

    Task Handle(int[] ids);
}

public interface IHandleOtaUpdateCommand
{
    /// <summary>
    /// The updatetype string is passed through as given, with no enum restricting its values.
    /// </summary>
    Task Handle(int id, string updatetype);
}
