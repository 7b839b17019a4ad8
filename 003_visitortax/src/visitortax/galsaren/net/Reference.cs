namespace visitortax.galsaren.net {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetriebMeldeblatt {
        
        private object[] itemsField;
        
        private int mblattnrField;
        
        private bool mblattnrFieldSpecified;
        
        private int mblattrefnrField;
        
        private bool mblattrefnrFieldSpecified;
        
        private string bearbeiterField;
        
        private string bemerkungField;
        
        private int aufenthalteField;
        
        private bool aufenthalteFieldSpecified;
        
        private string zahlungsartField;
        
        private System.DateTime ankunftField;
        
        private string abreiseField;
        
        private string abgeplantField;
        
        private short reisegruppeField;
        
        private string undef1Field;
        
        private string undef2Field;
        
        private string undef3Field;
        
        private string errornumberField;
        
        private string errormsgField;
        
        private System.DateTime timestampField;
        
        private bool timestampFieldSpecified;
        
        private short stornoField;
        
        private bool stornoFieldSpecified;
        
        private string mguidField;
        
        private string guidField;
        
        private int abgereistField;
        
        private bool abgereistFieldSpecified;
        
        private string reservierungField;
        
        private int kontaktverfolgungField;
        
        private SignaturEnum[] signaturField;
        
        private string kfzField;

        public gemeindeBetriebMeldeblatt() {
            this.kontaktverfolgungField = 0;
        }

        [System.Xml.Serialization.XmlElementAttribute("anreisetyp", typeof(anreisetyp), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("aufenthaltsmotiv", typeof(aufenthaltsmotiv), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("gast", typeof(gast), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("gastart", typeof(gastart), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("hobby", typeof(hobby), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("landschl", typeof(landschl), Order=0)]
        [System.Xml.Serialization.XmlElementAttribute("resonanz", typeof(resonanz), Order=0)]
        public object[] Items {
            get {
                return this.itemsField;
            }
            set {
                this.itemsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mblattnr {
            get {
                return this.mblattnrField;
            }
            set {
                this.mblattnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mblattnrSpecified {
            get {
                return this.mblattnrFieldSpecified;
            }
            set {
                this.mblattnrFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mblattrefnr {
            get {
                return this.mblattrefnrField;
            }
            set {
                this.mblattrefnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mblattrefnrSpecified {
            get {
                return this.mblattrefnrFieldSpecified;
            }
            set {
                this.mblattrefnrFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string bearbeiter {
            get {
                return this.bearbeiterField;
            }
            set {
                this.bearbeiterField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string bemerkung {
            get {
                return this.bemerkungField;
            }
            set {
                this.bemerkungField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int aufenthalte {
            get {
                return this.aufenthalteField;
            }
            set {
                this.aufenthalteField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool aufenthalteSpecified {
            get {
                return this.aufenthalteFieldSpecified;
            }
            set {
                this.aufenthalteFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string zahlungsart {
            get {
                return this.zahlungsartField;
            }
            set {
                this.zahlungsartField = value;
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
        public string abgeplant {
            get {
                return this.abgeplantField;
            }
            set {
                this.abgeplantField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public short reisegruppe {
            get {
                return this.reisegruppeField;
            }
            set {
                this.reisegruppeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string undef1 {
            get {
                return this.undef1Field;
            }
            set {
                this.undef1Field = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string undef2 {
            get {
                return this.undef2Field;
            }
            set {
                this.undef2Field = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string undef3 {
            get {
                return this.undef3Field;
            }
            set {
                this.undef3Field = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="integer")]
        public string errornumber {
            get {
                return this.errornumberField;
            }
            set {
                this.errornumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string errormsg {
            get {
                return this.errormsgField;
            }
            set {
                this.errormsgField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public System.DateTime timestamp {
            get {
                return this.timestampField;
            }
            set {
                this.timestampField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool timestampSpecified {
            get {
                return this.timestampFieldSpecified;
            }
            set {
                this.timestampFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public short storno {
            get {
                return this.stornoField;
            }
            set {
                this.stornoField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool stornoSpecified {
            get {
                return this.stornoFieldSpecified;
            }
            set {
                this.stornoFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string mguid {
            get {
                return this.mguidField;
            }
            set {
                this.mguidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int abgereist {
            get {
                return this.abgereistField;
            }
            set {
                this.abgereistField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool abgereistSpecified {
            get {
                return this.abgereistFieldSpecified;
            }
            set {
                this.abgereistFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string reservierung {
            get {
                return this.reservierungField;
            }
            set {
                this.reservierungField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        [System.ComponentModel.DefaultValueAttribute(0)]
        public int kontaktverfolgung {
            get {
                return this.kontaktverfolgungField;
            }
            set {
                this.kontaktverfolgungField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public SignaturEnum[] signatur {
            get {
                return this.signaturField;
            }
            set {
                this.signaturField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string kfz {
            get {
                return this.kfzField;
            }
            set {
                this.kfzField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class ArrayOfGemeindeBetriebNummernblockNummernblock {
        
        private int nrjahrField;
        
        private int nrvonField;
        
        private int nrbisField;
        
        private int nextnrField;
        
        private bool nextnrFieldSpecified;
        
        private int statusField;
        
        private string typField;
        
        public ArrayOfGemeindeBetriebNummernblockNummernblock() {
            this.typField = "HOTELPROGRAMM";
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int nrjahr {
            get {
                return this.nrjahrField;
            }
            set {
                this.nrjahrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int nrvon {
            get {
                return this.nrvonField;
            }
            set {
                this.nrvonField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int nrbis {
            get {
                return this.nrbisField;
            }
            set {
                this.nrbisField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int nextnr {
            get {
                return this.nextnrField;
            }
            set {
                this.nextnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool nextnrSpecified {
            get {
                return this.nextnrFieldSpecified;
            }
            set {
                this.nextnrFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        [System.ComponentModel.DefaultValueAttribute("HOTELPROGRAMM")]
        public string typ {
            get {
                return this.typField;
            }
            set {
                this.typField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetriebGastartlist {
        
        private gemeindeBetriebGastartlistGastart[] gastartField;
        
        private bool alterTaggenauField;
        
        [System.Xml.Serialization.XmlElementAttribute("gastart", Order=0)]
        public gemeindeBetriebGastartlistGastart[] gastart {
            get {
                return this.gastartField;
            }
            set {
                this.gastartField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public bool AlterTaggenau {
            get {
                return this.alterTaggenauField;
            }
            set {
                this.alterTaggenauField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetriebCard {
        
        private string linkField;
        
        private string mandantField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string link {
            get {
                return this.linkField;
            }
            set {
                this.linkField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string mandant {
            get {
                return this.mandantField;
            }
            set {
                this.mandantField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetriebWebclient {
        
        private string linkField;
        
        private string dBCodeField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string link {
            get {
                return this.linkField;
            }
            set {
                this.linkField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string DBCode {
            get {
                return this.dBCodeField;
            }
            set {
                this.dBCodeField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class answer1 {
        
        private answerError1[] errorField;
        
        private answerWarnung1 warnungField;
        
        [System.Xml.Serialization.XmlElementAttribute("error", Order=0)]
        public answerError1[] error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public answerWarnung1 warnung {
            get {
                return this.warnungField;
            }
            set {
                this.warnungField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class answerError1 {
        
        private string betriebnrField;
        
        private int codeField;
        
        private string guidField;
        
        private int lfdnrField;
        
        private bool lfdnrFieldSpecified;
        
        private int mblattnrField;
        
        private int oestatField;
        
        private string textField;
        
        private string uvmnrField;
        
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
        public int code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int lfdnr {
            get {
                return this.lfdnrField;
            }
            set {
                this.lfdnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool lfdnrSpecified {
            get {
                return this.lfdnrFieldSpecified;
            }
            set {
                this.lfdnrFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mblattnr {
            get {
                return this.mblattnrField;
            }
            set {
                this.mblattnrField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int oestat {
            get {
                return this.oestatField;
            }
            set {
                this.oestatField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string text {
            get {
                return this.textField;
            }
            set {
                this.textField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string uvmnr {
            get {
                return this.uvmnrField;
            }
            set {
                this.uvmnrField = value;
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ImportPMSRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=0)]
        public gemeinde gemeinde;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=1)]
        public string companyCode;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=2)]
        public bool forceImportSettled;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=3)]
        public bool forceImportCancelled;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=4)]
        public string loginID;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=5)]
        public string source;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=6)]
        public VTFormXml vtFormXml;
        
        public ImportPMSRequest() {
        }
        
        public ImportPMSRequest(gemeinde gemeinde, string companyCode, bool forceImportSettled, bool forceImportCancelled, string loginID, string source, VTFormXml vtFormXml) {
            this.gemeinde = gemeinde;
            this.companyCode = companyCode;
            this.forceImportSettled = forceImportSettled;
            this.forceImportCancelled = forceImportCancelled;
            this.loginID = loginID;
            this.source = source;
            this.vtFormXml = vtFormXml;
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://interface.galsaren.net/visitortax")]
    public partial class PMSAutoAssignVTBlockResult {
        
        private ResponseType[] resultField;
        
        private int statusField;
        
        private string messageField;
        
        [System.Xml.Serialization.XmlElementAttribute("Result", Order=0)]
        public ResponseType[] Result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Message {
            get {
                return this.messageField;
            }
            set {
                this.messageField = value;
            }
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="PMSAutoAssignVTBlock", WrapperNamespace="http://veltetro.com/visitorregistration", IsWrapped=true)]
    public partial class PMSAutoAssignVTBlockRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://veltetro.com/visitorregistration", Order=0)]
        public string companyCode;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://veltetro.com/visitorregistration", Order=1)]
        public string betriebnr;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://veltetro.com/visitorregistration", Order=2)]
        public int oestat;
        
        public PMSAutoAssignVTBlockRequest() {
        }
        
        public PMSAutoAssignVTBlockRequest(string companyCode, string betriebnr, int oestat) {
            this.companyCode = companyCode;
            this.betriebnr = betriebnr;
            this.oestat = oestat;
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="PMSAutoAssignVTBlockResponse", WrapperNamespace="http://veltetro.com/visitorregistration", IsWrapped=true)]
    public partial class PMSAutoAssignVTBlockResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://interface.galsaren.net/visitortax", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute(Namespace="http://interface.galsaren.net/visitortax")]
        public PMSAutoAssignVTBlockResult PMSAutoAssignVTBlockResult;
        
        public PMSAutoAssignVTBlockResponse() {
        }
        
        public PMSAutoAssignVTBlockResponse(PMSAutoAssignVTBlockResult PMSAutoAssignVTBlockResult) {
            this.PMSAutoAssignVTBlockResult = PMSAutoAssignVTBlockResult;
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class GetVTInfoResult {
        
        private GetVTInfoResultBetrieb[] betriebField;
        
        private string gguidField;
        
        private string oestatField;
        
        private decimal versionField;
        
        private string sourceField;
        
        private string veltetroext_mcnummerField;
        
        [System.Xml.Serialization.XmlElementAttribute("betrieb", Order=0)]
        public GetVTInfoResultBetrieb[] betrieb {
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
    public partial class GetVTInfoResultBetrieb {
        
        private GetVTInfoResultBetriebMeldeblatt[] meldeblattField;
        
        private ArrayOfGemeindeBetriebNummernblockNummernblock[] nummernblocklistField;
        
        private GetVTInfoResultBetriebGastartlist gastartlistField;
        
        private GetVTInfoResultBetriebCard cardField;
        
        private GetVTInfoResultBetriebWebclient webclientField;
        
        private GetVTInfoResultBetriebPrecheckin precheckinField;
        
        private GetVTInfoResultBetriebSelfcheckin selfcheckinField;
        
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
        public GetVTInfoResultBetriebMeldeblatt[] meldeblatt {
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
        public GetVTInfoResultBetriebGastartlist gastartlist {
            get {
                return this.gastartlistField;
            }
            set {
                this.gastartlistField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public GetVTInfoResultBetriebCard card {
            get {
                return this.cardField;
            }
            set {
                this.cardField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public GetVTInfoResultBetriebWebclient webclient {
            get {
                return this.webclientField;
            }
            set {
                this.webclientField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public GetVTInfoResultBetriebPrecheckin precheckin {
            get {
                return this.precheckinField;
            }
            set {
                this.precheckinField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public GetVTInfoResultBetriebSelfcheckin selfcheckin {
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
