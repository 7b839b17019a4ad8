namespace visitortax.galsaren.net {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://interface.galsaren.net/visitortax")]
    public enum VTBlockStatusEnum {
        
        Unknown,
        
        NotAssigned,
        
        Lost,
        
        SingleAssigned,
        
        MultiAssigned,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    public enum SignaturEnum {
        
        Keine,
        
        DokPassScan,
        
        GastSignatur,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.Tools.ServiceModel.Svcutil", "2.0.2")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://veltetro.com/visitorregistration", ConfigurationName="visitortax.galsaren.net.ProcessDataSoap")]
    public interface ProcessDataSoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ProcessInsertedData();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedData", ReplyAction="*")]
        System.Threading.Tasks.Task ProcessInsertedDataAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedVRData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ProcessInsertedVRData(string limitNumber);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedVRData", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ProcessInsertedVRDataAsync(string limitNumber);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ShowStatusVRTransfer", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ShowStatusVRTransfer();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ShowStatusVRTransfer", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ShowStatusVRTransferAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ResetVRTransfer", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ResetVRTransfer(int xmlCountLimit);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ResetVRTransfer", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ResetVRTransferAsync(int xmlCountLimit);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ForceNewProcessOfVRImportErrorData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ForceNewProcessOfVRImportErrorData(string commaSeparatedCompanyIDs, string commaSeparatedCommunityNumbers);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ForceNewProcessOfVRImportErrorData", ReplyAction="*")]
        System.Threading.Tasks.Task ForceNewProcessOfVRImportErrorDataAsync(string commaSeparatedCompanyIDs, string commaSeparatedCommunityNumbers);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessOfVRImportErrors", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ProcessOfVRImportErrors(string commaSeparatedImportErrorGUIDs, bool ForceImportSettled, string LoginID, bool ForceImportCancelled);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessOfVRImportErrors", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ProcessOfVRImportErrorsAsync(string commaSeparatedImportErrorGUIDs, bool ForceImportSettled, string LoginID, bool ForceImportCancelled);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessOfVRImportError", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ProcessOfVRImportError(string ImportErrorGUID, bool ForceImportSettled, string LoginID, bool ForceImportCancelled);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessOfVRImportError", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ProcessOfVRImportErrorAsync(string ImportErrorGUID, bool ForceImportSettled, string LoginID, bool ForceImportCancelled);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ReProcessOfImportErrorsWithTimeout", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ReProcessOfImportErrorsWithTimeout();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ReProcessOfImportErrorsWithTimeout", ReplyAction="*")]
        System.Threading.Tasks.Task ReProcessOfImportErrorsWithTimeoutAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessXMLImportEntry", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ProcessXMLImportEntry(string xmlImportID);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessXMLImportEntry", ReplyAction="*")]
        System.Threading.Tasks.Task ProcessXMLImportEntryAsync(string xmlImportID);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ForceNewProcessOfVRXMLImportDataWithStatusErr" +
            "or", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ForceNewProcessOfVRXMLImportDataWithStatusError(int limitNumber);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ForceNewProcessOfVRXMLImportDataWithStatusErr" +
            "or", ReplyAction="*")]
        System.Threading.Tasks.Task ForceNewProcessOfVRXMLImportDataWithStatusErrorAsync(int limitNumber);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedScannerData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ProcessInsertedScannerData();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedScannerData", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ProcessInsertedScannerDataAsync();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedVT_KWTData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ProcessInsertedVT_KWTData(string xmlImportID);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessInsertedVT_KWTData", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ProcessInsertedVT_KWTDataAsync(string xmlImportID);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessOfInternalInsertedXMLImport", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string ProcessOfInternalInsertedXMLImport(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ProcessOfInternalInsertedXMLImport", ReplyAction="*")]
        System.Threading.Tasks.Task<string> ProcessOfInternalInsertedXMLImportAsync(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/RealProcessOfInternalInsertedXMLImports", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string RealProcessOfInternalInsertedXMLImports(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/RealProcessOfInternalInsertedXMLImports", ReplyAction="*")]
        System.Threading.Tasks.Task<string> RealProcessOfInternalInsertedXMLImportsAsync(int importType, string rowGuid, int processAfterYear, string login, bool skipExistingVRs);
        
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseObject))]
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ImportPMSString", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ImportPMSStringResponse ImportPMSString(ImportPMSStringRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ImportPMSString", ReplyAction="*")]
        System.Threading.Tasks.Task<ImportPMSStringResponse> ImportPMSStringAsync(ImportPMSStringRequest request);
        
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseObject))]
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ImportPMS", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        ImportPMSResponse ImportPMS(ImportPMSRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ImportPMS", ReplyAction="*")]
        System.Threading.Tasks.Task<ImportPMSResponse> ImportPMSAsync(ImportPMSRequest request);
        
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseObject))]
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/Login", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string Login();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/Login", ReplyAction="*")]
        System.Threading.Tasks.Task<string> LoginAsync();
        
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseObject))]
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/PMSAutoAssignVTBlock", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        PMSAutoAssignVTBlockResponse PMSAutoAssignVTBlock(PMSAutoAssignVTBlockRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/PMSAutoAssignVTBlock", ReplyAction="*")]
        System.Threading.Tasks.Task<PMSAutoAssignVTBlockResponse> PMSAutoAssignVTBlockAsync(PMSAutoAssignVTBlockRequest request);
        
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseObject))]
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/GetVTInfo", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        GetVTInfoResponse GetVTInfo(GetVTInfoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/GetVTInfo", ReplyAction="*")]
        System.Threading.Tasks.Task<GetVTInfoResponse> GetVTInfoAsync(GetVTInfoRequest request);
        
        [System.ServiceModel.ServiceKnownTypeAttribute(typeof(BaseObject))]
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ReProcessOfImportErrors", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        void ReProcessOfImportErrors(string commaSeparatedCommunityNumbers);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://veltetro.com/visitorregistration/ReProcessOfImportErrors", ReplyAction="*")]
        System.Threading.Tasks.Task ReProcessOfImportErrorsAsync(string commaSeparatedCommunityNumbers);
    }
}
