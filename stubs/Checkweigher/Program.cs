// Stand-in for the production line's check-weigher that 009 External_Plugins.Belbevik talks to:
// listens on 127.0.0.1 (TCP, port 21000 by default) for the JSON messages Belbevik.SendRawPallet,
// SendFinishedPallet and OrderStop send ({"cmd" or "sig": type, "par": pallet}; a message ends where
// its JSON object does, or where the sender closes its connection), and appends each, one line
// of JSON, to a file in a folder (messages.jsonl). With an answer address it reports back as the
// device does, to the plug-in's listener (Belbevik.ListenForPallets): for a raw pallet put on the
// line (Process ADDED) the trays it weighed off that pallet (its TrayCount at its AvgWeight), in the
// form SaveRecievedPallet reads. Order messages (END, CLOSE) get no answer.
// Usage: Checkweigher [port=21000] [folder=/tmp/checkweigher] [answer host:port]
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;

int port = args.Length > 0 ? int.Parse(args[0]) : 21000;
string folder = args.Length > 1 ? args[1] : "/tmp/checkweigher";
string answer = args.Length > 2 ? args[2] : null;
Directory.CreateDirectory(folder);
string messages = Path.Combine(folder, "messages.jsonl");
var fileLock = new object();

var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine($"Check-weigher stand-in listening on 127.0.0.1:{port}, messages to {messages}" + (answer == null ? "" : $", answers to {answer}"));

while (true)
{
    TcpClient client = await listener.AcceptTcpClientAsync();
    _ = Task.Run(async () =>
    {
        using (client)
        {
            string json = await ReadMessage(client.GetStream());
            if (json == null) return;
            JsonNode message;
            try { message = JsonNode.Parse(json); }
            catch (JsonException ex) { Console.WriteLine($"not JSON ({ex.Message}): {json}"); return; }

            lock (fileLock) File.AppendAllText(messages, message.ToJsonString() + "\n");
            JsonNode pallet = message["par"];
            string process = pallet?["Process"]?.GetValue<string>() ?? "";
            Console.WriteLine($"{message["cmd"] ?? message["sig"]} {process} pallet {pallet?["Number"]} order {pallet?["OrderNumber"]}");

            if (answer != null && process == "ADDED") await Answer(pallet);
        }
    });
}

// One JSON object: read until its braces balance (strings and escapes taken into account), or
// until the sender closes. Nothing read gives null.
static async Task<string> ReadMessage(NetworkStream stream)
{
    var text = new StringBuilder();
    var buffer = new byte[4096];
    int depth = 0; bool inString = false, escaped = false, started = false;
    while (true)
    {
        int read;
        try { read = await stream.ReadAsync(buffer); }
        catch (IOException) { break; }
        if (read == 0) break;
        foreach (char c in Encoding.ASCII.GetString(buffer, 0, read))
        {
            text.Append(c);
            if (inString) { if (escaped) escaped = false; else if (c == '\\') escaped = true; else if (c == '"') inString = false; continue; }
            if (c == '"') inString = true;
            else if (c == '{') { depth++; started = true; }
            else if (c == '}' && --depth == 0 && started) return text.ToString();
        }
    }
    return text.Length == 0 ? null : text.ToString();
}

// The device's report of a raw pallet it weighed, sent to the plug-in's listener.
async Task Answer(JsonNode pallet)
{
    decimal count = pallet["TrayCount"]?.GetValue<decimal>() ?? 0;
    decimal average = pallet["AvgWeight"]?.GetValue<decimal>() ?? 0;
    var report = new JsonObject
    {
        ["cmd"] = "CONSUS_RAW_PALLET_WEIGHT",
        ["par"] = new JsonObject
        {
            ["ID"] = pallet["ID"]?.GetValue<string>(),
            ["Number"] = pallet["Number"]?.GetValue<int>() ?? 0,
            ["cmd"] = "ADDED",
            ["PalletID"] = pallet["ID"]?.GetValue<string>(),
            ["TotalCount"] = (int)count,
            ["AvgWeight"] = average,
            ["TotalWeight"] = count * average,
        },
    };
    string[] address = answer.Split(':');
    // The listener takes one connection at a time: try for a while.
    for (int attempt = 0; attempt < 50; attempt++)
    {
        try
        {
            using var reply = new TcpClient();
            await reply.ConnectAsync(address[0], int.Parse(address[1]));
            byte[] data = Encoding.ASCII.GetBytes(report.ToJsonString());
            await reply.GetStream().WriteAsync(data);
            Console.WriteLine($"answered pallet {pallet["Number"]}: {count} trays");
            return;
        }
        catch (SocketException) { await Task.Delay(200); }
    }
    Console.WriteLine($"no listener at {answer} for pallet {pallet["Number"]}");
}
