using System;
using System.Diagnostics;
using System.Linq;
using System.Reflection;

namespace WelsaLio.Tests
{
    // Starts the processor stand-in (stubs/ProcessorStandIn) on free ports and ends it when disposed.
    internal sealed class StandIn : IDisposable
    {
        public static readonly TimeSpan Wait = TimeSpan.FromSeconds(30);

        private readonly Process _process;

        public int Http { get; }
        public int Tcp { get; }
        public int Https { get; }

        public StandIn(params string[] options)
        {
            var dll = typeof(StandIn).Assembly.GetCustomAttributes<AssemblyMetadataAttribute>().Single(a => a.Key == "ProcessorStandIn").Value;
            var start = new ProcessStartInfo("dotnet") { RedirectStandardOutput = true, UseShellExecute = false };
            foreach (var arg in new[] { dll, "--http", "0", "--tcp", "0", "--https", "0" }.Concat(options)) start.ArgumentList.Add(arg);
            _process = Process.Start(start);
            try
            {
                // One line: "http=PORT tcp=PORT https=PORT".
                var ports = _process.StandardOutput.ReadLineAsync().WaitAsync(Wait).GetAwaiter().GetResult()
                    .Split(' ').Select(p => int.Parse(p.Substring(p.IndexOf('=') + 1))).ToArray();
                (Http, Tcp, Https) = (ports[0], ports[1], ports[2]);
            }
            catch
            {
                Dispose();
                throw;
            }
        }

        public void Dispose()
        {
            _process.Kill(true);
            _process.WaitForExit();
            _process.Dispose();
        }
    }
}
