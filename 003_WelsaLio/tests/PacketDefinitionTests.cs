using System.IO;
using System.Text;
using RpcFramework;
using WelsaLio.Device.AudioProcessors;
using Xunit;

namespace WelsaLio.Tests
{
    // T2SPacketDefinition_HOFBA through the calls a transport makes on a packet definition.
    public class PacketDefinitionTests
    {
        private readonly T2SPacketDefinition _definition = new T2SPacketDefinition_HOFBA();

        private static byte[] Bytes(string text) => Encoding.ASCII.GetBytes(text);

        [Fact]
        public void MapsARequestToItsReplyAndBack()
        {
            var status = string.Empty;
            Assert.Equal("dolby_ap1_macro_set", _definition.ReplyName("DOLBY_AP1_MACRO_GET"));
            Assert.Equal("DOLBY_AP1_MACRO_GET", _definition.RequestName("dolby_ap1_macro_set", ref status));
        }

        [Fact]
        public void NamesMatchInAnyCaseAndUnknownNamesMapToNothing()
        {
            var status = string.Empty;
            Assert.Equal("dolby_ap1_gain_set", _definition.ReplyName("dolby_ap1_gain_get"));
            Assert.Equal("DOLBY_AP1_MUTE_GET", _definition.RequestName("DOLBY_AP1_MUTE_SET", ref status));
            Assert.Equal(string.Empty, _definition.ReplyName("DOLBY_AP1_VOLUME_GET"));
            Assert.Equal(string.Empty, _definition.RequestName("dolby_ap1_volume_set", ref status));
        }

        [Fact]
        public void AMessageIsCompleteWhenItEndsInTwoLineFeeds()
        {
            Assert.True(_definition.MessageComplete(new MemoryStream(Bytes("dolby_ap1_gain_set 55\n\n"))));
            Assert.False(_definition.MessageComplete(new MemoryStream(Bytes("dolby_ap1_gain_set 55\r\n"))));
            Assert.False(_definition.MessageComplete(new MemoryStream(Bytes("\n"))));
        }

        [Fact]
        public void APacketIsWholeWhenFramedByTwoLineFeedsOrNoLongerThanFourBytes()
        {
            Assert.False(_definition.PacketIncomplete(Bytes("\n\ndolby_ap1_gain_set 55\r\n\n\n")));
            Assert.True(_definition.PacketIncomplete(Bytes("\n\ndolby_ap1_gain_set 55\r\n")));
            Assert.False(_definition.PacketIncomplete(Bytes("ab\r\n")));
        }
    }
}
