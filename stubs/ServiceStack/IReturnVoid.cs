// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack
{
    public interface IReturnVoid : IReturn { }
}
