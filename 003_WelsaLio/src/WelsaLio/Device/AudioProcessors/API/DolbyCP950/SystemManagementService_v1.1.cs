// The service contract that SystemManagementService_v1_1Client implements (CP950), with the message and data types it
// names. Types that the drivers read carry their members; the others hold only what the client touches.
// On the wire: document/literal SOAP 1.1; the action of operation X is
// http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/X; the body holds one element, XRequest or
// XResponse, in the namespace .../smi/v1_0 (.../smi/v1_1 for the way operations), whose children are unqualified;
// a macro's id and name are qualified in .../smi/v1/schemas/systemmanagement.
namespace WelsaLio.Device.AudioProcessors.API.DolbyCP950 {
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    [System.ServiceModel.XmlSerializerFormatAttribute()]
    public interface SystemManagementService_v1_1 {
        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/listMacros", ReplyAction="*")]
        listMacrosResponse listMacros(listMacrosRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/listMacros", ReplyAction="*")]
        System.IAsyncResult BeginlistMacros(listMacrosRequest1 request, System.AsyncCallback callback, object asyncState);

        listMacrosResponse EndlistMacros(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getCurrentMacro", ReplyAction="*")]
        getCurrentMacroResponse1 getCurrentMacro(getCurrentMacroRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getCurrentMacro", ReplyAction="*")]
        System.IAsyncResult BegingetCurrentMacro(getCurrentMacroRequest1 request, System.AsyncCallback callback, object asyncState);

        getCurrentMacroResponse1 EndgetCurrentMacro(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setCurrentMacro", ReplyAction="*")]
        setCurrentMacroResponse1 setCurrentMacro(setCurrentMacroRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setCurrentMacro", ReplyAction="*")]
        System.IAsyncResult BeginsetCurrentMacro(setCurrentMacroRequest1 request, System.AsyncCallback callback, object asyncState);

        setCurrentMacroResponse1 EndsetCurrentMacro(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getGain", ReplyAction="*")]
        getGainResponse1 getGain(getGainRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getGain", ReplyAction="*")]
        System.IAsyncResult BegingetGain(getGainRequest1 request, System.AsyncCallback callback, object asyncState);

        getGainResponse1 EndgetGain(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setGain", ReplyAction="*")]
        setGainResponse1 setGain(setGainRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setGain", ReplyAction="*")]
        System.IAsyncResult BeginsetGain(setGainRequest1 request, System.AsyncCallback callback, object asyncState);

        setGainResponse1 EndsetGain(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getMute", ReplyAction="*")]
        getMuteResponse1 getMute(getMuteRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getMute", ReplyAction="*")]
        System.IAsyncResult BegingetMute(getMuteRequest1 request, System.AsyncCallback callback, object asyncState);

        getMuteResponse1 EndgetMute(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setMute", ReplyAction="*")]
        setMuteResponse1 setMute(setMuteRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setMute", ReplyAction="*")]
        System.IAsyncResult BeginsetMute(setMuteRequest1 request, System.AsyncCallback callback, object asyncState);

        setMuteResponse1 EndsetMute(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getWayParams", ReplyAction="*")]
        getWayParamsResponse1 getWayParams(getWayParamsRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getWayParams", ReplyAction="*")]
        System.IAsyncResult BegingetWayParams(getWayParamsRequest1 request, System.AsyncCallback callback, object asyncState);

        getWayParamsResponse1 EndgetWayParams(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getWayFilters", ReplyAction="*")]
        getWayFiltersResponse1 getWayFilters(getWayFiltersRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getWayFilters", ReplyAction="*")]
        System.IAsyncResult BegingetWayFilters(getWayFiltersRequest1 request, System.AsyncCallback callback, object asyncState);

        getWayFiltersResponse1 EndgetWayFilters(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setWayFilter", ReplyAction="*")]
        setWayFilterResponse1 setWayFilter(setWayFilterRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setWayFilter", ReplyAction="*")]
        System.IAsyncResult BeginsetWayFilter(setWayFilterRequest1 request, System.AsyncCallback callback, object asyncState);

        setWayFilterResponse1 EndsetWayFilter(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/deleteWayFilter", ReplyAction="*")]
        deleteWayFilterResponse1 deleteWayFilter(deleteWayFilterRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/deleteWayFilter", ReplyAction="*")]
        System.IAsyncResult BegindeleteWayFilter(deleteWayFilterRequest1 request, System.AsyncCallback callback, object asyncState);

        deleteWayFilterResponse1 EnddeleteWayFilter(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getWayCount", ReplyAction="*")]
        getWayCountResponse1 getWayCount(getWayCountRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getWayCount", ReplyAction="*")]
        System.IAsyncResult BegingetWayCount(getWayCountRequest1 request, System.AsyncCallback callback, object asyncState);

        getWayCountResponse1 EndgetWayCount(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getHotButtonAssignments", ReplyAction="*")]
        getHotButtonAssignmentsResponse getHotButtonAssignments(getHotButtonAssignmentsRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getHotButtonAssignments", ReplyAction="*")]
        System.IAsyncResult BegingetHotButtonAssignments(getHotButtonAssignmentsRequest1 request, System.AsyncCallback callback, object asyncState);

        getHotButtonAssignmentsResponse EndgetHotButtonAssignments(System.IAsyncResult result);
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class listMacrosRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listMacrosRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public listMacrosRequest listMacrosRequest;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listMacrosResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listMacrosResponse", Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        [System.Xml.Serialization.XmlArrayItemAttribute("macro", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=false)]
        public macro[] listMacrosResponse1;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getCurrentMacroRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCurrentMacroRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getCurrentMacroRequest getCurrentMacroRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getCurrentMacroResponse {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public macro macro;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCurrentMacroResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getCurrentMacroResponse getCurrentMacroResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setCurrentMacroRequest {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string id;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setCurrentMacroRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setCurrentMacroRequest setCurrentMacroRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setCurrentMacroResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setCurrentMacroResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setCurrentMacroResponse setCurrentMacroResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getGainRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getGainRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getGainRequest getGainRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getGainResponse {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string gain;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getGainResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getGainResponse getGainResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setGainRequest {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string gain;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setGainRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setGainRequest setGainRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setGainResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setGainResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setGainResponse setGainResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getMuteRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getMuteRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getMuteRequest getMuteRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getMuteResponse {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public bool isMuted;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getMuteResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getMuteResponse getMuteResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setMuteRequest {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public bool shouldBeMuted;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setMuteRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setMuteRequest setMuteRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setMuteResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setMuteResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setMuteResponse setMuteResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayParamsRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayParamsRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayParamsRequest getWayParamsRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayParamsResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayParamsResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayParamsResponse getWayParamsResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayFiltersRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayFiltersRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayFiltersRequest getWayFiltersRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayFiltersResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayFiltersResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayFiltersResponse getWayFiltersResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class setWayFilterRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setWayFilterRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public setWayFilterRequest setWayFilterRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class setWayFilterResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setWayFilterResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public setWayFilterResponse setWayFilterResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class deleteWayFilterRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class deleteWayFilterRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public deleteWayFilterRequest deleteWayFilterRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class deleteWayFilterResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class deleteWayFilterResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public deleteWayFilterResponse deleteWayFilterResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayCountRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayCountRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayCountRequest getWayCountRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayCountResponse { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayCountResponse1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayCountResponse getWayCountResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getHotButtonAssignmentsRequest { }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getHotButtonAssignmentsRequest1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getHotButtonAssignmentsRequest getHotButtonAssignmentsRequest;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getHotButtonAssignmentsResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getHotButtonAssignmentsResponse", Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        [System.Xml.Serialization.XmlArrayItemAttribute("hotButtonAssignment", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=false)]
        public hotButtonAssignment[] getHotButtonAssignmentsResponse1;
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class macro {
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string id;
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string name;
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class hotButtonAssignment { }
}
