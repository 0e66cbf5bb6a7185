// Stand-in for a network label printer: listens on 127.0.0.1 (raw TCP, port 9100 by default) the
// way DalviTra.Label_Printer reaches one, and writes each label it receives (all bytes up to the
// client's close) to a new file in a folder, instead of printing it.
// Usage: LabelPrinter [port=9100] [folder=/tmp/labels]
using System.Net;
using System.Net.Sockets;

int port = args.Length > 0 ? int.Parse(args[0]) : 9100;
string folder = args.Length > 1 ? args[1] : "/tmp/labels";
Directory.CreateDirectory(folder);

var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine($"Label printer stand-in listening on 127.0.0.1:{port}, labels to {folder}");
int counter = 0;

while (true)
{
    TcpClient client = await listener.AcceptTcpClientAsync();
    _ = Task.Run(async () =>
    {
        using (client)
        {
            var label = new MemoryStream();
            try { await client.GetStream().CopyToAsync(label); }
            catch (IOException) { }
            // A connection that sends nothing (such as a check that the port is open) prints nothing.
            if (label.Length == 0) return;
            string name = $"label_{DateTime.Now:yyyyMMdd_HHmmss_fff}_{Interlocked.Increment(ref counter):D4}.prn";
            File.WriteAllBytes(Path.Combine(folder, name), label.ToArray());
            Console.WriteLine($"{name}: {label.Length} bytes");
        }
    });
}
