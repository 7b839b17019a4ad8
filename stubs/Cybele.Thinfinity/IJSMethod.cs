namespace Cybele.Thinfinity
{
    /// <summary>A method of a remote JavaScript object, as the bridge hands it to a callback.</summary>
    public interface IJSMethod { }
}
