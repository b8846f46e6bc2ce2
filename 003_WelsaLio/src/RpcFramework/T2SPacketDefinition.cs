using System.IO;
using System.Text;

namespace RpcFramework
{
    /// <summary>
    /// What a text transport needs to know of one device's protocol: which reply answers which request, where a
    /// message ends and when a packet is whole. A device overrides the protected members; the transport calls the
    /// public ones.
    /// </summary>
    public abstract class T2SPacketDefinition
    {
        protected abstract string GetReplyName(string _name);

        protected abstract string GetRequestName(string _reply, ref string status);

        protected abstract bool IsPacketIncomplete(byte[] _packet);

        protected abstract byte[] GetEndOfMessage();

        protected abstract bool IsMessageComplete(StreamReader _peek);

        /// <summary>The name of the reply that answers a request; empty for a request with no reply.</summary>
        public string ReplyName(string request)
        {
            return GetReplyName(request);
        }

        /// <summary>The request that a reply answers; empty for a reply that answers none.</summary>
        public string RequestName(string reply, ref string status)
        {
            return GetRequestName(reply, ref status);
        }

        /// <summary>True while a received packet still waits for more bytes.</summary>
        public bool PacketIncomplete(byte[] packet)
        {
            return IsPacketIncomplete(packet);
        }

        public byte[] EndOfMessage()
        {
            return GetEndOfMessage();
        }

        /// <summary>
        /// True when the bytes buffered so far hold a whole message; the buffer's position is kept, since the check
        /// may seek.
        /// </summary>
        public bool MessageComplete(Stream buffer)
        {
            var position = buffer.Position;
            try
            {
                using (var peek = new StreamReader(buffer, Encoding.ASCII, false, 1024, true))
                    return IsMessageComplete(peek);
            }
            finally
            {
                buffer.Position = position;
            }
        }
    }
}
