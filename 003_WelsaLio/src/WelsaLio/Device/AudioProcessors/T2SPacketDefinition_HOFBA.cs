/*
 * Defines message framing and command-name pairing for a text protocol whose messages end with two
 * bytes of value 10. GetReplyName and GetRequestName map the three AP1 get commands to their set
 * replies and back, so a reply can be matched to the request that caused it. The remaining methods
 * describe where a message ends and when a buffered packet is whole.
 */
using System;
using System.Threading.Tasks.Dataflow;

using WelsaLio.Device;
using RpcFramework;

namespace WelsaLio.Device.AudioProcessors
{
    class T2SPacketDefinition_HOFBA : T2SPacketDefinition
    {
        /// <summary>
        /// GetEndOfMessage returns this same array instance every time, so any change a caller
        /// makes to it affects all later calls.
        /// </summary>
        private readonly byte[] eomPacket = { 10, 10 };
        protected override string GetReplyName(string _name)
        {
            // Upper-casing makes the lookup case-insensitive. Names other than the three known
            // gets return an empty string.
            switch (_name.ToUpper())
            {
                case "DOLBY_AP1_GAIN_GET":
                    {
                        return "dolby_ap1_gain_set";
                    }
                case "DOLBY_AP1_MUTE_GET":
                    {
                        return "dolby_ap1_mute_set";
                    }
                case "DOLBY_AP1_MACRO_GET":
                    {
                        return "dolby_ap1_macro_set";
                    }
                default:
                    {
                        return string.Empty;
                    }
            }
        }

        /// <summary>
        /// Reverse of GetReplyName, matched after lower-casing. status is not changed.
        /// </summary>
        protected override string GetRequestName(string _reply, ref string status)
        {
            switch (_reply.ToLower())
            {
                case "dolby_ap1_gain_set":
                    {
                        return "DOLBY_AP1_GAIN_GET";
                    }
                case "dolby_ap1_mute_set":
                    {
                        return "DOLBY_AP1_MUTE_GET";
                    }
                case "dolby_ap1_macro_set":
                    {
                        return "DOLBY_AP1_MACRO_GET";
                    }
                default:
                    {
                        return string.Empty;
                    }
            }
        }

        protected override bool IsPacketIncomplete(byte[] _packet)
        {
            // Packets of four bytes or fewer are reported as complete without any marker check.
            if (_packet.Length <= 4)
            {
                return false;
            }
            // Longer packets count as complete only when they both start and end with two bytes of
            // value 10. For example, 10,10,65,10,10 passes, while 10,10,65,66,10 is incomplete.
            if (_packet[0] == 10 && _packet[1] == 10 && _packet[_packet.Length - 2] == 10 && _packet[_packet.Length - 1] == 10)
            {
                return false;
            }
            return true;
        }

        protected override byte[] GetEndOfMessage()
        {
            return this.eomPacket;
        }

        protected override bool IsMessageComplete(System.IO.StreamReader _peek)
        {
            // At least two bytes are needed for the check. It reads the underlying stream
            // directly, so that stream must support Length and Seek.
            if (_peek.BaseStream.Length < 2)
            {
                return false;
            }
            // Moves the base stream to its second-to-last byte and does not restore the earlier
            // position afterwards.
            _peek.BaseStream.Seek(-2, System.IO.SeekOrigin.End);
            if (_peek.BaseStream.ReadByte() != 10 || _peek.BaseStream.ReadByte() != 10)
            {
                return false;
            }
            return true;
        }
    }
}
