using System.IO;
using System.Reflection;
using System.Text;
using WelsaLio_Device;
using Xunit;

namespace WelsaLio.Tests
{
    // The Default driver's plain-text members, called as its base calls them when it sends and reads.
    public class TextProtocolTests
    {
        private readonly AudioProcessor _driver = AudioProcessor.Create("Default");

        private object Call(string member, object[] args)
        {
            var method = _driver.GetType().GetMethod(member, BindingFlags.Instance | BindingFlags.NonPublic);
            return method.Invoke(_driver, args);
        }

        private string Build(string function, string param) => (string)Call("StrBuildCommand", new object[] { function, param });

        private (string Key, string Value) Handle(string code, string payload)
        {
            var args = new object[] { code, payload };
            var key = (string)Call("StrHandleResp", args);
            return (key, (string)args[1]);
        }

        private bool Complete(string received)
        {
            using var reader = new StreamReader(new MemoryStream(Encoding.ASCII.GetBytes(received)));
            return (bool)Call("StrIsResponseComplete", new object[] { reader });
        }

        [Fact]
        public void BuildsAValueCommandFromAFunctionNamedInAnyCase()
        {
            Assert.Equal("dolby_ap1_mute_set true\r", Build("dolby_ap1_mute_get", "true"));
        }

        [Fact]
        public void BuildsAMacroCommandWithTheProcessorsCodeForThePosition()
        {
            Assert.Equal("dolby_ap1_macro_set 4\r", Build("DOLBY_AP1_MACRO_GET", "3"));
        }

        [Fact]
        public void UnknownFunctionsAndMacroPositionsLeaveTheirPartEmpty()
        {
            Assert.Equal(" 55\r", Build("DOLBY_AP1_VOLUME_GET", "55"));
            Assert.Equal("dolby_ap1_macro_set \r", Build("DOLBY_AP1_MACRO_GET", "8"));
        }

        [Fact]
        public void MapsAMacroReplyToItsStatusKeyAndPosition()
        {
            Assert.Equal(("DOLBY_AP1_MACRO_GET", "3"), Handle("dolby_ap1_macro_set", "4"));
        }

        [Fact]
        public void RepliesMatchInAnyCaseAndOnlyMacroPayloadsAreRewritten()
        {
            Assert.Equal(("DOLBY_AP1_GAIN_GET", "4"), Handle("DOLBY_AP1_GAIN_SET", "4"));
            Assert.Equal(("DOLBY_AP1_MACRO_GET", "9"), Handle("dolby_ap1_macro_set", "9"));
            Assert.Equal((string.Empty, "4"), Handle("dolby_ap1_volume_set", "4"));
        }

        [Fact]
        public void AReplyIsCompleteOnlyAfterTwoLineFeeds()
        {
            Assert.True(Complete("dolby_ap1_gain_set 55\r\n\n"));
            Assert.False(Complete("dolby_ap1_gain_set 55\r\n"));
            Assert.False(Complete("\n"));
        }
    }
}
