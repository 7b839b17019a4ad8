// Stand-in for SnelStartGatewayNET (SnelStart is an outside bookkeeping program): where an administration lives.
namespace SnelStartGatewayNET
{
    public class clsGWayLoginSettings
    {
        public string prpGWayDbSqlUserNameSet { get; set; }
        public string prpGWayDbSqlPasswordSet { get; set; }
        public string prpGWayAdmiUserNameSet { get; set; }
        public string prpGWayAdmiUserPasswordSet { get; set; }
        public string prpGWayDbAdministratieNaamSet { get; set; }
        public bool prpGWayDbTypeJetSet { get; set; }
        public string prpGWayDbJetFolderSet { get; set; }
        public string prpGWayDbSqlServerNameSet { get; set; }
        public int OnlineAdministrationIdGet { get; set; }

        public string prpGWayDbSqlUserNameGet => prpGWayDbSqlUserNameSet;
        public string prpGWayDbSqlPasswordGet => prpGWayDbSqlPasswordSet;
        public string prpGWayDbAdministratieNaamGet => prpGWayDbAdministratieNaamSet;
        public bool prpGWayDbTypeJetGet => prpGWayDbTypeJetSet;
        public string prpGWayDbJetFolderGet => prpGWayDbJetFolderSet;
        public string prpGWayDbSqlServerNameGet => prpGWayDbSqlServerNameSet;
        public DatabaseType DatabaseTypeGet => prpGWayDbTypeJetSet ? DatabaseType.Jet : OnlineAdministrationIdGet > 0 ? DatabaseType.Online : DatabaseType.SQLServer;
    }
}
