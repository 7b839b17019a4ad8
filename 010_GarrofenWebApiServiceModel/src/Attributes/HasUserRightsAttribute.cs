using System;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>
    /// The request is served only to a user who holds all of the named rights.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class HasUserRightsAttribute : Attribute
    {
        public HasUserRightsAttribute(params string[] rights)
        {
            Rights = rights;
        }

        public string[] Rights { get; }
    }
}
