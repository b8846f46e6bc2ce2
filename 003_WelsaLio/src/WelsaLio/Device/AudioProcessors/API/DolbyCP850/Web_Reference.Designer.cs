#pragma warning disable 1591

namespace WelsaLio.Device.AudioProcessors.API.DolbyCP850 {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setTestSignalOutputRequest1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTestSignalOutputRequest setTestSignalOutputRequest;
        
        public setTestSignalOutputRequest1() {
        }
        
        public setTestSignalOutputRequest1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTestSignalOutputRequest setTestSignalOutputRequest) {
            this.setTestSignalOutputRequest = setTestSignalOutputRequest;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setTestSignalOutputResponse1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTestSignalOutputResponse setTestSignalOutputResponse;
        
        public setTestSignalOutputResponse1() {
        }
        
        public setTestSignalOutputResponse1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTestSignalOutputResponse setTestSignalOutputResponse) {
            this.setTestSignalOutputResponse = setTestSignalOutputResponse;
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", AnonymousType=true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("svcutil", "3.0.4506.2152")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Serializable()]
    public class setTimeZoneRequest {
        
        private string timeZoneField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string timeZone {
            get {
                return this.timeZoneField;
            }
            set {
                this.timeZoneField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setTimeZoneRequest1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTimeZoneRequest setTimeZoneRequest;
        
        public setTimeZoneRequest1() {
        }
        
        public setTimeZoneRequest1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTimeZoneRequest setTimeZoneRequest) {
            this.setTimeZoneRequest = setTimeZoneRequest;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setTimeZoneResponse1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTimeZoneResponse setTimeZoneResponse;
        
        public setTimeZoneResponse1() {
        }
        
        public setTimeZoneResponse1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setTimeZoneResponse setTimeZoneResponse) {
            this.setTimeZoneResponse = setTimeZoneResponse;
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", AnonymousType=true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("svcutil", "3.0.4506.2152")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Serializable()]
    public class setWayFilterRequest {
        
        private string channelField;
        
        private string wayField;
        
        private crossoverFilter crossoverField;
        
        private shelfFilter shelfField;
        
        private parametricFilter parametricField;
        
        private allPassFilter allPassField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="integer", Order=0)]
        public string channel {
            get {
                return this.channelField;
            }
            set {
                this.channelField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="integer", Order=1)]
        public string way {
            get {
                return this.wayField;
            }
            set {
                this.wayField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public crossoverFilter crossover {
            get {
                return this.crossoverField;
            }
            set {
                this.crossoverField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public shelfFilter shelf {
            get {
                return this.shelfField;
            }
            set {
                this.shelfField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public parametricFilter parametric {
            get {
                return this.parametricField;
            }
            set {
                this.parametricField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public allPassFilter allPass {
            get {
                return this.allPassField;
            }
            set {
                this.allPassField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setWayFilterRequest1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayFilterRequest setWayFilterRequest;
        
        public setWayFilterRequest1() {
        }
        
        public setWayFilterRequest1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayFilterRequest setWayFilterRequest) {
            this.setWayFilterRequest = setWayFilterRequest;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setWayFilterResponse1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayFilterResponse setWayFilterResponse;
        
        public setWayFilterResponse1() {
        }
        
        public setWayFilterResponse1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayFilterResponse setWayFilterResponse) {
            this.setWayFilterResponse = setWayFilterResponse;
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", AnonymousType=true)]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("svcutil", "3.0.4506.2152")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Serializable()]
    public class setWayParamsRequest {
        
        private string channelField;
        
        private string wayField;
        
        private float gainDBField;
        
        private float delayMsField;
        
        private polarity polarityField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="integer", Order=0)]
        public string channel {
            get {
                return this.channelField;
            }
            set {
                this.channelField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="integer", Order=1)]
        public string way {
            get {
                return this.wayField;
            }
            set {
                this.wayField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public float gainDB {
            get {
                return this.gainDBField;
            }
            set {
                this.gainDBField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public float delayMs {
            get {
                return this.delayMsField;
            }
            set {
                this.delayMsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public polarity polarity {
            get {
                return this.polarityField;
            }
            set {
                this.polarityField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setWayParamsRequest1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayParamsRequest setWayParamsRequest;
        
        public setWayParamsRequest1() {
        }
        
        public setWayParamsRequest1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayParamsRequest setWayParamsRequest) {
            this.setWayParamsRequest = setWayParamsRequest;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setWayParamsResponse1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayParamsResponse setWayParamsResponse;
        
        public setWayParamsResponse1() {
        }
        
        public setWayParamsResponse1(WelsaLio.Device.AudioProcessors.API.DolbyCP850.setWayParamsResponse setWayParamsResponse) {
            this.setWayParamsResponse = setWayParamsResponse;
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("svcutil", "3.0.4506.2152")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Serializable()]
    public class shelfFilter {
        
        private string idField;
        
        private float frequencyField;
        
        private float bwField;
        
        private float gainField;
        
        private shelfType typeField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public float frequency {
            get {
                return this.frequencyField;
            }
            set {
                this.frequencyField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public float bw {
            get {
                return this.bwField;
            }
            set {
                this.bwField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public float gain {
            get {
                return this.gainField;
            }
            set {
                this.gainField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public shelfType type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
    }
}

#pragma warning restore 1591
