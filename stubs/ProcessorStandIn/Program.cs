// A plain stand-in of the Dolby CP850/CP950 audio processor, for the tests and the example of 003_WelsaLio; it is
// not the device. From the state it keeps (a few named macros, the current one, a gain and a mute flag) it serves on
// 127.0.0.1 the two SOAP system management endpoints (plain HTTP), the plain-text control protocol (TCP) and an HTTPS
// page that asks for credentials and sets a session cookie when they come (any credentials are taken, or with
// --account NAME:PASSWORD only that account's).
// Usage: ProcessorStandIn [--http PORT] [--tcp PORT] [--https PORT] [--account NAME:PASSWORD]; 0 takes a free port. The bound ports are
// printed on one line: "http=PORT tcp=PORT https=PORT".
using System;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Linq;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Hosting.Server;
using Microsoft.AspNetCore.Hosting.Server.Features;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Microsoft.Extensions.Logging;

const string N0 = "http://www.dolby.com/cp/ws/smi/v1_0";
const string S = "http://www.dolby.com/cp/ws/smi/v1/schemas/systemmanagement";

int Port(string name, int fallback)
{
    var i = Array.IndexOf(args, "--" + name);
    return i >= 0 && i + 1 < args.Length ? int.Parse(args[i + 1]) : fallback;
}

var account = Array.IndexOf(args, "--account") is var a && a >= 0 && a + 1 < args.Length ? args[a + 1] : null;
var macros = new[] { ("101", "Film"), ("102", "Music"), ("103", "Speech"), ("104", "Non-sync") };
var current = 0;
var gain = "70";
var muted = false;
var state = new object();

using var key = RSA.Create(2048);
var request = new CertificateRequest("CN=localhost", key, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
using var made = request.CreateSelfSigned(DateTimeOffset.UtcNow.AddDays(-1), DateTimeOffset.UtcNow.AddYears(1));
var certificate = X509CertificateLoader.LoadPkcs12(made.Export(X509ContentType.Pfx), null);

var builder = WebApplication.CreateBuilder();
builder.Logging.ClearProviders();
builder.WebHost.ConfigureKestrel(k =>
{
    k.Listen(IPAddress.Loopback, Port("http", 8085));
    k.Listen(IPAddress.Loopback, Port("https", 8443), o => o.UseHttps(certificate));
});
var app = builder.Build();

string MacroXml(int i) => $"<macro><m:id xmlns:m=\"{S}\">{macros[i].Item1}</m:id><m:name xmlns:m=\"{S}\">{System.Security.SecurityElement.Escape(macros[i].Item2)}</m:name></macro>";

// Answers one SOAP call: the operation comes from the SOAPAction, else from the body's first element.
async Task Soap(HttpContext context)
{
    var envelope = await XDocument.LoadAsync(context.Request.Body, LoadOptions.None, context.RequestAborted);
    var call = envelope.Root?.Elements().FirstOrDefault(e => e.Name.LocalName == "Body")?.Elements().FirstOrDefault();
    var action = context.Request.Headers["SOAPAction"].ToString().Trim('"');
    var op = action.Length > 0 ? action.Substring(action.LastIndexOf('/') + 1) : call?.Name.LocalName.Replace("Request", string.Empty) ?? string.Empty;
    string Arg(string name) => call?.Elements().FirstOrDefault(e => e.Name.LocalName == name)?.Value;

    string body;
    lock (state)
    {
        switch (op)
        {
            case "listMacros":
                body = string.Concat(Enumerable.Range(0, macros.Length).Select(MacroXml));
                break;
            case "getCurrentMacro":
                body = MacroXml(current);
                break;
            case "setCurrentMacro":
                var found = Array.FindIndex(macros, m => m.Item1 == Arg("id"));
                if (found >= 0) current = found;
                body = string.Empty;
                break;
            case "getGain":
                body = $"<gain>{System.Security.SecurityElement.Escape(gain)}</gain>";
                break;
            case "setGain":
                gain = Arg("gain") ?? gain;
                body = string.Empty;
                break;
            case "getMute":
                body = $"<isMuted>{(muted ? "true" : "false")}</isMuted>";
                break;
            case "setMute":
                muted = Arg("shouldBeMuted") == "true";
                body = string.Empty;
                break;
            default:
                body = string.Empty;
                break;
        }
    }

    var ns = call?.Name.NamespaceName is { Length: > 0 } given ? given : N0;
    context.Response.ContentType = "text/xml; charset=utf-8";
    await context.Response.WriteAsync("<s:Envelope xmlns:s=\"http://schemas.xmlsoap.org/soap/envelope/\"><s:Body>" +
        $"<n:{op}Response xmlns:n=\"{ns}\">{body}</n:{op}Response></s:Body></s:Envelope>");
}

app.MapPost("/web_services/dsp_sms/StaticControlPort", Soap);
app.MapPost("/service/SystemManagementService_v1.1", Soap);

// The sign-in page: a challenge without credentials (or with others than the account's), a session cookie with them.
app.MapGet("/{**path}", (HttpContext context) =>
{
    if (!context.Request.IsHttps) return Results.NotFound();
    var authorization = context.Request.Headers.Authorization.ToString();
    if (!authorization.StartsWith("Basic ", StringComparison.Ordinal) ||
        account != null && authorization != "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(account)))
    {
        context.Response.Headers.WWWAuthenticate = "Basic realm=\"processor\"";
        return Results.Unauthorized();
    }

    context.Response.Cookies.Append("session", Convert.ToHexString(RandomNumberGenerator.GetBytes(16)));
    return Results.Text("signed in");
});

// The plain-text protocol: a command ends in \r; each gets lines "code value\r\n" and one more "\n". A set command
// is answered with the value it leaves; any other command (such as the status request "kB") with every value.
string Line(string code) => code switch
{
    "dolby_ap1_gain_set" => code + " " + gain,
    "dolby_ap1_mute_set" => code + " " + (muted ? "true" : "false"),
    "dolby_ap1_macro_set" => code + " " + (current + 1),
    _ => null
};

string Command(string command)
{
    var parts = command.Split(' ', 2);
    var value = parts.Length > 1 ? parts[1] : string.Empty;
    lock (state)
    {
        switch (parts[0])
        {
            case "dolby_ap1_gain_set" when value.Length > 0:
                gain = value;
                break;
            case "dolby_ap1_mute_set" when value is "true" or "false":
                muted = value == "true";
                break;
            case "dolby_ap1_macro_set" when int.TryParse(value, out var code) && code >= 1 && code <= macros.Length:
                current = code - 1;
                break;
        }

        var lines = Line(parts[0]) is { } one ? new[] { one } : new[] { "dolby_ap1_gain_set", "dolby_ap1_mute_set", "dolby_ap1_macro_set" }.Select(Line);
        return string.Concat(lines.Select(l => l + "\r\n")) + "\n";
    }
}

async Task Serve(TcpClient client)
{
    using (client)
    {
        var stream = client.GetStream();
        var pending = new StringBuilder();
        var chunk = new byte[1024];
        int read;
        while ((read = await stream.ReadAsync(chunk)) > 0)
        {
            pending.Append(Encoding.ASCII.GetString(chunk, 0, read));
            int end;
            while ((end = pending.ToString().IndexOf('\r')) >= 0)
            {
                var command = pending.ToString(0, end).Trim('\n');
                pending.Remove(0, end + 1);
                await stream.WriteAsync(Encoding.ASCII.GetBytes(Command(command)));
            }
        }
    }
}

var listener = new TcpListener(IPAddress.Loopback, Port("tcp", 8086));
listener.Start();
_ = Task.Run(async () =>
{
    while (true) _ = Serve(await listener.AcceptTcpClientAsync());
});

await app.StartAsync();
var ports = app.Services.GetRequiredService<IServer>().Features.Get<IServerAddressesFeature>().Addresses.Select(a => new Uri(a)).ToList();
Console.WriteLine($"http={ports.First(u => u.Scheme == "http").Port} tcp={((IPEndPoint)listener.LocalEndpoint).Port} https={ports.First(u => u.Scheme == "https").Port}");
await app.WaitForShutdownAsync();
