// The half of the CP950 client that the half beside it leaves out: the construction, the operations that
// SMServiceClient calls, the rest of getWayParams, and the fields, events and event arguments of the
// event-based calls.
namespace WelsaLio.Device.AudioProcessors.API.DolbyCP950 {
    
    
    public partial class SystemManagementService_v1_1Client {
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate onBegingetWayParamsDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate onEndgetWayParamsDelegate;
        
        private System.Threading.SendOrPostCallback ongetWayParamsCompletedDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate onBegingetWayFiltersDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate onEndgetWayFiltersDelegate;
        
        private System.Threading.SendOrPostCallback ongetWayFiltersCompletedDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate onBeginsetWayFilterDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate onEndsetWayFilterDelegate;
        
        private System.Threading.SendOrPostCallback onsetWayFilterCompletedDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate onBegindeleteWayFilterDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate onEnddeleteWayFilterDelegate;
        
        private System.Threading.SendOrPostCallback ondeleteWayFilterCompletedDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate onBegingetWayCountDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate onEndgetWayCountDelegate;
        
        private System.Threading.SendOrPostCallback ongetWayCountCompletedDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate onBegingetHotButtonAssignmentsDelegate;
        
        private System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate onEndgetHotButtonAssignmentsDelegate;
        
        private System.Threading.SendOrPostCallback ongetHotButtonAssignmentsCompletedDelegate;
        
        public SystemManagementService_v1_1Client(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public event System.EventHandler<getWayParamsCompletedEventArgs> getWayParamsCompleted;
        
        public event System.EventHandler<getWayFiltersCompletedEventArgs> getWayFiltersCompleted;
        
        public event System.EventHandler<setWayFilterCompletedEventArgs> setWayFilterCompleted;
        
        public event System.EventHandler<deleteWayFilterCompletedEventArgs> deleteWayFilterCompleted;
        
        public event System.EventHandler<getWayCountCompletedEventArgs> getWayCountCompleted;
        
        public event System.EventHandler<getHotButtonAssignmentsCompletedEventArgs> getHotButtonAssignmentsCompleted;
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        listMacrosResponse SystemManagementService_v1_1.listMacros(listMacrosRequest1 request) {
            return base.Channel.listMacros(request);
        }
        
        public macro[] listMacros(listMacrosRequest listMacrosRequest) {
            listMacrosRequest1 inValue = new listMacrosRequest1();
            inValue.listMacrosRequest = listMacrosRequest;
            listMacrosResponse retVal = ((SystemManagementService_v1_1)(this)).listMacros(inValue);
            return retVal.listMacrosResponse1;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BeginlistMacros(listMacrosRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginlistMacros(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginlistMacros(listMacrosRequest listMacrosRequest, System.AsyncCallback callback, object asyncState) {
            listMacrosRequest1 inValue = new listMacrosRequest1();
            inValue.listMacrosRequest = listMacrosRequest;
            return ((SystemManagementService_v1_1)(this)).BeginlistMacros(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        listMacrosResponse SystemManagementService_v1_1.EndlistMacros(System.IAsyncResult result) {
            return base.Channel.EndlistMacros(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public macro[] EndlistMacros(System.IAsyncResult result) {
            listMacrosResponse retVal = ((SystemManagementService_v1_1)(this)).EndlistMacros(result);
            return retVal.listMacrosResponse1;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getCurrentMacroResponse1 SystemManagementService_v1_1.getCurrentMacro(getCurrentMacroRequest1 request) {
            return base.Channel.getCurrentMacro(request);
        }
        
        public getCurrentMacroResponse getCurrentMacro(getCurrentMacroRequest getCurrentMacroRequest) {
            getCurrentMacroRequest1 inValue = new getCurrentMacroRequest1();
            inValue.getCurrentMacroRequest = getCurrentMacroRequest;
            getCurrentMacroResponse1 retVal = ((SystemManagementService_v1_1)(this)).getCurrentMacro(inValue);
            return retVal.getCurrentMacroResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BegingetCurrentMacro(getCurrentMacroRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BegingetCurrentMacro(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BegingetCurrentMacro(getCurrentMacroRequest getCurrentMacroRequest, System.AsyncCallback callback, object asyncState) {
            getCurrentMacroRequest1 inValue = new getCurrentMacroRequest1();
            inValue.getCurrentMacroRequest = getCurrentMacroRequest;
            return ((SystemManagementService_v1_1)(this)).BegingetCurrentMacro(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getCurrentMacroResponse1 SystemManagementService_v1_1.EndgetCurrentMacro(System.IAsyncResult result) {
            return base.Channel.EndgetCurrentMacro(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public getCurrentMacroResponse EndgetCurrentMacro(System.IAsyncResult result) {
            getCurrentMacroResponse1 retVal = ((SystemManagementService_v1_1)(this)).EndgetCurrentMacro(result);
            return retVal.getCurrentMacroResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setCurrentMacroResponse1 SystemManagementService_v1_1.setCurrentMacro(setCurrentMacroRequest1 request) {
            return base.Channel.setCurrentMacro(request);
        }
        
        public setCurrentMacroResponse setCurrentMacro(setCurrentMacroRequest setCurrentMacroRequest) {
            setCurrentMacroRequest1 inValue = new setCurrentMacroRequest1();
            inValue.setCurrentMacroRequest = setCurrentMacroRequest;
            setCurrentMacroResponse1 retVal = ((SystemManagementService_v1_1)(this)).setCurrentMacro(inValue);
            return retVal.setCurrentMacroResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BeginsetCurrentMacro(setCurrentMacroRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginsetCurrentMacro(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginsetCurrentMacro(setCurrentMacroRequest setCurrentMacroRequest, System.AsyncCallback callback, object asyncState) {
            setCurrentMacroRequest1 inValue = new setCurrentMacroRequest1();
            inValue.setCurrentMacroRequest = setCurrentMacroRequest;
            return ((SystemManagementService_v1_1)(this)).BeginsetCurrentMacro(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setCurrentMacroResponse1 SystemManagementService_v1_1.EndsetCurrentMacro(System.IAsyncResult result) {
            return base.Channel.EndsetCurrentMacro(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public setCurrentMacroResponse EndsetCurrentMacro(System.IAsyncResult result) {
            setCurrentMacroResponse1 retVal = ((SystemManagementService_v1_1)(this)).EndsetCurrentMacro(result);
            return retVal.setCurrentMacroResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getGainResponse1 SystemManagementService_v1_1.getGain(getGainRequest1 request) {
            return base.Channel.getGain(request);
        }
        
        public getGainResponse getGain(getGainRequest getGainRequest) {
            getGainRequest1 inValue = new getGainRequest1();
            inValue.getGainRequest = getGainRequest;
            getGainResponse1 retVal = ((SystemManagementService_v1_1)(this)).getGain(inValue);
            return retVal.getGainResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BegingetGain(getGainRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BegingetGain(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BegingetGain(getGainRequest getGainRequest, System.AsyncCallback callback, object asyncState) {
            getGainRequest1 inValue = new getGainRequest1();
            inValue.getGainRequest = getGainRequest;
            return ((SystemManagementService_v1_1)(this)).BegingetGain(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getGainResponse1 SystemManagementService_v1_1.EndgetGain(System.IAsyncResult result) {
            return base.Channel.EndgetGain(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public getGainResponse EndgetGain(System.IAsyncResult result) {
            getGainResponse1 retVal = ((SystemManagementService_v1_1)(this)).EndgetGain(result);
            return retVal.getGainResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setGainResponse1 SystemManagementService_v1_1.setGain(setGainRequest1 request) {
            return base.Channel.setGain(request);
        }
        
        public setGainResponse setGain(setGainRequest setGainRequest) {
            setGainRequest1 inValue = new setGainRequest1();
            inValue.setGainRequest = setGainRequest;
            setGainResponse1 retVal = ((SystemManagementService_v1_1)(this)).setGain(inValue);
            return retVal.setGainResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BeginsetGain(setGainRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginsetGain(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginsetGain(setGainRequest setGainRequest, System.AsyncCallback callback, object asyncState) {
            setGainRequest1 inValue = new setGainRequest1();
            inValue.setGainRequest = setGainRequest;
            return ((SystemManagementService_v1_1)(this)).BeginsetGain(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setGainResponse1 SystemManagementService_v1_1.EndsetGain(System.IAsyncResult result) {
            return base.Channel.EndsetGain(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public setGainResponse EndsetGain(System.IAsyncResult result) {
            setGainResponse1 retVal = ((SystemManagementService_v1_1)(this)).EndsetGain(result);
            return retVal.setGainResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getMuteResponse1 SystemManagementService_v1_1.getMute(getMuteRequest1 request) {
            return base.Channel.getMute(request);
        }
        
        public getMuteResponse getMute(getMuteRequest getMuteRequest) {
            getMuteRequest1 inValue = new getMuteRequest1();
            inValue.getMuteRequest = getMuteRequest;
            getMuteResponse1 retVal = ((SystemManagementService_v1_1)(this)).getMute(inValue);
            return retVal.getMuteResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BegingetMute(getMuteRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BegingetMute(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BegingetMute(getMuteRequest getMuteRequest, System.AsyncCallback callback, object asyncState) {
            getMuteRequest1 inValue = new getMuteRequest1();
            inValue.getMuteRequest = getMuteRequest;
            return ((SystemManagementService_v1_1)(this)).BegingetMute(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getMuteResponse1 SystemManagementService_v1_1.EndgetMute(System.IAsyncResult result) {
            return base.Channel.EndgetMute(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public getMuteResponse EndgetMute(System.IAsyncResult result) {
            getMuteResponse1 retVal = ((SystemManagementService_v1_1)(this)).EndgetMute(result);
            return retVal.getMuteResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setMuteResponse1 SystemManagementService_v1_1.setMute(setMuteRequest1 request) {
            return base.Channel.setMute(request);
        }
        
        public setMuteResponse setMute(setMuteRequest setMuteRequest) {
            setMuteRequest1 inValue = new setMuteRequest1();
            inValue.setMuteRequest = setMuteRequest;
            setMuteResponse1 retVal = ((SystemManagementService_v1_1)(this)).setMute(inValue);
            return retVal.setMuteResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BeginsetMute(setMuteRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BeginsetMute(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BeginsetMute(setMuteRequest setMuteRequest, System.AsyncCallback callback, object asyncState) {
            setMuteRequest1 inValue = new setMuteRequest1();
            inValue.setMuteRequest = setMuteRequest;
            return ((SystemManagementService_v1_1)(this)).BeginsetMute(inValue, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setMuteResponse1 SystemManagementService_v1_1.EndsetMute(System.IAsyncResult result) {
            return base.Channel.EndsetMute(result);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public setMuteResponse EndsetMute(System.IAsyncResult result) {
            setMuteResponse1 retVal = ((SystemManagementService_v1_1)(this)).EndsetMute(result);
            return retVal.setMuteResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getWayParamsResponse1 SystemManagementService_v1_1.getWayParams(getWayParamsRequest1 request) {
            return base.Channel.getWayParams(request);
        }
        
        public getWayParamsResponse getWayParams(getWayParamsRequest getWayParamsRequest) {
            getWayParamsRequest1 inValue = new getWayParamsRequest1();
            inValue.getWayParamsRequest = getWayParamsRequest;
            getWayParamsResponse1 retVal = ((SystemManagementService_v1_1)(this)).getWayParams(inValue);
            return retVal.getWayParamsResponse;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.IAsyncResult SystemManagementService_v1_1.BegingetWayParams(getWayParamsRequest1 request, System.AsyncCallback callback, object asyncState) {
            return base.Channel.BegingetWayParams(request, callback, asyncState);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.IAsyncResult BegingetWayParams(getWayParamsRequest getWayParamsRequest, System.AsyncCallback callback, object asyncState) {
            getWayParamsRequest1 inValue = new getWayParamsRequest1();
            inValue.getWayParamsRequest = getWayParamsRequest;
            return ((SystemManagementService_v1_1)(this)).BegingetWayParams(inValue, callback, asyncState);
        }
        
        public void getHotButtonAssignmentsAsync(getHotButtonAssignmentsRequest getHotButtonAssignmentsRequest, object userState) {
            if ((this.onBegingetHotButtonAssignmentsDelegate == null)) {
                this.onBegingetHotButtonAssignmentsDelegate = new System.ServiceModel.ClientBase<SystemManagementService_v1_1>.BeginOperationDelegate(this.OnBegingetHotButtonAssignments);
            }
            if ((this.onEndgetHotButtonAssignmentsDelegate == null)) {
                this.onEndgetHotButtonAssignmentsDelegate = new System.ServiceModel.ClientBase<SystemManagementService_v1_1>.EndOperationDelegate(this.OnEndgetHotButtonAssignments);
            }
            if ((this.ongetHotButtonAssignmentsCompletedDelegate == null)) {
                this.ongetHotButtonAssignmentsCompletedDelegate = new System.Threading.SendOrPostCallback(this.OngetHotButtonAssignmentsCompleted);
            }
            base.InvokeAsync(this.onBegingetHotButtonAssignmentsDelegate, new object[] {
                        getHotButtonAssignmentsRequest}, this.onEndgetHotButtonAssignmentsDelegate, this.ongetHotButtonAssignmentsCompletedDelegate, userState);
        }
    }
    
    public partial class getWayParamsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public getWayParamsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public getWayParamsResponse Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((getWayParamsResponse)(this.results[0]));
            }
        }
    }
    
    public partial class getWayFiltersCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public getWayFiltersCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public getWayFiltersResponse Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((getWayFiltersResponse)(this.results[0]));
            }
        }
    }
    
    public partial class setWayFilterCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public setWayFilterCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public setWayFilterResponse Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((setWayFilterResponse)(this.results[0]));
            }
        }
    }
    
    public partial class deleteWayFilterCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public deleteWayFilterCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public deleteWayFilterResponse Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((deleteWayFilterResponse)(this.results[0]));
            }
        }
    }
    
    public partial class getWayCountCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public getWayCountCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public getWayCountResponse Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((getWayCountResponse)(this.results[0]));
            }
        }
    }
    
    public partial class getHotButtonAssignmentsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
        
        private object[] results;
        
        public getHotButtonAssignmentsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }
        
        public hotButtonAssignment[] Result {
            get {
                base.RaiseExceptionIfNecessary();
                return ((hotButtonAssignment[])(this.results[0]));
            }
        }
    }
}
