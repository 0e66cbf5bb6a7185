// Stand-in for the cloud face-recognition service that 005 (DalviTra.FacialRecognition, and its twin
// 004 QuateRa.FacialRecognition) calls: a small HTTP server on 127.0.0.1 (port 8384 by default) under
// /face/v1.0/, which the program reaches through the appSettings entry FaceServiceUri
// (http://127.0.0.1:8384/face/v1.0/). It recognises no faces in pictures: a picture's face is its bytes,
// so a picture is recognised only when it is byte for byte one that was added to a person (compared by
// a SHA-256 hash). It serves the calls the program makes, keeping what is posted in memory for as long
// as it runs:
//   GET    persongroups/{group}                      the group ({"personGroupId","name","userData"});
//   PUT    persongroups/{group}                      creates the group from {"name","userData"};
//   POST   persongroups/{group}/train                202 Accepted (there is nothing to learn);
//   POST   persongroups/{group}/persons              creates a person from {"name","userData"}: {"personId"};
//   GET    persongroups/{group}/persons/{person}     {"personId","persistedFaceIds","name","userData"};
//   DELETE persongroups/{group}/persons/{person}     removes the person and their faces;
//   POST   persongroups/{group}/persons/{person}/persistedFaces   adds the picture in the body: {"persistedFaceId"};
//   DELETE persongroups/{group}/persons/{person}/persistedFaces/{face}   removes that face;
//   POST   detect                                    one face per picture: [{"faceId"}], the faceId kept
//                                                    with the picture's hash;
//   POST   identify                                  for each of "faceIds", the group's people holding a face
//                                                    with that hash (confidence 1), at most
//                                                    "maxNumOfCandidatesReturned": [{"faceId","candidates"}].
// Failures are answered as the service does, {"error":{"code","message"}} with 400 or 404.
// Usage: FaceService [port=8384]
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.Json.Nodes;

int port = args.Length > 0 ? int.Parse(args[0]) : 8384;
// group -> its name, user data and people; person -> name, user data and faces (persisted face ID -> hash)
var groups = new Dictionary<string, (JsonObject Group, Dictionary<string, (JsonObject Person, Dictionary<string, string> Faces)> People)>();
// detected face ID -> hash of the picture it was detected in
var detected = new Dictionary<string, string>();

var listener = new HttpListener();
listener.Prefixes.Add($"http://127.0.0.1:{port}/");
listener.Start();
Console.WriteLine($"Face service stand-in listening on http://127.0.0.1:{port}/face/v1.0/");

while (true)
{
    HttpListenerContext context = await listener.GetContextAsync();
    HttpListenerRequest request = context.Request;
    int status;
    string answer;
    try
    {
        string[] path = request.Url.AbsolutePath.Trim('/').Split('/');
        var body = new MemoryStream();
        request.InputStream.CopyTo(body);
        lock (groups) (status, answer) = Serve(request.HttpMethod, path, body.ToArray());
    }
    catch (Exception ex)
    {
        (status, answer) = Error(400, "BadArgument", ex.Message);
    }
    Console.WriteLine($"{request.HttpMethod} {request.Url.AbsolutePath} -> {status}");
    byte[] bytes = Encoding.UTF8.GetBytes(answer);
    context.Response.StatusCode = status;
    context.Response.ContentType = "application/json";
    context.Response.ContentLength64 = bytes.Length;
    context.Response.OutputStream.Write(bytes);
    context.Response.Close();
}

(int, string) Error(int status, string code, string message) =>
    (status, new JsonObject { ["error"] = new JsonObject { ["code"] = code, ["message"] = message } }.ToJsonString());

(int, string) Serve(string method, string[] path, byte[] body)
{
    // path: face, v1.0, detect | identify | persongroups, group[, train | persons[, person[, persistedFaces[, face]]]]
    if (path.Length < 3 || path[0] != "face" || path[1] != "v1.0") return Error(404, "NotFound", "No such route");
    string route = string.Join('/', path.Skip(2).Select((part, i) => i % 2 == 1 ? "{}" : part));

    if (method == "POST" && route == "detect")
    {
        if (body.Length == 0) return Error(400, "InvalidImage", "Decoding error, image format unsupported.");
        string faceId = Guid.NewGuid().ToString();
        detected[faceId] = Convert.ToHexString(SHA256.HashData(body));
        return (200, new JsonArray(new JsonObject { ["faceId"] = faceId }).ToJsonString());
    }
    if (method == "POST" && route == "identify")
    {
        JsonObject asked = JsonNode.Parse(body).AsObject();
        if (!groups.TryGetValue((string)asked["personGroupId"] ?? string.Empty, out var group))
            return Error(404, "PersonGroupNotFound", "Person group is not found.");
        int most = (int?)asked["maxNumOfCandidatesReturned"] ?? 10;
        var results = new JsonArray();
        foreach (JsonNode faceId in asked["faceIds"].AsArray())
        {
            if (!detected.TryGetValue((string)faceId, out string hash)) return Error(400, "FaceNotFound", "Face is not found.");
            var candidates = group.People.Where(p => p.Value.Faces.ContainsValue(hash)).Take(most)
                .Select(p => (JsonNode)new JsonObject { ["personId"] = p.Key, ["confidence"] = 1.0 });
            results.Add(new JsonObject { ["faceId"] = (string)faceId, ["candidates"] = new JsonArray(candidates.ToArray()) });
        }
        return (200, results.ToJsonString());
    }
    if (path.Length < 4 || path[2] != "persongroups") return Error(404, "NotFound", "No such route");

    string groupId = path[3];
    if (method == "PUT" && route == "persongroups/{}")
    {
        if (groups.ContainsKey(groupId)) return Error(409, "PersonGroupExists", "Person group already exists.");
        JsonObject given = JsonNode.Parse(body).AsObject();
        groups[groupId] = (new JsonObject { ["personGroupId"] = groupId, ["name"] = (string)given["name"], ["userData"] = (string)given["userData"] }, new());
        return (200, string.Empty);
    }
    if (!groups.TryGetValue(groupId, out var ofGroup)) return Error(404, "PersonGroupNotFound", "Person group is not found.");
    if (method == "GET" && route == "persongroups/{}") return (200, ofGroup.Group.ToJsonString());
    if (method == "POST" && route == "persongroups/{}/train") return (202, string.Empty);
    if (method == "POST" && route == "persongroups/{}/persons")
    {
        JsonObject given = JsonNode.Parse(body).AsObject();
        string personId = Guid.NewGuid().ToString();
        ofGroup.People[personId] = (new JsonObject { ["name"] = (string)given["name"], ["userData"] = (string)given["userData"] }, new());
        return (200, new JsonObject { ["personId"] = personId }.ToJsonString());
    }

    if (path.Length < 6 || !ofGroup.People.TryGetValue(path[5], out var person)) return Error(404, "PersonNotFound", "Person is not found.");
    if (method == "GET" && route == "persongroups/{}/persons/{}")
        return (200, new JsonObject
        {
            ["personId"] = path[5], ["persistedFaceIds"] = new JsonArray(person.Faces.Keys.Select(f => (JsonNode)f).ToArray()),
            ["name"] = (string)person.Person["name"], ["userData"] = (string)person.Person["userData"]
        }.ToJsonString());
    if (method == "DELETE" && route == "persongroups/{}/persons/{}")
    {
        ofGroup.People.Remove(path[5]);
        return (200, string.Empty);
    }
    if (method == "POST" && route == "persongroups/{}/persons/{}/persistedFaces")
    {
        if (body.Length == 0) return Error(400, "InvalidImage", "Decoding error, image format unsupported.");
        string faceId = Guid.NewGuid().ToString();
        person.Faces[faceId] = Convert.ToHexString(SHA256.HashData(body));
        return (200, new JsonObject { ["persistedFaceId"] = faceId }.ToJsonString());
    }
    if (method == "DELETE" && route == "persongroups/{}/persons/{}/persistedFaces/{}")
        return person.Faces.Remove(path[7]) ? (200, string.Empty) : Error(404, "PersistedFaceNotFound", "Persisted face is not found.");
    return Error(404, "NotFound", "No such route");
}
