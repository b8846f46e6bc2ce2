/*
 * Implements its base class's audio processor operations over a WCF client for a device's system
 * management service, reached at a plain HTTP address built from the given host. InternalConnect
 * has to run first, because the request methods use the client field without a null check. Each
 * read hands ExecuteMethod a Begin/End pair, a request object, a source key and a callback that
 * writes the reply into Statuses under that key. Macros are exposed to callers by their position
 * in a cached list. The current-macro read reports that position, and the set-macro call turns it
 * back into the device's own macro id.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using WelsaLio.Device.AudioProcessors.API.DolbyCP950;

namespace WelsaLio.Device.AudioProcessors
{
    internal sealed class SMServiceClient : AudioProcessorDolbyCp850
    {
        private SystemManagementService_v1_1Client sms;
        /// <summary>
        /// Cached macros in device order. It is empty until the InternalGetMacrosList callback
        /// runs, so lookups made before then find nothing.
        /// </summary>
        private List<macro> m_MacroList = new List<macro>();

        /// <summary>
        /// Returns the position of the first macro whose name matches exactly (ordinal,
        /// case-sensitive) as an invariant-culture string, searching only the first eight entries.
        /// No match gives an empty string; e.g. names [A, B, C] with name "C" give "2".
        /// </summary>
        private static string FindMacroIndex(List<macro> macros, string name)
        {
            string result = string.Empty;
            for (int i = 0; i < Math.Min(macros.Count, 8); i++)
            {
                if (StringComparer.Ordinal.Equals(macros[i].name, name))
                {
                    result = i.ToString(System.Globalization.CultureInfo.InvariantCulture);
                    break;
                }
            }
            return result;
        }

        /// <summary>
        /// Inverse of FindMacroIndex: parses id as a list position and returns that macro. It
        /// returns null when id is not an integer or is outside 0..Count-1, so "2" on a three-item
        /// list gives the third macro and "3" gives null.
        /// </summary>
        private static macro FindMacroById(List<macro> macros, string id)
        {
            int index;
            if (!int.TryParse(id, out index))
            {
                return null;
            }
            if (index < 0 || index >= macros.Count)
            {
                return null;
            }
            return macros[index];
        }

        private void sms_Faulted(object sender, EventArgs e)
        {
        }

        protected override void InternalConnect(string address, BasicHttpBinding binding)
        {
            try
            {
                // A client still in the Created state is reused and only opened. Any other
                // existing client is unhooked and aborted, then replaced, because a closed or
                // faulted WCF communication object cannot be opened again.
                if (sms == null || sms.State != CommunicationState.Created)
                {
                    if (sms != null)
                    {
                        sms.ChannelFactory.Faulted -= sms_Faulted;
                        sms.Abort();
                    }
                    sms = new SystemManagementService_v1_1Client(binding, new EndpointAddress(new Uri("http://" + address + "/service/SystemManagementService_v1.1")));
                    sms.ChannelFactory.Faulted += sms_Faulted;
                }
                sms.Open();
            }
            catch (Exception)
            {
                // Dropping the client on any failure makes InternalIsConnected report false and
                // makes the next connect build a fresh one. The exception still reaches the
                // caller.
                sms = null;
                throw;
            }
        }

        protected override void InternalGetMacrosList()
        {
            var request = new listMacrosRequest();

            // Do another async request here to ensure UI doesn't block.
            ExecuteMethod<listMacrosRequest, macro[]>(
            sms.BeginlistMacros, sms.EndlistMacros, request, string.Empty,
            delegate (macro[] results, string source)
            {
                // Filling a local list and then swapping the field means readers of m_MacroList
                // see either the old list or the complete new one, never a partly filled list.
                List<macro> macroList = new List<macro>();
                macroList.AddRange(results);
                m_MacroList = macroList;
            }
            );
        }

        protected override void InternalGetCurrentMacro()
        {
            var request = new getCurrentMacroRequest();

            ExecuteMethod<getCurrentMacroRequest, getCurrentMacroResponse>(
            sms.BegingetCurrentMacro, sms.EndgetCurrentMacro, request, StrReceiveCmdCurMacro,
                    delegate (getCurrentMacroResponse results, string source)
                    {
                        // Stores the current macro as its position in the cached list rather than
                        // its name, so the value matches what InternalSetMacro accepts. An
                        // unloaded list or an unknown name stores an empty value.
                        Statuses[source] = new S_Status
                        {
                            Value = FindMacroIndex(m_MacroList, results.macro.name)
                        };
                    }
            );
        }

        protected override void InternalGetMute()
        {
            var request = new getMuteRequest();

            // Do another async request here to ensure UI doesn't block.
            ExecuteMethod<getMuteRequest, getMuteResponse>(
            sms.BegingetMute, sms.EndgetMute, request, StrReceiveCmdMute,
            delegate (getMuteResponse results, string source)
            {
                // Turns the boolean into one of the two mute reply constants kept in the status
                // table.
                Statuses[source] = new S_Status
                {
                    Value = results.isMuted ? StrCMD_RX_MUTE_RSP_SHIFT_ON : StrCMD_RX_MUTE_RSP_SHIFT_OFF
                };
            }
            );
        }

        private void GetGainCallback(getGainResponse results, string source)
        {
            Statuses[source] = new S_Status
            {
                Value = results.gain
            };
        }

        protected override void InternalGetGain()
        {
            var request = new getGainRequest();

            // Do another async request here to ensure UI doesn't block.
            ExecuteMethod<getGainRequest, getGainResponse>(
            sms.BegingetGain, sms.EndgetGain, request, StrReceiveCmdGain, GetGainCallback);
        }

        protected override bool InternalIsConnected()
        {
            if (sms == null)
            {
                return false;
            }
            // Connection is judged by the channel factory's state, not by the client's own state.
            return sms.ChannelFactory.State == CommunicationState.Opened;
        }

        protected override void InternalSetGain(string gain)
        {
            var request = new setGainRequest { gain = gain };
            ExecuteMethod<setGainRequest, setGainResponse>(
            sms.BeginsetGain, sms.EndsetGain, request);
        }

        protected override void InternalSetMacro(string macroIdx)
        {
            // macroIdx is a position in the cached list (the same order GetMacroArray yields), not
            // a device id. An unparsable or out-of-range position sends nothing.
            macro result = FindMacroById(m_MacroList, macroIdx);
            if (result == null)
            {
                return;
            }
            var request = new setCurrentMacroRequest { id = result.id };

            ExecuteMethod<setCurrentMacroRequest, setCurrentMacroResponse>(
                sms.BeginsetCurrentMacro, sms.EndsetCurrentMacro, request);
        }

        protected override void InternalSetMute(bool muteEnabled)
        {
            // Perform the Async request.
            var request = new setMuteRequest { shouldBeMuted = muteEnabled };
            ExecuteMethod<setMuteRequest, setMuteResponse>(
            sms.BeginsetMute, sms.EndsetMute, request);
        }

        public override IEnumerable<string> GetMacroArray()
        {
            // Select reads the field at call time, so a later list swap leaves an already returned
            // sequence on the old list.
            return m_MacroList.Select(a => a.name);
        }
    }
}
