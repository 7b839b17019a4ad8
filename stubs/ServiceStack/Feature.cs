// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;

namespace ServiceStack
{
    [Flags]
    public enum Feature { None = 0, Metadata = 1, Soap = 2, Json = 4, Xml = 8 }
}
