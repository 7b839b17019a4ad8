using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml;
using System.Data.Entity.Core.Common;
using System.Data.Entity.Core.Metadata.Edm;

namespace SqlServerStandIn
{
    /// <summary>
    /// Connector/NET's provider manifest plus SQL Server's store type "rowversion", which the model's [Timestamp]/IsRowVersion
    /// properties name and MySql.Data.Entity lacks. The column itself becomes binary(8) kept by triggers (MariaDbProviderServices).
    /// Also SQL Server's store functions that the code calls through SqlFunctions ([DbFunction("SqlServer", NAME)]), in the
    /// forms it calls them; MySql.Data.Entity sends each as a call of the MariaDB function of Sql/Functions.sql.
    /// </summary>
    public class MariaDbProviderManifest : DbXmlEnabledProviderManifest
    {
        public const string RowVersion = "rowversion";
        readonly DbProviderManifest inner;

        public MariaDbProviderManifest(DbProviderManifest inner) : base(Xml(inner.NamespaceName))
        {
            this.inner = inner;
        }

        static XmlReader Xml(string ns)
        {
            return XmlReader.Create(new StringReader(
                "<ProviderManifest Namespace=\"" + ns + "\" xmlns=\"http://schemas.microsoft.com/ado/2006/04/edm/providermanifest\"><Types>" +
                "<Type Name=\"" + RowVersion + "\" PrimitiveTypeKind=\"Binary\"><FacetDescriptions>" +
                "<MaxLength DefaultValue=\"8\" Constant=\"true\" /><FixedLength DefaultValue=\"true\" Constant=\"true\" />" +
                "</FacetDescriptions></Type></Types></ProviderManifest>"));
        }

        public override ReadOnlyCollection<PrimitiveType> GetStoreTypes()
        {
            return inner.GetStoreTypes().Concat(base.GetStoreTypes()).ToList().AsReadOnly();
        }

        public override ReadOnlyCollection<FacetDescription> GetFacetDescriptions(EdmType edmType)
        {
            return edmType.Name == RowVersion ? base.GetFacetDescriptions(edmType) : inner.GetFacetDescriptions(edmType);
        }

        public override ReadOnlyCollection<EdmFunction> GetStoreFunctions()
        {
            return inner.GetStoreFunctions().Concat(SqlServerFunctions).ToList().AsReadOnly();
        }

        static readonly EdmFunction[] SqlServerFunctions =
        {
            SqlServerFunction("DATALENGTH", "DATALENGTH", PrimitiveTypeKind.Int32, PrimitiveTypeKind.Binary),
            SqlServerFunction("GETDATE", "GETDATE", PrimitiveTypeKind.DateTime),
            // MariaDB's own DATEDIFF(end, start) takes the name; a stored function of that name is only reached qualified.
            SqlServerFunction("DATEDIFF", "SQLSERVER_DATEDIFF", PrimitiveTypeKind.Int32, PrimitiveTypeKind.String, PrimitiveTypeKind.DateTime, PrimitiveTypeKind.DateTime),
        };

        static EdmFunction SqlServerFunction(string name, string storeName, PrimitiveTypeKind returns, params PrimitiveTypeKind[] arguments)
        {
            return EdmFunction.Create(name, "SqlServer", DataSpace.SSpace, new EdmFunctionPayload
            {
                StoreFunctionName = storeName,
                IsComposable = true,
                IsFromProviderManifest = true,
                ParameterTypeSemantics = ParameterTypeSemantics.AllowImplicitConversion,
                ReturnParameters = new[] { FunctionParameter.Create("ReturnValue", PrimitiveType.GetEdmPrimitiveType(returns), ParameterMode.ReturnValue) },
                Parameters = arguments.Select((a, i) => FunctionParameter.Create("arg" + i, PrimitiveType.GetEdmPrimitiveType(a), ParameterMode.In)).ToArray(),
            }, null);
        }

        public override TypeUsage GetEdmType(TypeUsage storeType)
        {
            return storeType.EdmType.Name == RowVersion
                ? TypeUsage.CreateBinaryTypeUsage(PrimitiveType.GetEdmPrimitiveType(PrimitiveTypeKind.Binary), true, 8)
                : inner.GetEdmType(storeType);
        }

        public override TypeUsage GetStoreType(TypeUsage edmType)
        {
            return inner.GetStoreType(edmType);
        }

        protected override XmlReader GetDbInformation(string informationType)
        {
            return inner.GetInformation(informationType);
        }

        /// <summary>As SQL Server's provider: LINQ's string.Contains/StartsWith/EndsWith of a variable become LIKE @p ESCAPE '~' with the
        /// pattern built from the value. Without it EF sends them as canonical functions, which MySql.Data.Entity 6.9 writes with the
        /// parameter's name inside the string literal (LIKE '%p__linq__0%'), so a search on a variable found nothing.</summary>
        public override bool SupportsEscapingLikeArgument(out char escapeCharacter)
        {
            escapeCharacter = '~';
            return true;
        }

        public override string EscapeLikeArgument(string argument)
        {
            return Regex.Replace(argument, "[~%_]", "~$0");
        }
    }
}
