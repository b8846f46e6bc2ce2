using System.Linq;

namespace WelsaLio.Device.AudioProcessors
{
    internal sealed class SMServiceClient : AudioProcessorDolbyCp850
    {
        private WelsaLio.Device.AudioProcessors.API.DolbyCP950.SystemManagementService_v1_1Client TS62Client;
        private System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro> __macros = new System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro>();

        private static string FindMacroIndex(System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro> macros, string name)
        {
            string result = string.Empty;
            for (int i = 0; i < System.Math.Min(macros.Count, 8); i++)
            {
                if (System.StringComparer.Ordinal.Equals(macros[i].name, name))
                {
                    result = i.ToString(System.Globalization.CultureInfo.InvariantCulture);
                    break;
                }
            }
            return result;
        }

        private static WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro FindMacroId(System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro> macros, string name)
        {
            int index;
            if (!int.TryParse(name, out index))
            {
                return null;
            }
            if (index < 0 || index >= macros.Count)
            {
                return null;
            }
            return macros[index];
        }

        private void LogonStatus(object sender, System.EventArgs e)
        {
        }

        protected override void InternalConnect(string _ip, System.ServiceModel.BasicHttpBinding _binding)
        {
            try
            {
                if (TS62Client == null || TS62Client.State != System.ServiceModel.CommunicationState.Created)
                {
                    if (TS62Client != null)
                    {
                        TS62Client.ChannelFactory.Faulted -= LogonStatus;
                        TS62Client.Abort();
                    }
                    TS62Client = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.SystemManagementService_v1_1Client(_binding, new System.ServiceModel.EndpointAddress(new System.Uri("http://" + _ip + "/service/SystemManagementService_v1.1")));
                    TS62Client.ChannelFactory.Faulted += LogonStatus;
                }
                TS62Client.Open();
            }
            catch (System.Exception)
            {
                TS62Client = null;
                throw;
            }
        }

        protected override void InternalGetMacrosList()
        {
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.listMacrosRequest() { };

            // Do another async request here to ensure UI doesn't block.
            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.listMacrosRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro[]>(
            TS62Client.BeginlistMacros, TS62Client.EndlistMacros, request, string.Empty,
            delegate (WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro[] results, string source)
            {
                System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro> macroList = new System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro>();
                macroList.AddRange(results);
                __macros = macroList;
            }
            );
        }

        protected override void InternalGetCurrentMacro()
        {
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.getCurrentMacroRequest() { };

            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.getCurrentMacroRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.getCurrentMacroResponse>(
            TS62Client.BegingetCurrentMacro, TS62Client.EndgetCurrentMacro, request, "DOLBY_AP1_MACRO_GET",
                    delegate (WelsaLio.Device.AudioProcessors.API.DolbyCP950.getCurrentMacroResponse results, string source)
                    {
                        System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro> curMacroList = __macros;
                        string returnString = FindMacroIndex(curMacroList, results.macro.name);
                        WelsaLio_Device.AudioProcessor.S_Status s_Status = new WelsaLio_Device.AudioProcessor.S_Status()
                        {
                            Value = returnString
                        };
                        S_Devices[source] = s_Status;
                    }
            );
        }

        protected override void InternalGetMute()
        {
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.getMuteRequest() { };

            // Do another async request here to ensure UI doesn't block.
            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.getMuteRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.getMuteResponse>(
            TS62Client.BegingetMute, TS62Client.EndgetMute, request, "DOLBY_AP1_MUTE_GET",
            delegate (WelsaLio.Device.AudioProcessors.API.DolbyCP950.getMuteResponse results, string source)
            {
                WelsaLio_Device.AudioProcessor.S_Status s_Status = new WelsaLio_Device.AudioProcessor.S_Status()
                {
                    Value = results.isMuted ? "true" : "false"
                };
                S_Devices[source] = s_Status;
            }
            );
        }

        private void _GetGainImplCallback(WelsaLio.Device.AudioProcessors.API.DolbyCP950.getGainResponse results, string source)
        {
            WelsaLio_Device.AudioProcessor.S_Status s_Status = new WelsaLio_Device.AudioProcessor.S_Status()
            {
                Value = results.gain
            };
            S_Devices[source] = s_Status;
        }

        protected override void InternalGetGain()
        {
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.getGainRequest() { };

            // Do another async request here to ensure UI doesn't block.
            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.getGainRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.getGainResponse>(
            TS62Client.BegingetGain, TS62Client.EndgetGain, request, "DOLBY_AP1_GAIN_GET", _GetGainImplCallback);
        }

        protected override bool InternalIsConnected()
        {
            if (TS62Client == null)
            {
                return false;
            }
            return TS62Client.ChannelFactory.State == System.ServiceModel.CommunicationState.Opened;
        }

        protected override void InternalSetGain(string _value)
        {
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.setGainRequest() { gain = _value };
            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.setGainRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.setGainResponse>(
            TS62Client.BeginsetGain, TS62Client.EndsetGain, request);
        }

        protected override void InternalSetMacro(string _name)
        {
            System.Collections.Generic.List<WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro> curMacroList = __macros;
            WelsaLio.Device.AudioProcessors.API.DolbyCP950.macro result = FindMacroId(curMacroList, _name);
            if (result == null)
            {
                return;
            }
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.setCurrentMacroRequest() { id = result.id };

            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.setCurrentMacroRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.setCurrentMacroResponse>(
                TS62Client.BeginsetCurrentMacro, TS62Client.EndsetCurrentMacro, request);
        }

        protected override void InternalSetMute(bool _value)
        {
            // Perform the Async request.
            var request = new WelsaLio.Device.AudioProcessors.API.DolbyCP950.setMuteRequest() { shouldBeMuted = _value };
            ExecuteMethod<WelsaLio.Device.AudioProcessors.API.DolbyCP950.setMuteRequest, WelsaLio.Device.AudioProcessors.API.DolbyCP950.setMuteResponse>(
            TS62Client.BeginsetMute, TS62Client.EndsetMute, request);
        }

        public override System.Collections.Generic.IEnumerable<System.String> GetMacroArray()
        {
            return __macros.Select(a => a.name);
        }
    }
}
