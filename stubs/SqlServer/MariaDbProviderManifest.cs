using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Xml;
using System.Data.Entity.Core.Common;
using System.Data.Entity.Core.Metadata.Edm;

namespace SqlServerStandIn
{
    /// <summary>
    /// Connector/NET's provider manifest plus SQL Server's store type "rowversion", which the model's [Timestamp]/IsRowVersion
    /// properties name and MySql.Data.Entity lacks. The column itself becomes binary(8) kept by triggers (MariaDbProviderServices).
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
            return inner.GetStoreFunctions();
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

        public override bool SupportsEscapingLikeArgument(out char escapeCharacter)
        {
            return inner.SupportsEscapingLikeArgument(out escapeCharacter);
        }

        public override string EscapeLikeArgument(string argument)
        {
            return inner.EscapeLikeArgument(argument);
        }
    }
}
