namespace AppLoginSer1 {
    using AppLoginSer1;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TaskOfString))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="https://erp-service.example/")]
    public partial class Task {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="https://erp-service.example/")]
    public partial class TaskOfString : Task {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="https://erp-service.example/")]
    public partial class User1 {
        
        private string headerjsonField;
        
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string headerjson {
            get {
                return this.headerjsonField;
            }
            set {
                this.headerjsonField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LskjtStatement_renrelix", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjtStatement_renrelixRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string strs;
        
        public LskjtStatement_renrelixRequest() {
        }
        
        public LskjtStatement_renrelixRequest(AppLoginSer1.User1 User1, string strs) {
            this.User1 = User1;
            this.strs = strs;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LskjtStatement_renrelixResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjtStatement_renrelixResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public ArrayOfXElement LskjtStatement_renrelixResult;
        
        public LskjtStatement_renrelixResponse() {
        }
        
        public LskjtStatement_renrelixResponse(ArrayOfXElement LskjtStatement_renrelixResult) {
            this.LskjtStatement_renrelixResult = LskjtStatement_renrelixResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Lskjtkns", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjtknsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public LskjtknsRequest() {
        }
        
        public LskjtknsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LskjtknsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjtknsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string LskjtknsResult;
        
        public LskjtknsResponse() {
        }
        
        public LskjtknsResponse(string LskjtknsResult) {
            this.LskjtknsResult = LskjtknsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Lskjpaysts", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjpaystsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public LskjpaystsRequest() {
        }
        
        public LskjpaystsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LskjpaystsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjpaystsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string LskjpaystsResult;
        
        public LskjpaystsResponse() {
        }
        
        public LskjpaystsResponse(string LskjpaystsResult) {
            this.LskjpaystsResult = LskjpaystsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Lskjwavestkns", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjwavestknsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public LskjwavestknsRequest() {
        }
        
        public LskjwavestknsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LskjwavestknsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjwavestknsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string LskjwavestknsResult;
        
        public LskjwavestknsResponse() {
        }
        
        public LskjwavestknsResponse(string LskjwavestknsResult) {
            this.LskjwavestknsResult = LskjwavestknsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Lskjwavespaysts", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjwavespaystsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public LskjwavespaystsRequest() {
        }
        
        public LskjwavespaystsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="LskjwavespaystsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class LskjwavespaystsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string LskjwavespaystsResult;
        
        public LskjwavespaystsResponse() {
        }
        
        public LskjwavespaystsResponse(string LskjwavespaystsResult) {
            this.LskjwavespaystsResult = LskjwavespaystsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CreateTransactionPineLabs", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class CreateTransactionPineLabsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public CreateTransactionPineLabsRequest() {
        }
        
        public CreateTransactionPineLabsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CreateTransactionPineLabsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class CreateTransactionPineLabsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string CreateTransactionPineLabsResult;
        
        public CreateTransactionPineLabsResponse() {
        }
        
        public CreateTransactionPineLabsResponse(string CreateTransactionPineLabsResult) {
            this.CreateTransactionPineLabsResult = CreateTransactionPineLabsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetTransactionStatusPineLabs", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class GetTransactionStatusPineLabsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public GetTransactionStatusPineLabsRequest() {
        }
        
        public GetTransactionStatusPineLabsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetTransactionStatusPineLabsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class GetTransactionStatusPineLabsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string GetTransactionStatusPineLabsResult;
        
        public GetTransactionStatusPineLabsResponse() {
        }
        
        public GetTransactionStatusPineLabsResponse(string GetTransactionStatusPineLabsResult) {
            this.GetTransactionStatusPineLabsResult = GetTransactionStatusPineLabsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancleTransactionPineLabs", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class CancleTransactionPineLabsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public CancleTransactionPineLabsRequest() {
        }
        
        public CancleTransactionPineLabsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancleTransactionPineLabsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class CancleTransactionPineLabsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string CancleTransactionPineLabsResult;
        
        public CancleTransactionPineLabsResponse() {
        }
        
        public CancleTransactionPineLabsResponse(string CancleTransactionPineLabsResult) {
            this.CancleTransactionPineLabsResult = CancleTransactionPineLabsResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Setgogopaympin", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class SetgogopaympinRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public SetgogopaympinRequest() {
        }
        
        public SetgogopaympinRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetgogopaympinResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class SetgogopaympinResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string SetgogopaympinResult;
        
        public SetgogopaympinResponse() {
        }
        
        public SetgogopaympinResponse(string SetgogopaympinResult) {
            this.SetgogopaympinResult = SetgogopaympinResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetgogopayCardStatus", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class SetgogopayCardStatusRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public SetgogopayCardStatusRequest() {
        }
        
        public SetgogopayCardStatusRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetgogopayCardStatusResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class SetgogopayCardStatusResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string SetgogopayCardStatusResult;
        
        public SetgogopayCardStatusResponse() {
        }
        
        public SetgogopayCardStatusResponse(string SetgogopayCardStatusResult) {
            this.SetgogopayCardStatusResult = SetgogopayCardStatusResult;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="MyPrintSetups", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class MyPrintSetupsRequest {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="https://erp-service.example/")]
        public AppLoginSer1.User1 User1;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string myjson;
        
        public MyPrintSetupsRequest() {
        }
        
        public MyPrintSetupsRequest(AppLoginSer1.User1 User1, string myjson) {
            this.User1 = User1;
            this.myjson = myjson;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="MyPrintSetupsResponse", WrapperNamespace="https://erp-service.example/", IsWrapped=true)]
    internal partial class MyPrintSetupsResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://erp-service.example/", Order=0)]
        public string MyPrintSetupsResult;
        
        public MyPrintSetupsResponse() {
        }
        
        public MyPrintSetupsResponse(string MyPrintSetupsResult) {
            this.MyPrintSetupsResult = MyPrintSetupsResult;
        }
    }
    
    /// <summary>
    /// An answer that carries a DataSet: its child elements (the xs:schema, then the diffgr:diffgram
    /// with the rows) stand in Nodes as they came, for DataSet.ReadXml to read.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "8.0.0")]
    public partial class ArrayOfXElement : object, System.Xml.Serialization.IXmlSerializable {
        
        private System.Collections.Generic.List<System.Xml.Linq.XElement> nodesList = new System.Collections.Generic.List<System.Xml.Linq.XElement>();
        
        public ArrayOfXElement() {
        }
        
        public virtual System.Collections.Generic.List<System.Xml.Linq.XElement> Nodes {
            get {
                return this.nodesList;
            }
        }
        
        public virtual System.Xml.Schema.XmlSchema GetSchema() {
            return null;
        }
        
        // The serializer has written the wrapper element; the nodes are its content.
        public virtual void WriteXml(System.Xml.XmlWriter writer) {
            foreach (System.Xml.Linq.XElement node in this.nodesList) {
                node.WriteTo(writer);
            }
        }
        
        // The reader stands on the wrapper element, which is read whole: each child element becomes a node.
        public virtual void ReadXml(System.Xml.XmlReader reader) {
            if (reader.IsEmptyElement) {
                reader.Skip();
                return;
            }
            reader.ReadStartElement();
            while (reader.MoveToContent() != System.Xml.XmlNodeType.EndElement && !reader.EOF) {
                if (reader.NodeType == System.Xml.XmlNodeType.Element) {
                    this.nodesList.Add((System.Xml.Linq.XElement)System.Xml.Linq.XNode.ReadFrom(reader));
                }
                else {
                    reader.Skip();
                }
            }
            reader.ReadEndElement();
        }
    }
}
