/*
 * Builds and parses the text command protocol for one CP850 variant. StrBuildCommand turns a
 * function name and a parameter into a command line. StrHandleResp maps a reply token back to a
 * function name and rewrites macro values. StrIsResponseComplete decides when the buffered reply
 * bytes are whole. StrGetCommand and StrHandleResp are reverse lookups over the same mute, gain
 * and macro pairs, and the two macro tables mirror each other, so a new function or macro needs
 * entries in both.
 */
using System;
using System.IO;

namespace WelsaLio.Device
{
    internal sealed class AudioProcessorDolbyCp850Default : AudioProcessorDolbyCp850
    {
        /// <summary>
        /// Returned as-is by StrCMD_GET_STATUS, which hands out the same array instance every time,
        /// so a caller that writes into it changes every later status request.
        /// </summary>
        private readonly byte[] StrCMDMove = {0x6B, 0x42, 0x0D};

        protected override string StrBuildCommand(string function, string param)
        {
            // An unknown function name gives an empty prefix, so the result then starts with the
            // separator.
            var ret = StrGetCommand(function);
            ret += StrSeperator;

            // Macro parameters are translated to device response tokens. A param that matches none
            // of the eight cases appends nothing, leaving only the prefix, separator and
            // terminator.
            if (StringComparer.OrdinalIgnoreCase.Equals(function, StrFunMacro))
                switch (param)
                {
                    case StrCMD_RX_CEVNT_0:
                        ret += StrRespMacro0;
                        break;
                    case StrCMD_RX_CEVNT_1:
                        ret += StrRespMacro1;
                        break;
                    case StrCMD_RX_CEVNT_2:
                        ret += StrRespMacro2;
                        break;
                    case StrCMD_RX_CEVNT_3:
                        ret += StrRespMacro3;
                        break;
                    case StrCMD_RX_CEVNT_4:
                        ret += StrRespMacro4;
                        break;
                    case StrCMD_RX_CEVNT_5:
                        ret += StrRespMacro5;
                        break;
                    case StrCMD_RX_CEVNT_6:
                        ret += StrRespMacro6;
                        break;
                    case StrCMD_RX_CEVNT_7:
                        ret += StrRespMacro7;
                        break;
                }
            else
                ret += param;

            ret += StrCmdEOF;
            return ret;
        }

        protected override string StrGetCommand(string name)
        {
            // Upper-cases the name before matching it against the StrFun names. Any other name
            // returns an empty string.
            return name.ToUpper() switch
            {
                StrFunMute => StrCmdMute,
                StrFunGain => StrCmdGain,
                StrFunMacro => StrCmdMacro,
                _ => string.Empty
            };
        }

        /// <summary>
        /// Works in reverse of StrGetCommand. The reply's command token is lower-cased and mapped
        /// back to a function name, and value is rewritten by ref for macros only. An unknown token
        /// returns empty and leaves value alone, and so does an unmatched macro value.
        /// </summary>
        protected override string StrHandleResp(string function, ref string value)
        {
            var ret = string.Empty;
            switch (function.ToLower())
            {
                case StrCmdMute:
                    ret = StrFunMute;
                    break;
                case StrCmdGain:
                    ret = StrFunGain;
                    break;
                case StrCmdMacro:
                    ret = StrFunMacro;
                    switch (value)
                    {
                        case StrRespMacro0:
                            value = StrCMD_RX_CEVNT_0;
                            break;
                        case StrRespMacro1:
                            value = StrCMD_RX_CEVNT_1;
                            break;
                        case StrRespMacro2:
                            value = StrCMD_RX_CEVNT_2;
                            break;
                        case StrRespMacro3:
                            value = StrCMD_RX_CEVNT_3;
                            break;
                        case StrRespMacro4:
                            value = StrCMD_RX_CEVNT_4;
                            break;
                        case StrRespMacro5:
                            value = StrCMD_RX_CEVNT_5;
                            break;
                        case StrRespMacro6:
                            value = StrCMD_RX_CEVNT_6;
                            break;
                        case StrRespMacro7:
                            value = StrCMD_RX_CEVNT_7;
                            break;
                    }

                    break;
            }

            return ret;
        }

        protected override bool StrIsValidResponse(byte[] responseBytes)
        {
            // Performs no check, so any response bytes are accepted.
            return true;
        }

        protected override byte[] StrCMD_GET_STATUS()
        {
            return StrCMDMove;
        }

        protected override bool StrIsResponseComplete(StreamReader reader)
        {
            // Fewer than two bytes cannot hold the closing pair.
            if (reader.BaseStream.Length < 2) return false;

            // Seeks to the last two bytes and requires both to be 0x0A, so a stream ending in a
            // single 0x0A is still incomplete. This moves the base stream's position to the end,
            // or one byte before it, rather than restoring it.
            reader.BaseStream.Seek(-2, SeekOrigin.End);
            if (reader.BaseStream.ReadByte() != 0x0A || reader.BaseStream.ReadByte() != 0x0A) return false;

            return true;
        }
    }
}
