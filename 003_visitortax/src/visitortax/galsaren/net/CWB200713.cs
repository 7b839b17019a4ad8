namespace visitortax.galsaren.net {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class GetVTInfoResultBetriebMeldeblatt {
        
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
        
        public GetVTInfoResultBetriebMeldeblatt() {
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
    public class GetVTInfoResultBetriebGastartlist {
        
        private GetVTInfoResultBetriebGastartlistGastart[] gastartField;
        
        private bool alterTaggenauField;
        
        [System.Xml.Serialization.XmlElementAttribute("gastart", Order=0)]
        public GetVTInfoResultBetriebGastartlistGastart[] gastart {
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
    public class GetVTInfoResultBetriebGastartlistGastart {
        
        private int altervonField;
        
        private int alterbisField;
        
        private string codeField;
        
        private string nameField;
        
        private int orderField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int altervon {
            get {
                return this.altervonField;
            }
            set {
                this.altervonField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int alterbis {
            get {
                return this.alterbisField;
            }
            set {
                this.alterbisField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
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
        public int order {
            get {
                return this.orderField;
            }
            set {
                this.orderField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class GetVTInfoResultBetriebCard {
        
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
    public class GetVTInfoResultBetriebWebclient {
        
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
    public class GetVTInfoResultBetriebPrecheckin {
        
        private string linkField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string link {
            get {
                return this.linkField;
            }
            set {
                this.linkField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public class GetVTInfoResultBetriebSelfcheckin {
        
        private string linkField;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string link {
            get {
                return this.linkField;
            }
            set {
                this.linkField = value;
            }
        }
    }
}
