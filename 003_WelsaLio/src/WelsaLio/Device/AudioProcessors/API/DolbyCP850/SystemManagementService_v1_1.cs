// The service contract that SystemManagementService_v1_1Client implements, with the message and data types it
// names. Types that the drivers read carry their members; the others hold only what the client touches.
// On the wire: document/literal SOAP 1.1; the action of operation X is
// http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/X; the body holds one element, XRequest or
// XResponse, in the namespace .../smi/v1_0 (.../smi/v1_1 for the way operations), whose children are unqualified;
// a macro's id and name are qualified in .../smi/v1/schemas/systemmanagement.
namespace WelsaLio.Device.AudioProcessors.API.DolbyCP850
{
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    [System.ServiceModel.XmlSerializerFormatAttribute()]
    public interface SystemManagementService_v1_1
    {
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

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isAtmosContent", ReplyAction="*")]
        isAtmosContentResponse1 isAtmosContent(isAtmosContentRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isAtmosContent", ReplyAction="*")]
        System.IAsyncResult BeginisAtmosContent(isAtmosContentRequest1 request, System.AsyncCallback callback, object asyncState);

        isAtmosContentResponse1 EndisAtmosContent(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getAudioStreamInfo", ReplyAction="*")]
        getAudioStreamInfoResponse1 getAudioStreamInfo(getAudioStreamInfoRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getAudioStreamInfo", ReplyAction="*")]
        System.IAsyncResult BegingetAudioStreamInfo(getAudioStreamInfoRequest1 request, System.AsyncCallback callback, object asyncState);

        getAudioStreamInfoResponse1 EndgetAudioStreamInfo(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getAtmosConfigInfo", ReplyAction="*")]
        getAtmosConfigInfoResponse1 getAtmosConfigInfo(getAtmosConfigInfoRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getAtmosConfigInfo", ReplyAction="*")]
        System.IAsyncResult BegingetAtmosConfigInfo(getAtmosConfigInfoRequest1 request, System.AsyncCallback callback, object asyncState);

        getAtmosConfigInfoResponse1 EndgetAtmosConfigInfo(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getAtmosConfig", ReplyAction="*")]
        getAtmosConfigResponse1 getAtmosConfig(getAtmosConfigRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getAtmosConfig", ReplyAction="*")]
        System.IAsyncResult BegingetAtmosConfig(getAtmosConfigRequest1 request, System.AsyncCallback callback, object asyncState);

        getAtmosConfigResponse1 EndgetAtmosConfig(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setAtmosConfig", ReplyAction="*")]
        setAtmosConfigResponse1 setAtmosConfig(setAtmosConfigRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setAtmosConfig", ReplyAction="*")]
        System.IAsyncResult BeginsetAtmosConfig(setAtmosConfigRequest1 request, System.AsyncCallback callback, object asyncState);

        setAtmosConfigResponse1 EndsetAtmosConfig(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getTestSignalOutput", ReplyAction="*")]
        getTestSignalOutputResponse1 getTestSignalOutput(getTestSignalOutputRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getTestSignalOutput", ReplyAction="*")]
        System.IAsyncResult BegingetTestSignalOutput(getTestSignalOutputRequest1 request, System.AsyncCallback callback, object asyncState);

        getTestSignalOutputResponse1 EndgetTestSignalOutput(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setTestSignalOutput", ReplyAction="*")]
        setTestSignalOutputResponse1 setTestSignalOutput(setTestSignalOutputRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setTestSignalOutput", ReplyAction="*")]
        System.IAsyncResult BeginsetTestSignalOutput(setTestSignalOutputRequest1 request, System.AsyncCallback callback, object asyncState);

        setTestSignalOutputResponse1 EndsetTestSignalOutput(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getTestSignalMode", ReplyAction="*")]
        getTestSignalModeResponse1 getTestSignalMode(getTestSignalModeRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getTestSignalMode", ReplyAction="*")]
        System.IAsyncResult BegingetTestSignalMode(getTestSignalModeRequest1 request, System.AsyncCallback callback, object asyncState);

        getTestSignalModeResponse1 EndgetTestSignalMode(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setTestSignalMode", ReplyAction="*")]
        setTestSignalModeResponse1 setTestSignalMode(setTestSignalModeRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setTestSignalMode", ReplyAction="*")]
        System.IAsyncResult BeginsetTestSignalMode(setTestSignalModeRequest1 request, System.AsyncCallback callback, object asyncState);

        setTestSignalModeResponse1 EndsetTestSignalMode(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isBassManagementEnabled", ReplyAction="*")]
        isBassManagementEnabledResponse1 isBassManagementEnabled(isBassManagementEnabledRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isBassManagementEnabled", ReplyAction="*")]
        System.IAsyncResult BeginisBassManagementEnabled(isBassManagementEnabledRequest1 request, System.AsyncCallback callback, object asyncState);

        isBassManagementEnabledResponse1 EndisBassManagementEnabled(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/enableBassManagement", ReplyAction="*")]
        enableBassManagementResponse1 enableBassManagement(enableBassManagementRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/enableBassManagement", ReplyAction="*")]
        System.IAsyncResult BeginenableBassManagement(enableBassManagementRequest1 request, System.AsyncCallback callback, object asyncState);

        enableBassManagementResponse1 EndenableBassManagement(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isGlobalEqEnabled", ReplyAction="*")]
        isGlobalEqEnabledResponse1 isGlobalEqEnabled(isGlobalEqEnabledRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isGlobalEqEnabled", ReplyAction="*")]
        System.IAsyncResult BeginisGlobalEqEnabled(isGlobalEqEnabledRequest1 request, System.AsyncCallback callback, object asyncState);

        isGlobalEqEnabledResponse1 EndisGlobalEqEnabled(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/enableGlobalEq", ReplyAction="*")]
        enableGlobalEqResponse1 enableGlobalEq(enableGlobalEqRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/enableGlobalEq", ReplyAction="*")]
        System.IAsyncResult BeginenableGlobalEq(enableGlobalEqRequest1 request, System.AsyncCallback callback, object asyncState);

        enableGlobalEqResponse1 EndenableGlobalEq(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getDeviceInfo", ReplyAction="*")]
        getDeviceInfoResponse getDeviceInfo(getDeviceInfoRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getDeviceInfo", ReplyAction="*")]
        System.IAsyncResult BegingetDeviceInfo(getDeviceInfoRequest1 request, System.AsyncCallback callback, object asyncState);

        getDeviceInfoResponse EndgetDeviceInfo(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getDeviceAlarms", ReplyAction="*")]
        getDeviceAlarmsResponse getDeviceAlarms(getDeviceAlarmsRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getDeviceAlarms", ReplyAction="*")]
        System.IAsyncResult BegingetDeviceAlarms(getDeviceAlarmsRequest1 request, System.AsyncCallback callback, object asyncState);

        getDeviceAlarmsResponse EndgetDeviceAlarms(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getTimeZone", ReplyAction="*")]
        getTimeZoneResponse1 getTimeZone(getTimeZoneRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getTimeZone", ReplyAction="*")]
        System.IAsyncResult BegingetTimeZone(getTimeZoneRequest1 request, System.AsyncCallback callback, object asyncState);

        getTimeZoneResponse1 EndgetTimeZone(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setTimeZone", ReplyAction="*")]
        setTimeZoneResponse1 setTimeZone(setTimeZoneRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setTimeZone", ReplyAction="*")]
        System.IAsyncResult BeginsetTimeZone(setTimeZoneRequest1 request, System.AsyncCallback callback, object asyncState);

        setTimeZoneResponse1 EndsetTimeZone(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isAutoEqModeEnabled", ReplyAction="*")]
        isAutoEqModeEnabledResponse1 isAutoEqModeEnabled(isAutoEqModeEnabledRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/isAutoEqModeEnabled", ReplyAction="*")]
        System.IAsyncResult BeginisAutoEqModeEnabled(isAutoEqModeEnabledRequest1 request, System.AsyncCallback callback, object asyncState);

        isAutoEqModeEnabledResponse1 EndisAutoEqModeEnabled(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/enableAutoEqMode", ReplyAction="*")]
        enableAutoEqModeResponse1 enableAutoEqMode(enableAutoEqModeRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/enableAutoEqMode", ReplyAction="*")]
        System.IAsyncResult BeginenableAutoEqMode(enableAutoEqModeRequest1 request, System.AsyncCallback callback, object asyncState);

        enableAutoEqModeResponse1 EndenableAutoEqMode(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/performSystemUpgrade", ReplyAction="*")]
        performSystemUpgradeResponse1 performSystemUpgrade(performSystemUpgradeRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/performSystemUpgrade", ReplyAction="*")]
        System.IAsyncResult BeginperformSystemUpgrade(performSystemUpgradeRequest1 request, System.AsyncCallback callback, object asyncState);

        performSystemUpgradeResponse1 EndperformSystemUpgrade(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getCertificate", ReplyAction="*")]
        getCertificateResponse1 getCertificate(getCertificateRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getCertificate", ReplyAction="*")]
        System.IAsyncResult BegingetCertificate(getCertificateRequest1 request, System.AsyncCallback callback, object asyncState);

        getCertificateResponse1 EndgetCertificate(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getSystemVersions", ReplyAction="*")]
        getSystemVersionsResponse getSystemVersions(getSystemVersionsRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/getSystemVersions", ReplyAction="*")]
        System.IAsyncResult BegingetSystemVersions(getSystemVersionsRequest1 request, System.AsyncCallback callback, object asyncState);

        getSystemVersionsResponse EndgetSystemVersions(System.IAsyncResult result);

        [System.ServiceModel.OperationContractAttribute(Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setWayParams", ReplyAction="*")]
        setWayParamsResponse1 setWayParams(setWayParamsRequest1 request);

        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://www.dolby.com/cp/ws/smi/v1_1/SystemManagementService_v1_1/setWayParams", ReplyAction="*")]
        System.IAsyncResult BeginsetWayParams(setWayParamsRequest1 request, System.AsyncCallback callback, object asyncState);

        setWayParamsResponse1 EndsetWayParams(System.IAsyncResult result);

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
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class listMacrosRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listMacrosRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public listMacrosRequest listMacrosRequest;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listMacrosResponse
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listMacrosResponse", Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        [System.Xml.Serialization.XmlArrayItemAttribute("macro", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=false)]
        public macro[] listMacrosResponse1;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getCurrentMacroRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCurrentMacroRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getCurrentMacroRequest getCurrentMacroRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getCurrentMacroResponse
    {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public macro macro;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCurrentMacroResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getCurrentMacroResponse getCurrentMacroResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setCurrentMacroRequest
    {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string id;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setCurrentMacroRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setCurrentMacroRequest setCurrentMacroRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setCurrentMacroResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setCurrentMacroResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setCurrentMacroResponse setCurrentMacroResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getGainRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getGainRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getGainRequest getGainRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getGainResponse
    {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string gain;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getGainResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getGainResponse getGainResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setGainRequest
    {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string gain;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setGainRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setGainRequest setGainRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setGainResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setGainResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setGainResponse setGainResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getMuteRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getMuteRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getMuteRequest getMuteRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getMuteResponse
    {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public bool isMuted;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getMuteResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getMuteResponse getMuteResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setMuteRequest
    {
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public bool shouldBeMuted;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setMuteRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setMuteRequest setMuteRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setMuteResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setMuteResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setMuteResponse setMuteResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isAtmosContentRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isAtmosContentRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isAtmosContentRequest isAtmosContentRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isAtmosContentResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isAtmosContentResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isAtmosContentResponse isAtmosContentResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getAudioStreamInfoRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getAudioStreamInfoRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getAudioStreamInfoRequest getAudioStreamInfoRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getAudioStreamInfoResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getAudioStreamInfoResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getAudioStreamInfoResponse getAudioStreamInfoResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getAtmosConfigInfoRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getAtmosConfigInfoRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getAtmosConfigInfoRequest getAtmosConfigInfoRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getAtmosConfigInfoResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getAtmosConfigInfoResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getAtmosConfigInfoResponse getAtmosConfigInfoResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getAtmosConfigRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getAtmosConfigRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getAtmosConfigRequest getAtmosConfigRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getAtmosConfigResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getAtmosConfigResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getAtmosConfigResponse getAtmosConfigResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setAtmosConfigRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setAtmosConfigRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setAtmosConfigRequest setAtmosConfigRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setAtmosConfigResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setAtmosConfigResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setAtmosConfigResponse setAtmosConfigResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getTestSignalOutputRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getTestSignalOutputRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getTestSignalOutputRequest getTestSignalOutputRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getTestSignalOutputResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getTestSignalOutputResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getTestSignalOutputResponse getTestSignalOutputResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setTestSignalOutputRequest
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setTestSignalOutputResponse
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getTestSignalModeRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getTestSignalModeRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getTestSignalModeRequest getTestSignalModeRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getTestSignalModeResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getTestSignalModeResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getTestSignalModeResponse getTestSignalModeResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setTestSignalModeRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setTestSignalModeRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setTestSignalModeRequest setTestSignalModeRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setTestSignalModeResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class setTestSignalModeResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public setTestSignalModeResponse setTestSignalModeResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isBassManagementEnabledRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isBassManagementEnabledRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isBassManagementEnabledRequest isBassManagementEnabledRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isBassManagementEnabledResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isBassManagementEnabledResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isBassManagementEnabledResponse isBassManagementEnabledResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class enableBassManagementRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class enableBassManagementRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public enableBassManagementRequest enableBassManagementRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class enableBassManagementResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class enableBassManagementResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public enableBassManagementResponse enableBassManagementResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isGlobalEqEnabledRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isGlobalEqEnabledRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isGlobalEqEnabledRequest isGlobalEqEnabledRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isGlobalEqEnabledResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isGlobalEqEnabledResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isGlobalEqEnabledResponse isGlobalEqEnabledResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class enableGlobalEqRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class enableGlobalEqRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public enableGlobalEqRequest enableGlobalEqRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class enableGlobalEqResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class enableGlobalEqResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public enableGlobalEqResponse enableGlobalEqResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getDeviceInfoRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getDeviceInfoRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getDeviceInfoRequest getDeviceInfoRequest;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getDeviceInfoResponse
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getDeviceInfoResponse", Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        [System.Xml.Serialization.XmlArrayItemAttribute("keyValuePair", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=false)]
        public keyValuePair[] getDeviceInfoResponse1;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getDeviceAlarmsRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getDeviceAlarmsRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getDeviceAlarmsRequest getDeviceAlarmsRequest;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getDeviceAlarmsResponse
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getDeviceAlarmsResponse", Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        [System.Xml.Serialization.XmlArrayItemAttribute("alarm", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=false)]
        public alarm[] getDeviceAlarmsResponse1;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getTimeZoneRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getTimeZoneRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getTimeZoneRequest getTimeZoneRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getTimeZoneResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getTimeZoneResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getTimeZoneResponse getTimeZoneResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class setTimeZoneResponse
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isAutoEqModeEnabledRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isAutoEqModeEnabledRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isAutoEqModeEnabledRequest isAutoEqModeEnabledRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class isAutoEqModeEnabledResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class isAutoEqModeEnabledResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public isAutoEqModeEnabledResponse isAutoEqModeEnabledResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class enableAutoEqModeRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class enableAutoEqModeRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public enableAutoEqModeRequest enableAutoEqModeRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class enableAutoEqModeResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class enableAutoEqModeResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public enableAutoEqModeResponse enableAutoEqModeResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class performSystemUpgradeRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class performSystemUpgradeRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public performSystemUpgradeRequest performSystemUpgradeRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class performSystemUpgradeResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class performSystemUpgradeResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public performSystemUpgradeResponse performSystemUpgradeResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getCertificateRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCertificateRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getCertificateRequest getCertificateRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getCertificateResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCertificateResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getCertificateResponse getCertificateResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_0")]
    public class getSystemVersionsRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getSystemVersionsRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        public getSystemVersionsRequest getSystemVersionsRequest;
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getSystemVersionsResponse
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getSystemVersionsResponse", Namespace="http://www.dolby.com/cp/ws/smi/v1_0", Order=0)]
        [System.Xml.Serialization.XmlArrayItemAttribute("keyValuePair", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=false)]
        public keyValuePair[] getSystemVersionsResponse1;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class setWayParamsResponse
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayParamsRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayParamsRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayParamsRequest getWayParamsRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayParamsResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayParamsResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayParamsResponse getWayParamsResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayFiltersRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayFiltersRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayFiltersRequest getWayFiltersRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class getWayFiltersResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getWayFiltersResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public getWayFiltersResponse getWayFiltersResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class setWayFilterResponse
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class deleteWayFilterRequest
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class deleteWayFilterRequest1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public deleteWayFilterRequest deleteWayFilterRequest;
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.dolby.com/cp/ws/smi/v1_1")]
    public class deleteWayFilterResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class deleteWayFilterResponse1
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1_1", Order=0)]
        public deleteWayFilterResponse deleteWayFilterResponse;
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class macro
    {
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string id;
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string name;
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class keyValuePair
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class alarm
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class crossoverFilter
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class parametricFilter
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public class allPassFilter
    {
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public enum polarity
    {
        normal,
        inverted
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement")]
    public enum shelfType
    {
        low,
        high
    }
}
