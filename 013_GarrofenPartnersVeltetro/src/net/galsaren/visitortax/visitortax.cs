namespace Garrofen.Partners.Veltetro.net.galsaren.visitortax {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://interface.galsaren.net/visitortax")]
    public partial class ServiceProviderVTBlocksType {
        
        private AssignedVTBlockType[] assignedVTBlockField;
        
        private string serviceProviderIDField;
        
        private string nameField;
        
        private string codeField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("AssignedVTBlock")]
        public AssignedVTBlockType[] AssignedVTBlock {
            get {
                return this.assignedVTBlockField;
            }
            set {
                this.assignedVTBlockField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ServiceProviderID {
            get {
                return this.serviceProviderIDField;
            }
            set {
                this.serviceProviderIDField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://interface.galsaren.net/visitortax")]
    public partial class ResponseType {
        
        private object itemField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("AssignedVTBlocks", typeof(ServiceProviderVTBlocksType))]
        [System.Xml.Serialization.XmlElementAttribute("AutoAssignedVTBlock", typeof(AutoAssignedVTBlockType))]
        [System.Xml.Serialization.XmlElementAttribute("ClosedPeriods", typeof(ClosedPeriodsType))]
        [System.Xml.Serialization.XmlElementAttribute("Communities", typeof(CommunityList))]
        [System.Xml.Serialization.XmlElementAttribute("ServiceProvider", typeof(ServiceProviderType))]
        [System.Xml.Serialization.XmlElementAttribute("ServiceProviders", typeof(VTServiceProviderList))]
        [System.Xml.Serialization.XmlElementAttribute("Settlements", typeof(SettlementSPList))]
        [System.Xml.Serialization.XmlElementAttribute("VTCategories", typeof(VTCategoryList))]
        [System.Xml.Serialization.XmlElementAttribute("VTCountries", typeof(VTCountryList))]
        [System.Xml.Serialization.XmlElementAttribute("VTInventories", typeof(VTInventoryList))]
        [System.Xml.Serialization.XmlElementAttribute("VTPrice", typeof(VTPriceType))]
        public object Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(VTFormXml))]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public abstract partial class BaseObject {
        
        private System.Guid idField;
        
        private string nameField;
        
        private string ownerField;
        
        private string loginIdField;
        
        private System.DateTime changeDateField;
        
        private System.DateTime createDateField;
        
        /// <remarks/>
        public System.Guid Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        /// <remarks/>
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        public string Owner {
            get {
                return this.ownerField;
            }
            set {
                this.ownerField = value;
            }
        }
        
        /// <remarks/>
        public string LoginId {
            get {
                return this.loginIdField;
            }
            set {
                this.loginIdField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime ChangeDate {
            get {
                return this.changeDateField;
            }
            set {
                this.changeDateField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime CreateDate {
            get {
                return this.createDateField;
            }
            set {
                this.createDateField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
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
        
        /// <remarks/>
        public System.Guid CompanyId {
            get {
                return this.companyIdField;
            }
            set {
                this.companyIdField = value;
            }
        }
        
        /// <remarks/>
        public System.Guid ReferenceId {
            get {
                return this.referenceIdField;
            }
            set {
                this.referenceIdField = value;
            }
        }
        
        /// <remarks/>
        public int CommunityNumber {
            get {
                return this.communityNumberField;
            }
            set {
                this.communityNumberField = value;
            }
        }
        
        /// <remarks/>
        public System.Guid CommunityId {
            get {
                return this.communityIdField;
            }
            set {
                this.communityIdField = value;
            }
        }
        
        /// <remarks/>
        public int SheetNumber {
            get {
                return this.sheetNumberField;
            }
            set {
                this.sheetNumberField = value;
            }
        }
        
        /// <remarks/>
        public System.Guid SheetId {
            get {
                return this.sheetIdField;
            }
            set {
                this.sheetIdField = value;
            }
        }
        
        /// <remarks/>
        public string MappingCode {
            get {
                return this.mappingCodeField;
            }
            set {
                this.mappingCodeField = value;
            }
        }
        
        /// <remarks/>
        public System.Guid ProviderID {
            get {
                return this.providerIDField;
            }
            set {
                this.providerIDField = value;
            }
        }
        
        /// <remarks/>
        public short Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public string Request {
            get {
                return this.requestField;
            }
            set {
                this.requestField = value;
            }
        }
        
        /// <remarks/>
        public string Response {
            get {
                return this.responseField;
            }
            set {
                this.responseField = value;
            }
        }
        
        /// <remarks/>
        public string ExCompanyName {
            get {
                return this.exCompanyNameField;
            }
            set {
                this.exCompanyNameField = value;
            }
        }
        
        /// <remarks/>
        public string ExCommunityName {
            get {
                return this.exCommunityNameField;
            }
            set {
                this.exCommunityNameField = value;
            }
        }
        
        /// <remarks/>
        public string ExProviderName {
            get {
                return this.exProviderNameField;
            }
            set {
                this.exProviderNameField = value;
            }
        }
        
        /// <remarks/>
        public string ExProviderCode {
            get {
                return this.exProviderCodeField;
            }
            set {
                this.exProviderCodeField = value;
            }
        }
        
        /// <remarks/>
        public ImportType ExImportErrorImportType {
            get {
                return this.exImportErrorImportTypeField;
            }
            set {
                this.exImportErrorImportTypeField = value;
            }
        }
        
        /// <remarks/>
        public short ExImportErrorYear {
            get {
                return this.exImportErrorYearField;
            }
            set {
                this.exImportErrorYearField = value;
            }
        }
    }
}
