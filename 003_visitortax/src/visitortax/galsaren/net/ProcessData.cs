namespace visitortax.galsaren.net {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetVTInfo", WrapperNamespace="http://veltetro.com/visitorregistration", IsWrapped=true)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class GetVTInfoRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://veltetro.com/visitorregistration", Order=0)]
        public string companyCode;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://veltetro.com/visitorregistration", Order=1)]
        public string betriebnr;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://veltetro.com/visitorregistration", Order=2)]
        public int oestat;
        
        public GetVTInfoRequest() {
        }
        
        public GetVTInfoRequest(string companyCode, string betriebnr, int oestat) {
            this.companyCode = companyCode;
            this.betriebnr = betriebnr;
            this.oestat = oestat;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetVTInfoResponse", WrapperNamespace="http://veltetro.com/visitorregistration", IsWrapped=true)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class GetVTInfoResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=0)]
        [System.Xml.Serialization.XmlElementAttribute(Namespace="")]
        public visitortax.galsaren.net.GetVTInfoResult GetVTInfoResult;
        
        public GetVTInfoResponse() {
        }
        
        public GetVTInfoResponse(visitortax.galsaren.net.GetVTInfoResult GetVTInfoResult) {
            this.GetVTInfoResult = GetVTInfoResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    public class ProcessDataSoapClient : System.ServiceModel.ClientBase<visitortax.galsaren.net.ProcessDataSoap>, visitortax.galsaren.net.ProcessDataSoap {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="ProcessDataSoapClient"/> class.
        /// </summary>
        public ProcessDataSoapClient(EndpointConfiguration endpointConfiguration) : 
                base(ProcessDataSoapClient.GetBindingForEndpoint(endpointConfiguration), ProcessDataSoapClient.GetEndpointAddress(endpointConfiguration)) {
            this.Endpoint.Name = endpointConfiguration.ToString();
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="ProcessDataSoapClient"/> class.
        /// </summary>
        public ProcessDataSoapClient(EndpointConfiguration endpointConfiguration, string remoteAddress) : 
                base(ProcessDataSoapClient.GetBindingForEndpoint(endpointConfiguration), new System.ServiceModel.EndpointAddress(remoteAddress)) {
            this.Endpoint.Name = endpointConfiguration.ToString();
            if (this.Endpoint.Binding is System.ServiceModel.BasicHttpBinding binding && remoteAddress.StartsWith("http:")) binding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.None;
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="ProcessDataSoapClient"/> class.
        /// </summary>
        public ProcessDataSoapClient(EndpointConfiguration endpointConfiguration, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(ProcessDataSoapClient.GetBindingForEndpoint(endpointConfiguration), remoteAddress) {
            this.Endpoint.Name = endpointConfiguration.ToString();
        }
        
        /// <summary>
        /// Initializes a new instance of the <see cref="ProcessDataSoapClient"/> class.
        /// </summary>
        public ProcessDataSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public void ProcessInsertedData() {
            base.Channel.ProcessInsertedData();
        }
        
        public System.Threading.Tasks.Task ProcessInsertedDataAsync() {
            return base.Channel.ProcessInsertedDataAsync();
        }
        
        public string ProcessInsertedVRData(string limitNumber) {
            return base.Channel.ProcessInsertedVRData(limitNumber);
        }
        
        public System.Threading.Tasks.Task<string> ProcessInsertedVRDataAsync(string limitNumber) {
            return base.Channel.ProcessInsertedVRDataAsync(limitNumber);
        }
        
        public string ShowStatusVRTransfer() {
            return base.Channel.ShowStatusVRTransfer();
        }
        
        public System.Threading.Tasks.Task<string> ShowStatusVRTransferAsync() {
            return base.Channel.ShowStatusVRTransferAsync();
        }
        
        public string ResetVRTransfer(int xmlCountLimit) {
            return base.Channel.ResetVRTransfer(xmlCountLimit);
        }
        
        public System.Threading.Tasks.Task<string> ResetVRTransferAsync(int xmlCountLimit) {
            return base.Channel.ResetVRTransferAsync(xmlCountLimit);
        }
        
        public void ForceNewProcessOfVRImportErrorData(string commaSeparatedCompanyIDs, string commaSeparatedCommunityNumbers) {
            base.Channel.ForceNewProcessOfVRImportErrorData(commaSeparatedCompanyIDs, commaSeparatedCommunityNumbers);
        }
        
        public System.Threading.Tasks.Task ForceNewProcessOfVRImportErrorDataAsync(string commaSeparatedCompanyIDs, string commaSeparatedCommunityNumbers) {
            return base.Channel.ForceNewProcessOfVRImportErrorDataAsync(commaSeparatedCompanyIDs, commaSeparatedCommunityNumbers);
        }
        
        public string ProcessOfVRImportErrors(string commaSeparatedImportErrorGUIDs, bool ForceImportSettled, string LoginID, bool ForceImportCancelled) {
            return base.Channel.ProcessOfVRImportErrors(commaSeparatedImportErrorGUIDs, ForceImportSettled, LoginID, ForceImportCancelled);
        }
        
        public System.Threading.Tasks.Task<string> ProcessOfVRImportErrorsAsync(string commaSeparatedImportErrorGUIDs, bool ForceImportSettled, string LoginID, bool ForceImportCancelled) {
            return base.Channel.ProcessOfVRImportErrorsAsync(commaSeparatedImportErrorGUIDs, ForceImportSettled, LoginID, ForceImportCancelled);
        }
        
        public string ProcessOfVRImportError(string ImportErrorGUID, bool ForceImportSettled, string LoginID, bool ForceImportCancelled) {
            return base.Channel.ProcessOfVRImportError(ImportErrorGUID, ForceImportSettled, LoginID, ForceImportCancelled);
        }
        
        public System.Threading.Tasks.Task<string> ProcessOfVRImportErrorAsync(string ImportErrorGUID, bool ForceImportSettled, string LoginID, bool ForceImportCancelled) {
            return base.Channel.ProcessOfVRImportErrorAsync(ImportErrorGUID, ForceImportSettled, LoginID, ForceImportCancelled);
        }
        
        public void ReProcessOfImportErrorsWithTimeout() {
            base.Channel.ReProcessOfImportErrorsWithTimeout();
        }
        
        public System.Threading.Tasks.Task ReProcessOfImportErrorsWithTimeoutAsync() {
            return base.Channel.ReProcessOfImportErrorsWithTimeoutAsync();
        }
        
        public void ProcessXMLImportEntry(string xmlImportID) {
            base.Channel.ProcessXMLImportEntry(xmlImportID);
        }
        
        public System.Threading.Tasks.Task ProcessXMLImportEntryAsync(string xmlImportID) {
            return base.Channel.ProcessXMLImportEntryAsync(xmlImportID);
        }
        
        public void ForceNewProcessOfVRXMLImportDataWithStatusError(int limitNumber) {
            base.Channel.ForceNewProcessOfVRXMLImportDataWithStatusError(limitNumber);
        }
        
        public System.Threading.Tasks.Task ForceNewProcessOfVRXMLImportDataWithStatusErrorAsync(int limitNumber) {
            return base.Channel.ForceNewProcessOfVRXMLImportDataWithStatusErrorAsync(limitNumber);
        }
        
        public string ProcessInsertedScannerData() {
            return base.Channel.ProcessInsertedScannerData();
        }
        
        public System.Threading.Tasks.Task<string> ProcessInsertedScannerDataAsync() {
            return base.Channel.ProcessInsertedScannerDataAsync();
        }
        
        public string ProcessInsertedVT_KWTData(string xmlImportID) {
            return base.Channel.ProcessInsertedVT_KWTData(xmlImportID);
        }
        
        public System.Threading.Tasks.Task<string> ProcessInsertedVT_KWTDataAsync(string xmlImportID) {
            return base.Channel.ProcessInsertedVT_KWTDataAsync(xmlImportID);
        }
        
        public string ProcessOfInternalInsertedXMLImport(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs) {
            return base.Channel.ProcessOfInternalInsertedXMLImport(importType, rowGuid, processAfterYear, login, skipExistingVRs);
        }
        
        public System.Threading.Tasks.Task<string> ProcessOfInternalInsertedXMLImportAsync(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs) {
            return base.Channel.ProcessOfInternalInsertedXMLImportAsync(importType, rowGuid, processAfterYear, login, skipExistingVRs);
        }
        
        public string RealProcessOfInternalInsertedXMLImports(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs) {
            return base.Channel.RealProcessOfInternalInsertedXMLImports(importType, rowGuid, processAfterYear, login, skipExistingVRs);
        }
        
        public System.Threading.Tasks.Task<string> RealProcessOfInternalInsertedXMLImportsAsync(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs) {
            return base.Channel.RealProcessOfInternalInsertedXMLImportsAsync(importType, rowGuid, processAfterYear, login, skipExistingVRs);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        visitortax.galsaren.net.ImportPMSStringResponse visitortax.galsaren.net.ProcessDataSoap.ImportPMSString(visitortax.galsaren.net.ImportPMSStringRequest request) {
            return base.Channel.ImportPMSString(request);
        }
        
        public visitortax.galsaren.net.answer ImportPMSString() {
            visitortax.galsaren.net.ImportPMSStringRequest inValue = new visitortax.galsaren.net.ImportPMSStringRequest();
            visitortax.galsaren.net.ImportPMSStringResponse retVal = ((visitortax.galsaren.net.ProcessDataSoap)(this)).ImportPMSString(inValue);
            return retVal.answer;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<visitortax.galsaren.net.ImportPMSStringResponse> visitortax.galsaren.net.ProcessDataSoap.ImportPMSStringAsync(visitortax.galsaren.net.ImportPMSStringRequest request) {
            return base.Channel.ImportPMSStringAsync(request);
        }
        
        public System.Threading.Tasks.Task<visitortax.galsaren.net.ImportPMSStringResponse> ImportPMSStringAsync() {
            visitortax.galsaren.net.ImportPMSStringRequest inValue = new visitortax.galsaren.net.ImportPMSStringRequest();
            return ((visitortax.galsaren.net.ProcessDataSoap)(this)).ImportPMSStringAsync(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        visitortax.galsaren.net.ImportPMSResponse visitortax.galsaren.net.ProcessDataSoap.ImportPMS(visitortax.galsaren.net.ImportPMSRequest request) {
            return base.Channel.ImportPMS(request);
        }
        
        public visitortax.galsaren.net.answer1 ImportPMS(visitortax.galsaren.net.gemeinde gemeinde, string companyCode, bool forceImportSettled, bool forceImportCancelled, string loginID, string source, visitortax.galsaren.net.VTFormXml vtFormXml) {
            visitortax.galsaren.net.ImportPMSRequest inValue = new visitortax.galsaren.net.ImportPMSRequest();
            inValue.gemeinde = gemeinde;
            inValue.companyCode = companyCode;
            inValue.forceImportSettled = forceImportSettled;
            inValue.forceImportCancelled = forceImportCancelled;
            inValue.loginID = loginID;
            inValue.source = source;
            inValue.vtFormXml = vtFormXml;
            visitortax.galsaren.net.ImportPMSResponse retVal = ((visitortax.galsaren.net.ProcessDataSoap)(this)).ImportPMS(inValue);
            return retVal.answer;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<visitortax.galsaren.net.ImportPMSResponse> visitortax.galsaren.net.ProcessDataSoap.ImportPMSAsync(visitortax.galsaren.net.ImportPMSRequest request) {
            return base.Channel.ImportPMSAsync(request);
        }
        
        public System.Threading.Tasks.Task<visitortax.galsaren.net.ImportPMSResponse> ImportPMSAsync(visitortax.galsaren.net.gemeinde gemeinde, string companyCode, bool forceImportSettled, bool forceImportCancelled, string loginID, string source, visitortax.galsaren.net.VTFormXml vtFormXml) {
            visitortax.galsaren.net.ImportPMSRequest inValue = new visitortax.galsaren.net.ImportPMSRequest();
            inValue.gemeinde = gemeinde;
            inValue.companyCode = companyCode;
            inValue.forceImportSettled = forceImportSettled;
            inValue.forceImportCancelled = forceImportCancelled;
            inValue.loginID = loginID;
            inValue.source = source;
            inValue.vtFormXml = vtFormXml;
            return ((visitortax.galsaren.net.ProcessDataSoap)(this)).ImportPMSAsync(inValue);
        }
        
        public string Login() {
            return base.Channel.Login();
        }
        
        public System.Threading.Tasks.Task<string> LoginAsync() {
            return base.Channel.LoginAsync();
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        visitortax.galsaren.net.PMSAutoAssignVTBlockResponse visitortax.galsaren.net.ProcessDataSoap.PMSAutoAssignVTBlock(visitortax.galsaren.net.PMSAutoAssignVTBlockRequest request) {
            return base.Channel.PMSAutoAssignVTBlock(request);
        }
        
        public visitortax.galsaren.net.PMSAutoAssignVTBlockResult PMSAutoAssignVTBlock(string companyCode, string betriebnr, int oestat) {
            visitortax.galsaren.net.PMSAutoAssignVTBlockRequest inValue = new visitortax.galsaren.net.PMSAutoAssignVTBlockRequest();
            inValue.companyCode = companyCode;
            inValue.betriebnr = betriebnr;
            inValue.oestat = oestat;
            visitortax.galsaren.net.PMSAutoAssignVTBlockResponse retVal = ((visitortax.galsaren.net.ProcessDataSoap)(this)).PMSAutoAssignVTBlock(inValue);
            return retVal.PMSAutoAssignVTBlockResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<visitortax.galsaren.net.PMSAutoAssignVTBlockResponse> visitortax.galsaren.net.ProcessDataSoap.PMSAutoAssignVTBlockAsync(visitortax.galsaren.net.PMSAutoAssignVTBlockRequest request) {
            return base.Channel.PMSAutoAssignVTBlockAsync(request);
        }
        
        public System.Threading.Tasks.Task<visitortax.galsaren.net.PMSAutoAssignVTBlockResponse> PMSAutoAssignVTBlockAsync(string companyCode, string betriebnr, int oestat) {
            visitortax.galsaren.net.PMSAutoAssignVTBlockRequest inValue = new visitortax.galsaren.net.PMSAutoAssignVTBlockRequest();
            inValue.companyCode = companyCode;
            inValue.betriebnr = betriebnr;
            inValue.oestat = oestat;
            return ((visitortax.galsaren.net.ProcessDataSoap)(this)).PMSAutoAssignVTBlockAsync(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        visitortax.galsaren.net.GetVTInfoResponse visitortax.galsaren.net.ProcessDataSoap.GetVTInfo(visitortax.galsaren.net.GetVTInfoRequest request) {
            return base.Channel.GetVTInfo(request);
        }
        
        public visitortax.galsaren.net.GetVTInfoResult GetVTInfo(string companyCode, string betriebnr, int oestat) {
            visitortax.galsaren.net.GetVTInfoRequest inValue = new visitortax.galsaren.net.GetVTInfoRequest();
            inValue.companyCode = companyCode;
            inValue.betriebnr = betriebnr;
            inValue.oestat = oestat;
            visitortax.galsaren.net.GetVTInfoResponse retVal = ((visitortax.galsaren.net.ProcessDataSoap)(this)).GetVTInfo(inValue);
            return retVal.GetVTInfoResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<visitortax.galsaren.net.GetVTInfoResponse> visitortax.galsaren.net.ProcessDataSoap.GetVTInfoAsync(visitortax.galsaren.net.GetVTInfoRequest request) {
            return base.Channel.GetVTInfoAsync(request);
        }
        
        public System.Threading.Tasks.Task<visitortax.galsaren.net.GetVTInfoResponse> GetVTInfoAsync(string companyCode, string betriebnr, int oestat) {
            visitortax.galsaren.net.GetVTInfoRequest inValue = new visitortax.galsaren.net.GetVTInfoRequest();
            inValue.companyCode = companyCode;
            inValue.betriebnr = betriebnr;
            inValue.oestat = oestat;
            return ((visitortax.galsaren.net.ProcessDataSoap)(this)).GetVTInfoAsync(inValue);
        }
        
        public void ReProcessOfImportErrors(string commaSeparatedCommunityNumbers) {
            base.Channel.ReProcessOfImportErrors(commaSeparatedCommunityNumbers);
        }
        
        public System.Threading.Tasks.Task ReProcessOfImportErrorsAsync(string commaSeparatedCommunityNumbers) {
            return base.Channel.ReProcessOfImportErrorsAsync(commaSeparatedCommunityNumbers);
        }
        
        public virtual System.Threading.Tasks.Task OpenAsync() {
            return System.Threading.Tasks.Task.Factory.FromAsync(((System.ServiceModel.ICommunicationObject)(this)).BeginOpen(null, null), new System.Action<System.IAsyncResult>(((System.ServiceModel.ICommunicationObject)(this)).EndOpen));
        }
        
        public virtual System.Threading.Tasks.Task CloseAsync() {
            return System.Threading.Tasks.Task.Factory.FromAsync(((System.ServiceModel.ICommunicationObject)(this)).BeginClose(null, null), new System.Action<System.IAsyncResult>(((System.ServiceModel.ICommunicationObject)(this)).EndClose));
        }
        
        private static System.ServiceModel.Channels.Binding GetBindingForEndpoint(EndpointConfiguration endpointConfiguration) {
            if ((endpointConfiguration == EndpointConfiguration.ProcessDataSoap)) {
                System.ServiceModel.BasicHttpBinding result = new System.ServiceModel.BasicHttpBinding();
                result.MaxBufferSize = int.MaxValue;
                result.ReaderQuotas = System.Xml.XmlDictionaryReaderQuotas.Max;
                result.MaxReceivedMessageSize = 2147483647;
                result.AllowCookies = true;
                result.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport;
                return result;
            }
            if ((endpointConfiguration == EndpointConfiguration.ProcessDataSoap12)) {
                System.ServiceModel.Channels.CustomBinding result = new System.ServiceModel.Channels.CustomBinding();
                System.ServiceModel.Channels.TextMessageEncodingBindingElement textBindingElement = new System.ServiceModel.Channels.TextMessageEncodingBindingElement();
                textBindingElement.MessageVersion = System.ServiceModel.Channels.MessageVersion.CreateVersion(System.ServiceModel.EnvelopeVersion.Soap12, System.ServiceModel.Channels.AddressingVersion.None);
                result.Elements.Add(textBindingElement);
                System.ServiceModel.Channels.HttpTransportBindingElement httpBindingElement = new System.ServiceModel.Channels.HttpTransportBindingElement();
                httpBindingElement.AllowCookies = true;
                httpBindingElement.MaxBufferSize = int.MaxValue;
                httpBindingElement.MaxReceivedMessageSize = 2147483647;
                result.Elements.Add(httpBindingElement);
                return result;
            }
            throw new System.InvalidOperationException(string.Format("Could not find endpoint with name \'{0}\'.", endpointConfiguration));
        }
        
        private static System.ServiceModel.EndpointAddress GetEndpointAddress(EndpointConfiguration endpointConfiguration) {
            if ((endpointConfiguration == EndpointConfiguration.ProcessDataSoap)) {
                return new System.ServiceModel.EndpointAddress("https://visitortax.galsaren.net/ProcessData.asmx");
            }
            if ((endpointConfiguration == EndpointConfiguration.ProcessDataSoap12)) {
                return new System.ServiceModel.EndpointAddress("http://visitortax.galsaren.net/ProcessData.asmx");
            }
            throw new System.InvalidOperationException(string.Format("Could not find endpoint with name \'{0}\'.", endpointConfiguration));
        }

        public enum EndpointConfiguration {
            
            ProcessDataSoap,
            
            ProcessDataSoap12,
        }
    }
}
