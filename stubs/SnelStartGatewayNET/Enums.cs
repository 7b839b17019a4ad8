// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): the enumerations the callers name.
namespace SnelStartGatewayNET
{
    public enum enmGWayBtwID { Geen, Laag, Hoog, Overig }
    public enum enmGWayBtwType { Geen, Verkopen }
    public enum enmGWayRelatieSoort { Debiteur }
    public enum enmGWayFactuurSoort { Debiteur }
    public enum enmGWayGrootboekGroep { VerkoopFacturen, Memoriaal }
    public enum DatabaseType { Jet, SQLServer, Online }
}
