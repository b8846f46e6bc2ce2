using System;
using WelsaLio_Device;

// Connects to an audio processor, prints its status and macros, mutes it, selects its second macro and prints the
// status again. Arguments: the driver (Dsp, SMServiceClient or Default) and the processor's address (host:port).
if (args.Length != 2)
{
    Console.WriteLine("usage: WelsaLio.Example Dsp|SMServiceClient|Default host:port");
    return 1;
}

var processor = AudioProcessor.Create(args[0]);
processor.Connect(args[1]);
Console.WriteLine("connected: " + processor.IsConnected);

void PrintStatus()
{
    Console.WriteLine("macro " + processor.GetStatus("DOLBY_AP1_MACRO_GET").Value
        + ", mute " + processor.GetStatus("DOLBY_AP1_MUTE_GET").Value
        + ", gain " + processor.GetStatus("DOLBY_AP1_GAIN_GET").Value);
}

void Run(System.Threading.Tasks.Task call)
{
    if (!call.Wait(TimeSpan.FromSeconds(30))) throw new TimeoutException("The processor did not answer.");
}

Run(processor.Refresh());
PrintStatus();
Console.WriteLine("macros: " + string.Join(", ", processor.GetMacroArray()));

Run(processor.SetMute(true));
Run(processor.SetMacro("1"));
Run(processor.Refresh());
PrintStatus();
return 0;
