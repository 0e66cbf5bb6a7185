// Stand-in for the outside field-labour web service that 002 (Eldadex.Field.Labour.Common.Data.API)
// calls: a small HTTP server on 127.0.0.1 (port 8383 by default) under /api/, which the program
// reaches through the appSettings entry FieldLabourServiceUri (http://127.0.0.1:8383/api/). It serves
// the routes the program's jobs call, for the records they push and read, each kept per partner
// (the "Partner" header), in memory for as long as it runs:
//   POST Field_Crop/, Field_Rig/, Field_Task/, Field_Person/, Field_User/  store the record in the
//        body (JSON of 003's model classes; an empty ID gets a new one, a known ID is replaced) and
//        answer with its ID as a JSON string;
//   GET  Field_Person/List/{True|False}  the partner's people whose Enabled is that;
//   GET  Field_Crop/List/, Field_Rig/List/, Field_Task/List/  all the partner's records of the kind;
//   GET  <kind>/{id}  one record of the partner (JSON null when there is none).
// A request without a partner is answered 400 with the reason as its body, an unknown route 404.
// The auth-key header is not checked: the program never sets a key (003 Auth.key stays empty).
// Usage: FieldLabourService [port=8383]
using System.Net;
using System.Text;
using System.Text.Json.Nodes;

int port = args.Length > 0 ? int.Parse(args[0]) : 8383;
string[] kinds = { "Field_Crop", "Field_Rig", "Field_Task", "Field_Person", "Field_User" };
// partner -> kind -> ID -> record
var store = new Dictionary<Guid, Dictionary<string, Dictionary<Guid, JsonObject>>>();

var listener = new HttpListener();
listener.Prefixes.Add($"http://127.0.0.1:{port}/");
listener.Start();
Console.WriteLine($"Field-labour service stand-in listening on http://127.0.0.1:{port}/api/");

while (true)
{
    HttpListenerContext context = await listener.GetContextAsync();
    HttpListenerRequest request = context.Request;
    int status = 200;
    string answer;
    try
    {
        string[] path = request.Url.AbsolutePath.Trim('/').Split('/');
        string body = new StreamReader(request.InputStream, Encoding.UTF8).ReadToEnd();
        lock (store) (status, answer) = Serve(request.HttpMethod, path, request.Headers["Partner"], body);
    }
    catch (Exception ex)
    {
        (status, answer) = (400, ex.Message);
    }
    Console.WriteLine($"{request.HttpMethod} {request.Url.AbsolutePath} partner {request.Headers["Partner"]} -> {status}");
    byte[] bytes = Encoding.UTF8.GetBytes(answer);
    context.Response.StatusCode = status;
    context.Response.ContentType = status == 200 ? "application/json" : "text/plain";
    context.Response.ContentLength64 = bytes.Length;
    context.Response.OutputStream.Write(bytes);
    context.Response.Close();
}

(int, string) Serve(string method, string[] path, string partnerHeader, string body)
{
    // path: api, kind[, List | id][, Enabled]
    if (path.Length < 2 || path[0] != "api" || !kinds.Contains(path[1])) return (404, "No such route");
    if (!Guid.TryParse(partnerHeader, out Guid partner)) return (400, "The Partner header is missing or not an ID");
    if (!store.TryGetValue(partner, out var ofPartner)) store[partner] = ofPartner = new();
    if (!ofPartner.TryGetValue(path[1], out var records)) ofPartner[path[1]] = records = new();

    if (method == "POST" && path.Length == 2)
    {
        JsonObject record = JsonNode.Parse(body).AsObject();
        Guid id = Guid.TryParse((string)record["ID"], out Guid given) ? given : Guid.Empty;
        if (id == Guid.Empty) id = Guid.NewGuid();
        record["ID"] = id.ToString();
        record["Partner"] = partner.ToString();
        record["LastModified"] = DateTime.Now.ToString("s");
        records[id] = record;
        return (200, JsonValue.Create(id.ToString()).ToJsonString());
    }
    if (method == "GET" && path.Length >= 3 && path[2] == "List")
    {
        IEnumerable<JsonObject> listed = records.Values;
        if (path[1] == "Field_Person")
        {
            if (path.Length < 4 || !bool.TryParse(path[3], out bool enabled)) return (404, "No such route");
            listed = listed.Where(r => (bool?)r["Enabled"] == enabled);
        }
        else if (path[1] == "Field_User") return (404, "No such route");
        return (200, new JsonArray(listed.Select(r => r.DeepClone()).ToArray()).ToJsonString());
    }
    if (method == "GET" && path.Length == 3 && Guid.TryParse(path[2], out Guid wanted))
        return (200, records.TryGetValue(wanted, out var found) ? found.ToJsonString() : "null");
    return (404, "No such route");
}
