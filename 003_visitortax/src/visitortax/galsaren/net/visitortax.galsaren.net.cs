namespace visitortax.galsaren.net {
    using System;
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://interface.galsaren.net/visitortax")]
    public partial class ResponseType {
        
        private object itemField;
        
        [System.Xml.Serialization.XmlElementAttribute("AssignedVTBlocks", typeof(ServiceProviderVTBlocksType), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("AutoAssignedVTBlock", typeof(AutoAssignedVTBlockType), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("ClosedPeriods", typeof(ClosedPeriodsType), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Communities", typeof(CommunityList), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("ServiceProvider", typeof(ServiceProviderType), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("ServiceProviders", typeof(VTServiceProviderList), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("Settlements", typeof(SettlementSPList), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("VTCategories", typeof(VTCategoryList), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("VTCountries", typeof(VTCountryList), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("VTInventories", typeof(VTInventoryList), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("VTPrice", typeof(VTPriceType), Order=0)]
        public object Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(VTFormXml))]
    public abstract partial class BaseObject {
        
        private System.Guid idField;
        
        private string nameField;
        
        private string ownerField;
        
        private string loginIdField;
        
        private System.DateTime changeDateField;
        
        private System.DateTime createDateField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public System.Guid Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Owner {
            get {
                return this.ownerField;
            }
            set {
                this.ownerField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string LoginId {
            get {
                return this.loginIdField;
            }
            set {
                this.loginIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public System.DateTime ChangeDate {
            get {
                return this.changeDateField;
            }
            set {
                this.changeDateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public System.DateTime CreateDate {
            get {
                return this.createDateField;
            }
            set {
                this.createDateField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class VTFormXml : BaseObject {
        
        private System.Guid companyIdField;
        
        private System.Guid referenceIdField;
        
        private int communityNumberField;
        
        private System.Guid communityIdField;
        
        private int sheetNumberField;
        
        private System.Guid sheetIdField;
        
        private string mappingCodeField;
        
        private System.Guid providerIDField;
        
        private short statusField;
        
        private string requestField;
        
        private string responseField;
        
        private string exCompanyNameField;
        
        private string exCommunityNameField;
        
        private string exProviderNameField;
        
        private string exProviderCodeField;
        
        private ImportType exImportErrorImportTypeField;
        
        private short exImportErrorYearField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public System.Guid CompanyId {
            get {
                return this.companyIdField;
            }
            set {
                this.companyIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public System.Guid ReferenceId {
            get {
                return this.referenceIdField;
            }
            set {
                this.referenceIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public int CommunityNumber {
            get {
                return this.communityNumberField;
            }
            set {
                this.communityNumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public System.Guid CommunityId {
            get {
                return this.communityIdField;
            }
            set {
                this.communityIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public int SheetNumber {
            get {
                return this.sheetNumberField;
            }
            set {
                this.sheetNumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public System.Guid SheetId {
            get {
                return this.sheetIdField;
            }
            set {
                this.sheetIdField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string MappingCode {
            get {
                return this.mappingCodeField;
            }
            set {
                this.mappingCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public System.Guid ProviderID {
            get {
                return this.providerIDField;
            }
            set {
                this.providerIDField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public short Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string Request {
            get {
                return this.requestField;
            }
            set {
                this.requestField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string Response {
            get {
                return this.responseField;
            }
            set {
                this.responseField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string ExCompanyName {
            get {
                return this.exCompanyNameField;
            }
            set {
                this.exCompanyNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string ExCommunityName {
            get {
                return this.exCommunityNameField;
            }
            set {
                this.exCommunityNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string ExProviderName {
            get {
                return this.exProviderNameField;
            }
            set {
                this.exProviderNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string ExProviderCode {
            get {
                return this.exProviderCodeField;
            }
            set {
                this.exProviderCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
        public ImportType ExImportErrorImportType {
            get {
                return this.exImportErrorImportTypeField;
            }
            set {
                this.exImportErrorImportTypeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=16)]
        public short ExImportErrorYear {
            get {
                return this.exImportErrorYearField;
            }
            set {
                this.exImportErrorYearField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class landschl {
        
        private string lschlnrField;
        
        private ushort anzpersField;
        
        private int veltetroext_nightsField;

        private string landField;
        
        public landschl() {
            this.veltetroext_nightsField = 0;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string lschlnr {
            get {
                return this.lschlnrField;
            }
            set {
                this.lschlnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort anzpers {
            get {
                return this.anzpersField;
            }
            set {
                this.anzpersField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        [System.ComponentModel.DefaultValueAttribute(0)]
        public int veltetroext_nights {
            get {
                return this.veltetroext_nightsField;
            }
            set {
                this.veltetroext_nightsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string land {
            get {
                return this.landField;
            }
            set {
                this.landField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class gastart {
        
        private string gastart1Field;
        
        private ushort anzpersField;
        
        private int veltetroext_nightsField;
        
        public gastart() {
            this.veltetroext_nightsField = 0;
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("gastart")]
        public string gastart1 {
            get {
                return this.gastart1Field;
            }
            set {
                this.gastart1Field = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort anzpers {
            get {
                return this.anzpersField;
            }
            set {
                this.anzpersField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        [System.ComponentModel.DefaultValueAttribute(0)]
        public int veltetroext_nights {
            get {
                return this.veltetroext_nightsField;
            }
            set {
                this.veltetroext_nightsField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class gast {
        
        private ushort gastlfdnrField;
        
        private string gasttypField;
        
        private string gastkartenrField;
        
        private string gastkarteguidField;
        
        private string anredeField;
        
        private string titelField;
        
        private string vornameField;
        
        private string nameField;
        
        private string strasseField;
        
        private string strasse2Field;
        
        private string poboxField;
        
        private string nationField;
        
        private string plzField;
        
        private string ortField;
        
        private string ortzusatzField;
        
        private string gebdatumField;
        
        private string geschlechtField;
        
        private string reisedokumentField;
        
        private string reisedokumentartField;
        
        private string staatsangField;
        
        private string berufField;
        
        private string berufssparteField;
        
        private string emailField;
        
        private string telefonField;
        
        private string zusatztextField;
        
        private string motivField;
        
        private string hobbyField;
        
        private string gastartField;
        
        private string herkunftslandField;
        
        private System.DateTime ankunftField;
        
        private bool ankunftFieldSpecified;
        
        private string abreiseField;
        
        private int zustimmungkartenprodField;
        
        private bool zustimmungkartenprodFieldSpecified;
        
        private string ausweisnrField;
        
        private string herkunftsland_isoField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort gastlfdnr {
            get {
                return this.gastlfdnrField;
            }
            set {
                this.gastlfdnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gasttyp {
            get {
                return this.gasttypField;
            }
            set {
                this.gasttypField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gastkartenr {
            get {
                return this.gastkartenrField;
            }
            set {
                this.gastkartenrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gastkarteguid {
            get {
                return this.gastkarteguidField;
            }
            set {
                this.gastkarteguidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string anrede {
            get {
                return this.anredeField;
            }
            set {
                this.anredeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string titel {
            get {
                return this.titelField;
            }
            set {
                this.titelField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string vorname {
            get {
                return this.vornameField;
            }
            set {
                this.vornameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string strasse {
            get {
                return this.strasseField;
            }
            set {
                this.strasseField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string strasse2 {
            get {
                return this.strasse2Field;
            }
            set {
                this.strasse2Field = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string pobox {
            get {
                return this.poboxField;
            }
            set {
                this.poboxField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string nation {
            get {
                return this.nationField;
            }
            set {
                this.nationField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string plz {
            get {
                return this.plzField;
            }
            set {
                this.plzField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ort {
            get {
                return this.ortField;
            }
            set {
                this.ortField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ortzusatz {
            get {
                return this.ortzusatzField;
            }
            set {
                this.ortzusatzField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gebdatum {
            get {
                return this.gebdatumField;
            }
            set {
                this.gebdatumField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string geschlecht {
            get {
                return this.geschlechtField;
            }
            set {
                this.geschlechtField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string reisedokument {
            get {
                return this.reisedokumentField;
            }
            set {
                this.reisedokumentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string reisedokumentart {
            get {
                return this.reisedokumentartField;
            }
            set {
                this.reisedokumentartField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string staatsang {
            get {
                return this.staatsangField;
            }
            set {
                this.staatsangField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string beruf {
            get {
                return this.berufField;
            }
            set {
                this.berufField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string berufssparte {
            get {
                return this.berufssparteField;
            }
            set {
                this.berufssparteField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string email {
            get {
                return this.emailField;
            }
            set {
                this.emailField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string telefon {
            get {
                return this.telefonField;
            }
            set {
                this.telefonField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string zusatztext {
            get {
                return this.zusatztextField;
            }
            set {
                this.zusatztextField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string motiv {
            get {
                return this.motivField;
            }
            set {
                this.motivField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string hobby {
            get {
                return this.hobbyField;
            }
            set {
                this.hobbyField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gastart {
            get {
                return this.gastartField;
            }
            set {
                this.gastartField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string herkunftsland {
            get {
                return this.herkunftslandField;
            }
            set {
                this.herkunftslandField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime ankunft {
            get {
                return this.ankunftField;
            }
            set {
                this.ankunftField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ankunftSpecified {
            get {
                return this.ankunftFieldSpecified;
            }
            set {
                this.ankunftFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string abreise {
            get {
                return this.abreiseField;
            }
            set {
                this.abreiseField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int zustimmungkartenprod {
            get {
                return this.zustimmungkartenprodField;
            }
            set {
                this.zustimmungkartenprodField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool zustimmungkartenprodSpecified {
            get {
                return this.zustimmungkartenprodFieldSpecified;
            }
            set {
                this.zustimmungkartenprodFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ausweisnr {
            get {
                return this.ausweisnrField;
            }
            set {
                this.ausweisnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string herkunftsland_iso {
            get {
                return this.herkunftsland_isoField;
            }
            set {
                this.herkunftsland_isoField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://veltetro.com/visitorregistration")]
    public partial class answerWarnung {
        
        private string textField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string text {
            get {
                return this.textField;
            }
            set {
                this.textField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeinde {
        
        private gemeindeBetrieb[] betriebField;
        
        private string gguidField;
        
        private string oestatField;
        
        private decimal versionField;
        
        private string sourceField;
        
        private string veltetroext_mcnummerField;
        
        [System.Xml.Serialization.XmlElementAttribute("betrieb", Order=0)]
        public gemeindeBetrieb[] betrieb {
            get {
                return this.betriebField;
            }
            set {
                this.betriebField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gguid {
            get {
                return this.gguidField;
            }
            set {
                this.gguidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string oestat {
            get {
                return this.oestatField;
            }
            set {
                this.oestatField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public decimal version {
            get {
                return this.versionField;
            }
            set {
                this.versionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="integer")]
        public string source {
            get {
                return this.sourceField;
            }
            set {
                this.sourceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string veltetroext_mcnummer {
            get {
                return this.veltetroext_mcnummerField;
            }
            set {
                this.veltetroext_mcnummerField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetrieb {
        
        private gemeindeBetriebMeldeblatt[] meldeblattField;
        
        private ArrayOfGemeindeBetriebNummernblockNummernblock[] nummernblocklistField;
        
        private gemeindeBetriebGastartlist gastartlistField;
        
        private gemeindeBetriebCard cardField;
        
        private gemeindeBetriebWebclient webclientField;
        
        private gemeindeBetriebPrecheckin precheckinField;
        
        private gemeindeBetriebSelfcheckin selfcheckinField;
        
        private string betriebnrField;
        
        private string betriebnr_alphaField;
        
        private int uvmnrField;
        
        private bool uvmnrFieldSpecified;
        
        private string veltetroext_objectcodeField;
        
        private string oestat_normField;
        
        private string veltetroext_idField;
        
        private int mcnummerField;
        
        private bool mcnummerFieldSpecified;
        
        private int voranmeldungField;
        
        private bool voranmeldungFieldSpecified;
        
        private string nameField;
        
        private string ortField;
        
        private string plzField;
        
        private string strasseField;
        
        [System.Xml.Serialization.XmlElementAttribute("meldeblatt", Order=0)]
        public gemeindeBetriebMeldeblatt[] meldeblatt {
            get {
                return this.meldeblattField;
            }
            set {
                this.meldeblattField = value;
            }
        }

        [System.Xml.Serialization.XmlArrayAttribute(Order=1)]
        [System.Xml.Serialization.XmlArrayItemAttribute("nummernblock", IsNullable=false)]
        public ArrayOfGemeindeBetriebNummernblockNummernblock[] nummernblocklist {
            get {
                return this.nummernblocklistField;
            }
            set {
                this.nummernblocklistField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public gemeindeBetriebGastartlist gastartlist {
            get {
                return this.gastartlistField;
            }
            set {
                this.gastartlistField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public gemeindeBetriebCard card {
            get {
                return this.cardField;
            }
            set {
                this.cardField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public gemeindeBetriebWebclient webclient {
            get {
                return this.webclientField;
            }
            set {
                this.webclientField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public gemeindeBetriebPrecheckin precheckin {
            get {
                return this.precheckinField;
            }
            set {
                this.precheckinField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public gemeindeBetriebSelfcheckin selfcheckin {
            get {
                return this.selfcheckinField;
            }
            set {
                this.selfcheckinField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string betriebnr {
            get {
                return this.betriebnrField;
            }
            set {
                this.betriebnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string betriebnr_alpha {
            get {
                return this.betriebnr_alphaField;
            }
            set {
                this.betriebnr_alphaField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int uvmnr {
            get {
                return this.uvmnrField;
            }
            set {
                this.uvmnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool uvmnrSpecified {
            get {
                return this.uvmnrFieldSpecified;
            }
            set {
                this.uvmnrFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string veltetroext_objectcode {
            get {
                return this.veltetroext_objectcodeField;
            }
            set {
                this.veltetroext_objectcodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string oestat_norm {
            get {
                return this.oestat_normField;
            }
            set {
                this.oestat_normField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string veltetroext_id {
            get {
                return this.veltetroext_idField;
            }
            set {
                this.veltetroext_idField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mcnummer {
            get {
                return this.mcnummerField;
            }
            set {
                this.mcnummerField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mcnummerSpecified {
            get {
                return this.mcnummerFieldSpecified;
            }
            set {
                this.mcnummerFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int voranmeldung {
            get {
                return this.voranmeldungField;
            }
            set {
                this.voranmeldungField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool voranmeldungSpecified {
            get {
                return this.voranmeldungFieldSpecified;
            }
            set {
                this.voranmeldungFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ort {
            get {
                return this.ortField;
            }
            set {
                this.ortField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string plz {
            get {
                return this.plzField;
            }
            set {
                this.plzField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string strasse {
            get {
                return this.strasseField;
            }
            set {
                this.strasseField = value;
            }
        }
    }
}
