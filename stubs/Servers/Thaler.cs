// Stand-in for the Thaler registration-form service that the Talrora plug-in's "Export Thaler" (020 frmExportThaler)
// posts to (the setting PostUrlThaler, with the community number, user name and password in its query): the same
// service as ADW (ADW.cs), with accounts { oestat, username, password }.
namespace ServersStandIn
{
    public class Thaler : ADW
    {
        public override int Port => 19145;

        protected override string[] Login => new[] { "oestat", "username", "password" };
    }
}
