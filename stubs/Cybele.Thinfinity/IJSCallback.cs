namespace Cybele.Thinfinity
{
    /// <summary>Called by the bridge when the browser calls a bound method.</summary>
    public interface IJSCallback
    {
        void Callback(IJSObject Parent, IJSMethod Method);
    }
}
