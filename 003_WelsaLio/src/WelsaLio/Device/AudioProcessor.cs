using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace WelsaLio_Device
{
    /// <summary>
    /// The public device type of an audio processor. A caller gets a driver by its name, connects it to the
    /// processor's address ("host:port") and reads the status that a refresh or a change brings back.
    /// </summary>
    public abstract class AudioProcessor
    {
        /// <summary>One status value, as the driver keeps it under its key.</summary>
        public struct S_Status
        {
            public string Value;
        }

        /// <summary>
        /// The driver of the given name: "Dsp" (CP850, SOAP), "SMServiceClient" (CP950, SOAP) or "Default" (CP850,
        /// plain text over TCP).
        /// </summary>
        public static AudioProcessor Create(string driver)
        {
            return driver switch
            {
                "Dsp" => new WelsaLio.Device.AudioProcessorDolbyCp850Dsp(),
                "SMServiceClient" => new WelsaLio.Device.AudioProcessors.SMServiceClient(),
                "Default" => new WelsaLio.Device.AudioProcessorDolbyCp850Default(),
                _ => throw new ArgumentException("Unknown audio processor driver: " + driver, nameof(driver))
            };
        }

        public abstract void Connect(string address);

        public abstract bool IsConnected { get; }

        /// <summary>Reads the macro list, the current macro (as its position), the mute and the gain.</summary>
        public abstract Task Refresh();

        public abstract Task SetMute(bool muted);

        public abstract Task SetGain(string gain);

        /// <summary>Selects the macro at a position ("0".."7").</summary>
        public abstract Task SetMacro(string position);

        /// <summary>
        /// The status value under a key (DOLBY_AP1_MACRO_GET, DOLBY_AP1_MUTE_GET, DOLBY_AP1_GAIN_GET); a key never
        /// read gives a null Value.
        /// </summary>
        public abstract S_Status GetStatus(string key);

        public abstract IEnumerable<string> GetMacroArray();
    }
}
