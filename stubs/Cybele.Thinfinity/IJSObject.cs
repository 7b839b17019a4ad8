namespace Cybele.Thinfinity
{
    /// <summary>A JavaScript object of the remote browser session, as the bridge hands it to a binding or callback.</summary>
    public interface IJSObject { }
}
