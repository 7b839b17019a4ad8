namespace Garrofen.Partners.Veltetro.net.galsaren.visitortax {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class resonanz {
        
        private string resonanz1Field;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("resonanz")]
        public string resonanz1 {
            get {
                return this.resonanz1Field;
            }
            set {
                this.resonanz1Field = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class landschl {
        
        private string lschlnrField;
        
        private ushort anzpersField;
        
        private int veltetroext_nightsField;
        
        private string landField;
        
        public landschl() {
            this.veltetroext_nightsField = 0;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string lschlnr {
            get {
                return this.lschlnrField;
            }
            set {
                this.lschlnrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort anzpers {
            get {
                return this.anzpersField;
            }
            set {
                this.anzpersField = value;
            }
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class hobby {
        
        private string hobby1Field;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("hobby")]
        public string hobby1 {
            get {
                return this.hobby1Field;
            }
            set {
                this.hobby1Field = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class gastart {
        
        private string gastart1Field;
        
        private ushort anzpersField;
        
        private int veltetroext_nightsField;
        
        public gastart() {
            this.veltetroext_nightsField = 0;
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("gastart")]
        public string gastart1 {
            get {
                return this.gastart1Field;
            }
            set {
                this.gastart1Field = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort anzpers {
            get {
                return this.anzpersField;
            }
            set {
                this.anzpersField = value;
            }
        }
        
        /// <remarks/>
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort gastlfdnr {
            get {
                return this.gastlfdnrField;
            }
            set {
                this.gastlfdnrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gasttyp {
            get {
                return this.gasttypField;
            }
            set {
                this.gasttypField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gastkartenr {
            get {
                return this.gastkartenrField;
            }
            set {
                this.gastkartenrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gastkarteguid {
            get {
                return this.gastkarteguidField;
            }
            set {
                this.gastkarteguidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string anrede {
            get {
                return this.anredeField;
            }
            set {
                this.anredeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string titel {
            get {
                return this.titelField;
            }
            set {
                this.titelField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string vorname {
            get {
                return this.vornameField;
            }
            set {
                this.vornameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string strasse {
            get {
                return this.strasseField;
            }
            set {
                this.strasseField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string strasse2 {
            get {
                return this.strasse2Field;
            }
            set {
                this.strasse2Field = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string pobox {
            get {
                return this.poboxField;
            }
            set {
                this.poboxField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string nation {
            get {
                return this.nationField;
            }
            set {
                this.nationField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string plz {
            get {
                return this.plzField;
            }
            set {
                this.plzField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ort {
            get {
                return this.ortField;
            }
            set {
                this.ortField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ortzusatz {
            get {
                return this.ortzusatzField;
            }
            set {
                this.ortzusatzField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gebdatum {
            get {
                return this.gebdatumField;
            }
            set {
                this.gebdatumField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string geschlecht {
            get {
                return this.geschlechtField;
            }
            set {
                this.geschlechtField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string reisedokument {
            get {
                return this.reisedokumentField;
            }
            set {
                this.reisedokumentField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string reisedokumentart {
            get {
                return this.reisedokumentartField;
            }
            set {
                this.reisedokumentartField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string staatsang {
            get {
                return this.staatsangField;
            }
            set {
                this.staatsangField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string beruf {
            get {
                return this.berufField;
            }
            set {
                this.berufField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string berufssparte {
            get {
                return this.berufssparteField;
            }
            set {
                this.berufssparteField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string email {
            get {
                return this.emailField;
            }
            set {
                this.emailField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string telefon {
            get {
                return this.telefonField;
            }
            set {
                this.telefonField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string zusatztext {
            get {
                return this.zusatztextField;
            }
            set {
                this.zusatztextField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string motiv {
            get {
                return this.motivField;
            }
            set {
                this.motivField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string hobby {
            get {
                return this.hobbyField;
            }
            set {
                this.hobbyField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gastart {
            get {
                return this.gastartField;
            }
            set {
                this.gastartField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string herkunftsland {
            get {
                return this.herkunftslandField;
            }
            set {
                this.herkunftslandField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime ankunft {
            get {
                return this.ankunftField;
            }
            set {
                this.ankunftField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ankunftSpecified {
            get {
                return this.ankunftFieldSpecified;
            }
            set {
                this.ankunftFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string abreise {
            get {
                return this.abreiseField;
            }
            set {
                this.abreiseField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int zustimmungkartenprod {
            get {
                return this.zustimmungkartenprodField;
            }
            set {
                this.zustimmungkartenprodField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool zustimmungkartenprodSpecified {
            get {
                return this.zustimmungkartenprodFieldSpecified;
            }
            set {
                this.zustimmungkartenprodFieldSpecified = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class aufenthaltsmotiv {
        
        private string motivField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string motiv {
            get {
                return this.motivField;
            }
            set {
                this.motivField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://veltetro.com/visitorregistration")]
    public partial class answerWarnung {
        
        private string textField;
        
        /// <remarks/>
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeinde {
        
        private System.Collections.Generic.List<gemeindeBetrieb> betriebField;
        
        private string gguidField;
        
        private string oestatField;
        
        private decimal versionField;
        
        private string sourceField;
        
        private string veltetroext_mcnummerField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("betrieb")]
        public System.Collections.Generic.List<gemeindeBetrieb> betrieb {
            get {
                return this.betriebField;
            }
            set {
                this.betriebField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string gguid {
            get {
                return this.gguidField;
            }
            set {
                this.gguidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string oestat {
            get {
                return this.oestatField;
            }
            set {
                this.oestatField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public decimal version {
            get {
                return this.versionField;
            }
            set {
                this.versionField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="integer")]
        public string source {
            get {
                return this.sourceField;
            }
            set {
                this.sourceField = value;
            }
        }
        
        /// <remarks/>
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetrieb {
        
        private gemeindeBetriebMeldeblatt meldeblattField;
        
        private ArrayOfGemeindeBetriebNummernblockNummernblock[] nummernblocklistField;
        
        private ArrayOfGemeindeBetriebGastartGastart[] gastartlistField;
        
        private gemeindeBetriebCard cardField;
        
        private gemeindeBetriebWebclient webclientField;
        
        private long betriebnrField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("meldeblatt")]
        public gemeindeBetriebMeldeblatt meldeblatt {
            get {
                return this.meldeblattField;
            }
            set {
                this.meldeblattField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("nummernblock", IsNullable=false)]
        public ArrayOfGemeindeBetriebNummernblockNummernblock[] nummernblocklist {
            get {
                return this.nummernblocklistField;
            }
            set {
                this.nummernblocklistField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlArrayItemAttribute("gastart", IsNullable=false)]
        public ArrayOfGemeindeBetriebGastartGastart[] gastartlist {
            get {
                return this.gastartlistField;
            }
            set {
                this.gastartlistField = value;
            }
        }
        
        /// <remarks/>
        public gemeindeBetriebCard card {
            get {
                return this.cardField;
            }
            set {
                this.cardField = value;
            }
        }
        
        /// <remarks/>
        public gemeindeBetriebWebclient webclient {
            get {
                return this.webclientField;
            }
            set {
                this.webclientField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public long betriebnr {
            get {
                return this.betriebnrField;
            }
            set {
                this.betriebnrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string betriebnr_alpha {
            get {
                return this.betriebnr_alphaField;
            }
            set {
                this.betriebnr_alphaField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int uvmnr {
            get {
                return this.uvmnrField;
            }
            set {
                this.uvmnrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool uvmnrSpecified {
            get {
                return this.uvmnrFieldSpecified;
            }
            set {
                this.uvmnrFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string veltetroext_objectcode {
            get {
                return this.veltetroext_objectcodeField;
            }
            set {
                this.veltetroext_objectcodeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string oestat_norm {
            get {
                return this.oestat_normField;
            }
            set {
                this.oestat_normField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string veltetroext_id {
            get {
                return this.veltetroext_idField;
            }
            set {
                this.veltetroext_idField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mcnummer {
            get {
                return this.mcnummerField;
            }
            set {
                this.mcnummerField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mcnummerSpecified {
            get {
                return this.mcnummerFieldSpecified;
            }
            set {
                this.mcnummerFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int voranmeldung {
            get {
                return this.voranmeldungField;
            }
            set {
                this.voranmeldungField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool voranmeldungSpecified {
            get {
                return this.voranmeldungFieldSpecified;
            }
            set {
                this.voranmeldungFieldSpecified = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetriebMeldeblatt {
        
        private System.Collections.Generic.List<object> itemsField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("aufenthaltsmotiv", typeof(aufenthaltsmotiv))]
        [System.Xml.Serialization.XmlElementAttribute("gast", typeof(gast))]
        [System.Xml.Serialization.XmlElementAttribute("gastart", typeof(gastart))]
        [System.Xml.Serialization.XmlElementAttribute("hobby", typeof(hobby))]
        [System.Xml.Serialization.XmlElementAttribute("landschl", typeof(landschl))]
        [System.Xml.Serialization.XmlElementAttribute("resonanz", typeof(resonanz))]
        public System.Collections.Generic.List<object> Items {
            get {
                return this.itemsField;
            }
            set {
                this.itemsField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mblattnr {
            get {
                return this.mblattnrField;
            }
            set {
                this.mblattnrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mblattnrSpecified {
            get {
                return this.mblattnrFieldSpecified;
            }
            set {
                this.mblattnrFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int mblattrefnr {
            get {
                return this.mblattrefnrField;
            }
            set {
                this.mblattrefnrField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool mblattrefnrSpecified {
            get {
                return this.mblattrefnrFieldSpecified;
            }
            set {
                this.mblattrefnrFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string bearbeiter {
            get {
                return this.bearbeiterField;
            }
            set {
                this.bearbeiterField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string bemerkung {
            get {
                return this.bemerkungField;
            }
            set {
                this.bemerkungField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int aufenthalte {
            get {
                return this.aufenthalteField;
            }
            set {
                this.aufenthalteField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool aufenthalteSpecified {
            get {
                return this.aufenthalteFieldSpecified;
            }
            set {
                this.aufenthalteFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string zahlungsart {
            get {
                return this.zahlungsartField;
            }
            set {
                this.zahlungsartField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime ankunft {
            get {
                return this.ankunftField;
            }
            set {
                this.ankunftField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string abreise {
            get {
                return this.abreiseField;
            }
            set {
                this.abreiseField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string abgeplant {
            get {
                return this.abgeplantField;
            }
            set {
                this.abgeplantField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public short reisegruppe {
            get {
                return this.reisegruppeField;
            }
            set {
                this.reisegruppeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string undef1 {
            get {
                return this.undef1Field;
            }
            set {
                this.undef1Field = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string undef2 {
            get {
                return this.undef2Field;
            }
            set {
                this.undef2Field = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string undef3 {
            get {
                return this.undef3Field;
            }
            set {
                this.undef3Field = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="integer")]
        public string errornumber {
            get {
                return this.errornumberField;
            }
            set {
                this.errornumberField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string errormsg {
            get {
                return this.errormsgField;
            }
            set {
                this.errormsgField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public System.DateTime timestamp {
            get {
                return this.timestampField;
            }
            set {
                this.timestampField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool timestampSpecified {
            get {
                return this.timestampFieldSpecified;
            }
            set {
                this.timestampFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public short storno {
            get {
                return this.stornoField;
            }
            set {
                this.stornoField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool stornoSpecified {
            get {
                return this.stornoFieldSpecified;
            }
            set {
                this.stornoFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string mguid {
            get {
                return this.mguidField;
            }
            set {
                this.mguidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string guid {
            get {
                return this.guidField;
            }
            set {
                this.guidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int abgereist {
            get {
                return this.abgereistField;
            }
            set {
                this.abgereistField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool abgereistSpecified {
            get {
                return this.abgereistFieldSpecified;
            }
            set {
                this.abgereistFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string reservierung {
            get {
                return this.reservierungField;
            }
            set {
                this.reservierungField = value;
            }
        }
    }
}
