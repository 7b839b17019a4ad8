namespace DevExpress.Utils
{
    public class SerializableAppearanceObject : AppearanceObject
    {
        public override object Clone() { var a = new SerializableAppearanceObject(); a.Assign(this); return a; }
    }
}
