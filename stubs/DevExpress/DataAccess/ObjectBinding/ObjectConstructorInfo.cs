namespace DevExpress.DataAccess.ObjectBinding
{
    // Which constructor an object data source calls (the parameterless one here).
    public class ObjectConstructorInfo
    {
        public string FriendlyName { get; set; }
    }
}
