/*
 * Drives a CP850 DSP through its SOAP system management service, using a WCF client instead of a
 * text protocol. InternalConnect creates or reuses the client. Each other Internal method builds a
 * request and passes the client's Begin/End pair to ExecuteMethod, and read callbacks store their
 * results in Statuses under the key they are given. Macros are addressed by their position in
 * m_MacroList, so InternalGetMacrosList has to run first. With an empty list, reads report an
 * empty index and writes do nothing.
 */
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.ServiceModel;
using WelsaLio.Device.AudioProcessors.API.DolbyCP850;

namespace WelsaLio.Device
{
    internal sealed class AudioProcessorDolbyCp850Dsp : AudioProcessorDolbyCp850
    {
        /// <summary>
        /// Null until connected, and reset to null when connecting fails. The get and set methods
        /// dereference it without a check, so they need a successful InternalConnect first.
        /// </summary>
        private SystemManagementService_v1_1Client sms;
        /// <summary>
        /// Replaced whole, never changed in place, by the listMacros callback. Readers copy the
        /// reference once, so each lookup works against a single list.
        /// </summary>
        private System.Collections.Generic.List<macro> m_MacroList = new System.Collections.Generic.List<macro>();

        public AudioProcessorDolbyCp850Dsp()
        {
        }

        /// <summary>
        /// Returns the position of the first exact, case-sensitive name match as an
        /// invariant-culture string, or empty. For example, a match at index 9 of a ten-entry list
        /// lies outside the scan and also yields empty.
        /// </summary>
        private static string GetMacroId(System.Collections.Generic.List<macro> list, string macroName)
        {
            string ret = string.Empty;
            for (var i = 0; i < Math.Min(list.Count, 8); i++) // DSP supports macros from 0 to 7
                if (StringComparer.Ordinal.Equals(list[i].name, macroName))
                {
                    ret = i.ToString(System.Globalization.CultureInfo.InvariantCulture);
                    break;
                }

            return ret;
        }

        /// <summary>
        /// Reverses GetMacroId but is bounded only by the list count, not by 8. For id "3" and a
        /// two-entry list, n is 3 and null is returned.
        /// </summary>
        private static macro GetMacroById(System.Collections.Generic.List<macro> list, string id)
        {
            if (!int.TryParse(id, out var n)) return null; // id is not a number

            return n < 0 || n >= list.Count ? null : list[n];
        }

        private void sms_Faulted(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Reuses a client still in the Created state; any other state, or none, gets a fresh
        /// client pointed at the unit's static control port, and the old one is aborted.
        /// </summary>
        protected override void InternalConnect(string address, BasicHttpBinding binding)
        {
            try
            {
                if (sms == null || sms.State != CommunicationState.Created)
                {
                    if (sms != null)
                    {
                        sms.ChannelFactory.Faulted -= sms_Faulted;
                        sms.Abort();
                    }
                    sms = new SystemManagementService_v1_1Client(binding, new EndpointAddress(new Uri("http://" + address + "/web_services/dsp_sms/StaticControlPort")));
                    sms.ChannelFactory.Faulted += sms_Faulted;
                }

                sms.Open();
            }
            catch (Exception)
            {
                // Clearing the field makes InternalIsConnected report false and makes the next
                // connect build a new client. The exception still reaches the caller.
                sms = null;
                throw;
            }
        }

        protected override void InternalGetMacrosList()
        {
            var request = new listMacrosRequest();

            // An empty key is passed because this result goes into m_MacroList, not into Statuses.
            ExecuteMethod(sms.BeginlistMacros, sms.EndlistMacros, request, string.Empty, (result, key) =>
            {
                var list = new System.Collections.Generic.List<macro>();
                list.AddRange(result);
                m_MacroList = list;
            });
        }

        protected override void InternalGetCurrentMacro()
        {
            var request = new getCurrentMacroRequest();

            ExecuteMethod(sms.BegingetCurrentMacro, sms.EndgetCurrentMacro, request, StrReceiveCmdCurMacro, (result, key) =>
            {
                var list = m_MacroList;
                // The device reports the current macro by name. Converting it to a list position
                // gives the same index form that InternalSetMacro accepts.
                string macroIdx = GetMacroId(list, result.macro.name);

                Statuses[key] = new WelsaLio_Device.AudioProcessor.S_Status { Value = macroIdx };
            });
        }

        protected override void InternalGetMute()
        {
            var request = new getMuteRequest();

            ExecuteMethod(sms.BegingetMute, sms.EndgetMute,
                request,
                StrReceiveCmdMute,
                (result, key) =>
                {
                    // Stores one of the two mute response constants rather than the boolean
                    // itself.
                    Statuses[key] = new WelsaLio_Device.AudioProcessor.S_Status { Value = result.isMuted ? StrCMD_RX_MUTE_RSP_SHIFT_ON : StrCMD_RX_MUTE_RSP_SHIFT_OFF };
                });
        }

        protected override void InternalGetGain()
        {
            var request = new getGainRequest();

            ExecuteMethod(sms.BegingetGain, sms.EndgetGain, request, StrReceiveCmdGain,
                (result, key) =>
                {
                    Statuses[key] = new WelsaLio_Device.AudioProcessor.S_Status { Value = result.gain };
                });
        }

        protected override bool InternalIsConnected()
        {
            if (sms == null) return false;

            // Checks the channel factory's state rather than the client's own state.
            return sms.ChannelFactory.State == CommunicationState.Opened;
        }

        protected override void InternalSetGain(string gain)
        {
            var request = new setGainRequest {gain = gain};
            ExecuteMethod(sms.BeginsetGain, sms.EndsetGain, request);
        }

        protected override void InternalSetMacro(string macroIdx)
        {
            var list = m_MacroList;
            // macroIdx is a position in m_MacroList, not a device macro id, and the matching
            // entry's id is what gets sent. An unknown or out-of-range index returns without
            // sending any request.
            var macro = GetMacroById(list, macroIdx);

            if (macro == null) return;

            var request = new setCurrentMacroRequest {id = macro.id};
            ExecuteMethod(sms.BeginsetCurrentMacro, sms.EndsetCurrentMacro, request);
        }

        protected override void InternalSetMute(bool muteEnabled)
        {
            var request = new setMuteRequest {shouldBeMuted = muteEnabled};
            ExecuteMethod(sms.BeginsetMute, sms.EndsetMute, request);
        }

        public override System.Collections.Generic.IEnumerable<string> GetMacroArray()
        {
            // The order matches the indices used by GetMacroId and GetMacroById. The projection is
            // over whichever list is current when this method is called.
            return m_MacroList.Select(c => c.name);
        }
    }
}
