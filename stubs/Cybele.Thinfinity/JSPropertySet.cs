namespace Cybele.Thinfinity
{
    /// <summary>Handler a binding runs when the browser sets a property.</summary>
    public delegate void JSPropertySet(IJSObject Parent, IJSProperty Prop);
}
