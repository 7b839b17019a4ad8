namespace Cybele.Thinfinity
{
    /// <summary>A property of a remote JavaScript object, as the bridge hands it to a binding.</summary>
    public interface IJSProperty { }
}
