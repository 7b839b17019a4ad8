namespace Cybele.Thinfinity
{
    /// <summary>Called by the bridge when the browser sets a bound property.</summary>
    public interface IJSBinding
    {
        void Set(IJSObject Parent, IJSProperty Prop);
    }
}
