using System.Threading.Tasks;
using WelsaLio_Device;
using Xunit;

namespace WelsaLio.Tests
{
    // The drivers, reached through the public device type, against the processor stand-in.
    public class AudioProcessorTests
    {
        private const string Macro = "DOLBY_AP1_MACRO_GET";
        private const string Mute = "DOLBY_AP1_MUTE_GET";
        private const string Gain = "DOLBY_AP1_GAIN_GET";

        private static async Task Run(Task call) => await call.WaitAsync(StandIn.Wait);

        private static void AssertStatus(AudioProcessor processor, string macro, string mute, string gain)
        {
            Assert.Equal((macro, mute, gain), (processor.GetStatus(Macro).Value, processor.GetStatus(Mute).Value, processor.GetStatus(Gain).Value));
        }

        [Theory]
        [InlineData("Dsp")]
        [InlineData("SMServiceClient")]
        public async Task ASoapDriverReadsAndChangesTheProcessorAndIgnoresAnUnknownMacro(string driver)
        {
            using var standIn = new StandIn();
            var processor = AudioProcessor.Create(driver);
            processor.Connect("127.0.0.1:" + standIn.Http);
            Assert.True(processor.IsConnected);

            await Run(processor.Refresh());
            Assert.Equal(new[] { "Film", "Music", "Speech", "Non-sync" }, processor.GetMacroArray());
            AssertStatus(processor, "0", "false", "70");

            await Run(processor.SetMute(true));
            await Run(processor.SetGain("55"));
            await Run(processor.SetMacro("2"));
            await Run(processor.SetMacro("8"));
            await Run(processor.Refresh());
            AssertStatus(processor, "2", "true", "55");
        }

        [Fact]
        public async Task TheTextDriverReadsAndChangesTheProcessor()
        {
            using var standIn = new StandIn();
            var processor = AudioProcessor.Create("Default");
            processor.Connect("127.0.0.1:" + standIn.Tcp);
            Assert.True(processor.IsConnected);

            await Run(processor.Refresh());
            AssertStatus(processor, "0", "false", "70");

            await Run(processor.SetMute(true));
            await Run(processor.SetGain("55"));
            await Run(processor.SetMacro("3"));
            AssertStatus(processor, "3", "true", "55");

            await Run(processor.Refresh());
            AssertStatus(processor, "3", "true", "55");
        }
    }
}
