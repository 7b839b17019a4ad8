namespace Cybele.Thinfinity
{
    /// <summary>Handler a callback runs when the browser calls a method.</summary>
    public delegate void JSMethodCallback(IJSObject Parent, IJSMethod Method);
}
