using System;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>
    /// The request needs the caller's database opened before it is served.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class OpenDatabaseAttribute : Attribute
    {
    }
}
