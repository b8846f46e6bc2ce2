using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.ServiceModel;
using System.Text;
using System.Threading.Tasks;

namespace WelsaLio.Device
{
    /// <summary>
    /// Base of the Dolby CP850 drivers. Its own path speaks the plain-text protocol over TCP, built from the Str*
    /// members: a command is a code, a separator, a value and a carriage return, and the processor answers with
    /// lines of code, separator and value, closed by an empty line. The SOAP variants replace the Internal* members
    /// and run their calls through ExecuteMethod. The calls of one public method run in order, behind those of
    /// earlier ones, and its task ends when they have.
    /// </summary>
    internal abstract class AudioProcessorDolbyCp850 : WelsaLio_Device.AudioProcessor
    {
        // Status keys, one for each value that a refresh reads.
        protected const string StrReceiveCmdCurMacro = "DOLBY_AP1_MACRO_GET";
        protected const string StrReceiveCmdMute = "DOLBY_AP1_MUTE_GET";
        protected const string StrReceiveCmdGain = "DOLBY_AP1_GAIN_GET";

        // Functions of the text protocol; each is named after the status key that its reply fills.
        protected const string StrFunMacro = StrReceiveCmdCurMacro;
        protected const string StrFunMute = StrReceiveCmdMute;
        protected const string StrFunGain = StrReceiveCmdGain;

        // Codes on the wire, in the commands that set a value and in the lines that report it.
        protected const string StrCmdMacro = "dolby_ap1_macro_set";
        protected const string StrCmdMute = "dolby_ap1_mute_set";
        protected const string StrCmdGain = "dolby_ap1_gain_set";
        protected const string StrSeperator = " ";
        protected const string StrCmdEOF = "\r";

        protected const string StrCMD_RX_MUTE_RSP_SHIFT_ON = "true";
        protected const string StrCMD_RX_MUTE_RSP_SHIFT_OFF = "false";

        // Macro positions, as callers give and read them...
        protected const string StrCMD_RX_CEVNT_0 = "0";
        protected const string StrCMD_RX_CEVNT_1 = "1";
        protected const string StrCMD_RX_CEVNT_2 = "2";
        protected const string StrCMD_RX_CEVNT_3 = "3";
        protected const string StrCMD_RX_CEVNT_4 = "4";
        protected const string StrCMD_RX_CEVNT_5 = "5";
        protected const string StrCMD_RX_CEVNT_6 = "6";
        protected const string StrCMD_RX_CEVNT_7 = "7";

        // ...and the processor's codes for them, which count from one.
        protected const string StrRespMacro0 = "1";
        protected const string StrRespMacro1 = "2";
        protected const string StrRespMacro2 = "3";
        protected const string StrRespMacro3 = "4";
        protected const string StrRespMacro4 = "5";
        protected const string StrRespMacro5 = "6";
        protected const string StrRespMacro6 = "7";
        protected const string StrRespMacro7 = "8";

        private static readonly string[] MacroPositions =
        {
            StrCMD_RX_CEVNT_0, StrCMD_RX_CEVNT_1, StrCMD_RX_CEVNT_2, StrCMD_RX_CEVNT_3,
            StrCMD_RX_CEVNT_4, StrCMD_RX_CEVNT_5, StrCMD_RX_CEVNT_6, StrCMD_RX_CEVNT_7
        };

        protected readonly ConcurrentDictionary<string, S_Status> Statuses = new ConcurrentDictionary<string, S_Status>();

        private readonly object m_QueueLock = new object();
        private Task m_Queue = Task.CompletedTask;
        private TcpClient m_Tcp;

        public override void Connect(string address)
        {
            InternalConnect(address, new BasicHttpBinding());
        }

        public override bool IsConnected => InternalIsConnected();

        public override Task Refresh()
        {
            return RunQueued(() =>
            {
                InternalGetMacrosList();
                InternalGetCurrentMacro();
                InternalGetMute();
                InternalGetGain();
            });
        }

        public override Task SetMute(bool muted)
        {
            return RunQueued(() => InternalSetMute(muted));
        }

        public override Task SetGain(string gain)
        {
            return RunQueued(() => InternalSetGain(gain));
        }

        public override Task SetMacro(string position)
        {
            return RunQueued(() => InternalSetMacro(position));
        }

        public override S_Status GetStatus(string key)
        {
            return Statuses.TryGetValue(key, out var status) ? status : default;
        }

        /// <summary>The text protocol has no macro list: its macros are the eight positions.</summary>
        public override IEnumerable<string> GetMacroArray()
        {
            return MacroPositions;
        }

        /// <summary>
        /// Starts one call of a SOAP client behind the calls queued before it; the callback gets the result and the
        /// status key.
        /// </summary>
        protected void ExecuteMethod<TRequest, TResult>(Func<TRequest, AsyncCallback, object, IAsyncResult> begin,
            Func<IAsyncResult, TResult> end, TRequest request, string key = null, Action<TResult, string> callback = null)
        {
            Enqueue(async () =>
            {
                var result = await Task.Factory.FromAsync(begin, end, request, null).ConfigureAwait(false);
                callback?.Invoke(result, key);
            });
        }

        // The plain-text path. The address is "host:port"; the binding lends its send timeout to the socket.
        protected virtual void InternalConnect(string address, BasicHttpBinding binding)
        {
            var uri = new Uri("tcp://" + address);
            var timeout = (int)binding.SendTimeout.TotalMilliseconds;
            m_Tcp?.Dispose();
            m_Tcp = null;
            m_Tcp = new TcpClient(uri.DnsSafeHost, uri.Port) { ReceiveTimeout = timeout, SendTimeout = timeout };
        }

        protected virtual bool InternalIsConnected()
        {
            return m_Tcp != null && m_Tcp.Connected;
        }

        protected virtual void InternalGetMacrosList()
        {
        }

        protected virtual void InternalGetCurrentMacro()
        {
            StrSend(StrCMD_GET_STATUS());
        }

        protected virtual void InternalGetMute()
        {
            StrSend(StrCMD_GET_STATUS());
        }

        protected virtual void InternalGetGain()
        {
            StrSend(StrCMD_GET_STATUS());
        }

        protected virtual void InternalSetGain(string gain)
        {
            StrSend(Encoding.ASCII.GetBytes(StrBuildCommand(StrFunGain, gain)));
        }

        protected virtual void InternalSetMacro(string macroIdx)
        {
            StrSend(Encoding.ASCII.GetBytes(StrBuildCommand(StrFunMacro, macroIdx)));
        }

        protected virtual void InternalSetMute(bool muteEnabled)
        {
            StrSend(Encoding.ASCII.GetBytes(StrBuildCommand(StrFunMute, muteEnabled ? StrCMD_RX_MUTE_RSP_SHIFT_ON : StrCMD_RX_MUTE_RSP_SHIFT_OFF)));
        }

        protected virtual string StrBuildCommand(string function, string param)
        {
            return StrGetCommand(function) + StrSeperator + param + StrCmdEOF;
        }

        protected virtual string StrGetCommand(string name)
        {
            return name;
        }

        /// <summary>Names the status key of a reply line's code; an empty name drops the line.</summary>
        protected virtual string StrHandleResp(string function, ref string value)
        {
            return function;
        }

        protected virtual bool StrIsValidResponse(byte[] responseBytes)
        {
            return responseBytes.Length > 0;
        }

        protected virtual byte[] StrCMD_GET_STATUS()
        {
            return Array.Empty<byte>();
        }

        protected virtual bool StrIsResponseComplete(StreamReader reader)
        {
            return true;
        }

        /// <summary>Sends one command and files the processor's reply into the status.</summary>
        private void StrSend(byte[] command)
        {
            var tcp = m_Tcp;
            Enqueue(() => Task.Run(() =>
            {
                var stream = tcp.GetStream();
                stream.Write(command, 0, command.Length);

                using var buffer = new MemoryStream();
                using var reader = new StreamReader(buffer, Encoding.ASCII, false, 1024, true);
                var chunk = new byte[1024];
                do
                {
                    var read = stream.Read(chunk, 0, chunk.Length);
                    if (read == 0) throw new IOException("The processor closed the connection.");
                    buffer.Seek(0, SeekOrigin.End); // the completeness check moves the position
                    buffer.Write(chunk, 0, read);
                } while (!StrIsResponseComplete(reader));

                var reply = buffer.ToArray();
                if (!StrIsValidResponse(reply)) return;

                foreach (var raw in Encoding.ASCII.GetString(reply).Split('\n'))
                {
                    var line = raw.TrimEnd('\r');
                    if (line.Length == 0) continue;

                    var separator = line.IndexOf(StrSeperator, StringComparison.Ordinal);
                    var value = separator < 0 ? string.Empty : line.Substring(separator + StrSeperator.Length);
                    var key = StrHandleResp(separator < 0 ? line : line.Substring(0, separator), ref value);
                    if (key.Length > 0) Statuses[key] = new S_Status { Value = value };
                }
            }));
        }

        /// <summary>
        /// Queues the calls of one public method. Its task ends at its first failed call, skipping the rest; a later
        /// method starts afresh.
        /// </summary>
        private Task RunQueued(Action queueCalls)
        {
            lock (m_QueueLock)
            {
                m_Queue = m_Queue.ContinueWith(_ => { }, TaskScheduler.Default);
                queueCalls();
                return m_Queue;
            }
        }

        private void Enqueue(Func<Task> call)
        {
            m_Queue = Chain(m_Queue, call);
        }

        private static async Task Chain(Task previous, Func<Task> call)
        {
            await previous.ConfigureAwait(false);
            await call().ConfigureAwait(false);
        }
    }
}
