using System;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>
    /// The request is served only to an administrator.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class UserIsAdminAttribute : Attribute
    {
    }
}
