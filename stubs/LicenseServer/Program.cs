// A plain stand-in of the licence server that 001_WelsaLioKey's CRemote talks to, for its tests and example; it is not
// the real server, and it always refuses: no seat is ever granted. It listens for UDP requests on 127.0.0.1 (port
// 29008, or the one given as the first argument) in the form CRemote writes: <Request Id="kind">"Sync<client id>"
// followed by "name=value" lines. It answers with name="value" lines, to the port the request names or to the sender:
//   Id="code" without value=        -> on="exist": its code (a MAC address) and its machine name (product)
//   Id="code" with value=<its code> -> on="writedone": the keys it holds: one key with product 1 and no dates
//                                      (so expired: it could license nothing even with a seat)
//   Id="add" / Id="value"           -> on="value": the seat refused (update is never "uptodate", mode LicenceNotFound)
//   Id="remove" and anything else   -> no answer
// It prints "listening on ADDRESS:PORT" once bound, then one line per request.
using System;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Text;

int port = args.Length > 0 ? int.Parse(args[0]) : 29008;
string code = NetworkInterface.GetAllNetworkInterfaces()
    .Where(n => n.OperationalStatus == OperationalStatus.Up && n.NetworkInterfaceType != NetworkInterfaceType.Loopback)
    .Select(n => n.GetPhysicalAddress().ToString()).FirstOrDefault(m => m.Length > 0) ?? Environment.MachineName;

// The value of name=value, "name=value" or name="value"; a name that follows a letter, digit or '_' doesn't count.
static string Arg(string text, string name)
{
    int i = -1;
    do
    {
        i = text.IndexOf(name + "=", i + 1, StringComparison.Ordinal);
        if (i < 0) return string.Empty;
    } while (i > 0 && (char.IsLetterOrDigit(text[i - 1]) || text[i - 1] == '_'));
    int start = i + name.Length + 1;
    if (start < text.Length && text[start] == '"') start++;
    int end = text.IndexOfAny(new[] { '"', '\r', '\n' }, start);
    return text.Substring(start, (end < 0 ? text.Length : end) - start);
}

static string Answer(params (string Name, string Value)[] pairs) =>
    string.Join("\r\n", pairs.Select(p => p.Name + "=\"" + p.Value + "\""));

using var udp = new UdpClient(new IPEndPoint(IPAddress.Loopback, port));
Console.WriteLine($"listening on {udp.Client.LocalEndPoint}");

while (true)
{
    UdpReceiveResult request = await udp.ReceiveAsync();
    string text = Encoding.UTF8.GetString(request.Buffer);
    string kind = Arg(text, "Request Id");
    int sync = text.IndexOf(">\"Sync", StringComparison.Ordinal);
    if (kind.Length == 0 || sync < 0) continue;
    string id = text.Substring(sync + 6).Split('"')[0];
    string value = Arg(text, "value"), product = Arg(text, "product");
    if (value.Length > 0 && value != code) continue;

    string answer = kind switch
    {
        "code" when value.Length == 0 => Answer(("on", "exist"), ("id", id), ("code", code), ("product", Environment.MachineName)),
        "code" => Answer(("on", "writedone"), ("id", id), ("code", code), ("number", "1"),
            ("key1", "id=0\r\nikey=0\r\ntype=1\r\nproduct_key=1\r\nmax_value=0\r\nmax_channels=0\r\nuser=0 0")),
        "add" or "value" => Answer(("on", "value"), ("id", id), ("code", code), ("product", product), ("update", "refused"),
            ("product_key", "0"), ("mode", "5"), ("max_value", "0"), ("max_channels", "0"), ("max_user", "0 0"), ("user", "0 0")),
        _ => null
    };
    Console.WriteLine($"{kind} {product}".TrimEnd() + $" from {Arg(text, "code")} at {request.RemoteEndPoint}: {(answer == null ? "no answer" : kind == "code" ? Arg(answer, "on") : "seat refused")}");
    if (answer == null) continue;

    byte[] bytes = Encoding.UTF8.GetBytes(answer);
    int replyPort = int.TryParse(Arg(text, "port"), out int p) ? p : request.RemoteEndPoint.Port;
    await udp.SendAsync(bytes, bytes.Length, new IPEndPoint(request.RemoteEndPoint.Address, replyPort));
}
