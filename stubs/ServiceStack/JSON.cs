// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack
{
    /// <summary>JavaScript-style JSON helpers.</summary>
    public static class JSON
    {
        /// <summary>The value as JSON text, through the served ServiceStack.Text serializer.</summary>
        public static string stringify(object value) => ServiceStack.Text.JsonSerializer.SerializeToString(value);
    }
}
