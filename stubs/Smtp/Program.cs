// Stand-in for a mail (SMTP) server: listens on 127.0.0.1 (port 2525 by default), where the setting
// "SMTP Server" (host:port) points DalviTra.Email, takes each message sent to it in plain SMTP (HELO or
// EHLO, MAIL FROM, RCPT TO, DATA, RSET, NOOP, QUIT; no sign-in or TLS) and, instead of delivering it,
// writes it to a new file in a folder: its sender, recipients, subject and attachments' names, then
// the message as it came.
// Usage: Smtp [port=2525] [folder=/tmp/mail]
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;

int port = args.Length > 0 ? int.Parse(args[0]) : 2525;
string folder = args.Length > 1 ? args[1] : "/tmp/mail";
Directory.CreateDirectory(folder);

var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine($"Mail server stand-in listening on 127.0.0.1:{port}, messages to {folder}");
int counter = 0;

while (true)
{
    TcpClient client = await listener.AcceptTcpClientAsync();
    _ = Task.Run(() =>
    {
        try { Serve(client); }
        catch (IOException) { }
        finally { client.Dispose(); }
    });
}

void Serve(TcpClient client)
{
    var stream = client.GetStream();
    var reader = new StreamReader(stream, Encoding.Latin1);
    var writer = new StreamWriter(stream, Encoding.Latin1) { NewLine = "\r\n", AutoFlush = true };
    writer.WriteLine("220 127.0.0.1 mail server stand-in");
    string sender = "";
    var recipients = new List<string>();
    string line;
    while ((line = reader.ReadLine()) != null)
    {
        string command = line.Length >= 4 ? line.Substring(0, 4).ToUpperInvariant() : line.ToUpperInvariant();
        switch (command)
        {
            case "HELO":
            case "EHLO":
                // EHLO gets a single reply line, so the client sees none of the extensions a real
                // server lists, such as SIZE, STARTTLS or AUTH.
                writer.WriteLine("250 127.0.0.1");
                break;
            case "MAIL":
                sender = Address(line);
                recipients.Clear();
                writer.WriteLine("250 OK");
                break;
            // Every recipient is accepted and the order of commands isn't checked: RCPT or DATA
            // before MAIL FROM gets 250 or 354 here, where a real SMTP server answers 503.
            case "RCPT":
                recipients.Add(Address(line));
                writer.WriteLine("250 OK");
                break;
            case "DATA":
                writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                var message = new List<string>();
                while ((line = reader.ReadLine()) != null && line != ".")
                    message.Add(line.StartsWith("..") ? line.Substring(1) : line);
                Save(sender, recipients, message);
                writer.WriteLine("250 OK");
                break;
            case "RSET":
                sender = "";
                recipients.Clear();
                writer.WriteLine("250 OK");
                break;
            case "NOOP":
                writer.WriteLine("250 OK");
                break;
            case "QUIT":
                writer.WriteLine("221 Bye");
                return;
            default:
                writer.WriteLine("502 Command not implemented");
                break;
        }
    }
}

// The address in "MAIL FROM:<a@b>" or "RCPT TO:<a@b>".
static string Address(string line)
{
    string value = line.Substring(line.IndexOf(':') + 1).Trim();
    int open = value.IndexOf('<'), close = value.IndexOf('>');
    return open >= 0 && close > open ? value.Substring(open + 1, close - open - 1) : value;
}

void Save(string sender, List<string> recipients, List<string> message)
{
    string subject = "";
    var attachments = new List<string>();
    // Each header block (the message's, then each MIME part's after its boundary line), unfolded.
    var boundaries = new List<string>();
    var block = new List<string>();
    bool inHeaders = true, topBlock = true;
    foreach (string line in message.Append(""))
    {
        if (!inHeaders)
        {
            if (boundaries.Any(b => line.StartsWith("--" + b))) { inHeaders = true; block.Clear(); }
            continue;
        }
        if (line.Length > 0 && (line[0] == ' ' || line[0] == '\t') && block.Count > 0) { block[^1] += " " + line.Trim(); continue; }
        if (line.Length > 0) { block.Add(line); continue; }
        // The end of a header block.
        inHeaders = false;
        string Header(string name) => block.FirstOrDefault(h => h.StartsWith(name + ":", StringComparison.OrdinalIgnoreCase))?.Substring(name.Length + 1).Trim() ?? "";
        string type = Header("Content-Type"), disposition = Header("Content-Disposition");
        if (topBlock) subject = Decode(Header("Subject"));
        topBlock = false;
        Match boundary = Regex.Match(type, "boundary=\"?([^\";]+)\"?", RegexOptions.IgnoreCase);
        if (boundary.Success) boundaries.Add(boundary.Groups[1].Value);
        Match name = Regex.Match(disposition, "filename=\"?([^\";]+)\"?", RegexOptions.IgnoreCase);
        if (!name.Success && (disposition.StartsWith("attachment", StringComparison.OrdinalIgnoreCase) || !type.StartsWith("multipart", StringComparison.OrdinalIgnoreCase)))
            name = Regex.Match(type, "(?<![a-z])name=\"?([^\";]+)\"?", RegexOptions.IgnoreCase);
        if (name.Success) attachments.Add(Decode(name.Groups[1].Value));
    }

    var text = new StringBuilder();
    text.Append("From: ").Append(sender).Append('\n');
    text.Append("To: ").Append(string.Join("; ", recipients)).Append('\n');
    text.Append("Subject: ").Append(subject).Append('\n');
    text.Append("Attachments: ").Append(string.Join("; ", attachments)).Append('\n');
    text.Append('\n').Append(string.Join("\n", message)).Append('\n');
    string file = $"mail_{DateTime.Now:yyyyMMdd_HHmmss_fff}_{Interlocked.Increment(ref counter):D4}.txt";
    File.WriteAllText(Path.Combine(folder, file), text.ToString());
    Console.WriteLine($"{file}: to {string.Join("; ", recipients)}, \"{subject}\"");
}

// A header's encoded words (=?charset?B|Q?text?=) as text.
static string Decode(string value)
{
    value = Regex.Replace(value, @"\?=\s+=\?", "?==?");
    return Regex.Replace(value, @"=\?([^?]+)\?([BbQq])\?([^?]*)\?=", m =>
    {
        Encoding encoding = Encoding.GetEncoding(m.Groups[1].Value);
        string data = m.Groups[3].Value;
        if (m.Groups[2].Value.ToUpperInvariant() == "B") return encoding.GetString(Convert.FromBase64String(data));
        var bytes = new List<byte>();
        for (int i = 0; i < data.Length; i++)
        {
            if (data[i] == '=' && i + 2 < data.Length) { bytes.Add(Convert.ToByte(data.Substring(i + 1, 2), 16)); i += 2; }
            else bytes.Add((byte)(data[i] == '_' ? ' ' : data[i]));
        }
        return encoding.GetString(bytes.ToArray());
    });
}
