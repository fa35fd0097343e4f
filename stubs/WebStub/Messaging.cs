// Stand-in for the messaging service behind 001_MessagingApp's API mode and 003's notificationDll.
// Contract: GET http://127.0.0.1:5080/api/{method}?token={instance id}&name=value...; compact one-line
// JSON replies; an unknown token gets HTTP 401 {"status":"error","message":"Invalid token"}, a refused call HTTP 400
// {"status":"error","message":...}. The store is DATA_DIR/messaging.json (accounts with their queue of sent
// messages, groups, contacts and incoming messages), written after every change.
//
// Sends (each uses one of the account's quota; refused when the account is not Active, expired, out of quota, the
// phone is not 10 to 15 digits nor one of its group ids, a required field is missing, replyId names no incoming
// message, or a file URL can't be fetched). Every parameter but token is kept in the message's fields.
//   sendText      phone, message                                  [replyId, replyText: the incoming message answered]
//   sendFile      phone, file (URL)                               [message, replyId, replyText]
//   sendContact   phone, contact (number)                         [name, replyId, replyText]
//   sendLocation  phone, lat, lng                                 [name, address, url, replyId, replyText]
//   sendButtons   phone, message                                  [file, lat, lng, name, footer, button1..3, callText, callNo, urlText, url, ...]
//   sendList      phone, message, rows (repeated, Group:Name:Description)   [header, footer, button, ...]
//   sendTemplate  phone, template                                 [param (repeated), file]
//   reply: {"status":"success","message":"Message queued","id":N}
// Queries:
//   balance       {"Status":"Active","Quota":left,"expiryDate":"yyyy-MM-dd","data_Quota":quota,"data_Usage":used,"data_Expired":"yyyy-MM-dd","Inbox":true}
//   qrCode        linked: {"status":"success","data":{"status":true,"instanceID":..,"Quota":..,"Usage":..,"Expired":..,"end":""},"info":{"connected":true,"wid":..,"pushname":..,"end":""}}
//                 not linked: {"status":"success","data":"<URL of qrImage>"};  qrImage: the PNG of the code to scan
//   groups        {"status":"success","message":"Group list","data":[{"Id":..,"Name":..,"Members":[numbers]}],"responsetime":0}
//   contacts      {"status":"success","message":"Contact list","data":[{"Id":number,"Name":..}],"responsetime":0}
//   inbox         from, to (dd-MM-yyyy), onlyNew (True: unread only, then marked read)
//   report        type (Message), status (Processed: delivered, read or failed), from, to
//                 both: {"status":"success","data":[{"Id":..,"Phone":..,"Text":..,"CreatedAt":..,...}],"responsetime":0};
//                 no rows: ["No records found"] (the callers' parser gives a column and no rows: "No Data Found...!!!")
//   queueCount    {"status":"success","message":"Queue count","data":N,"responsetime":0}
//   failQueue     every queued message fails                  logout: unlinks the account (a new code to scan)
//   getWebhook / setWebhook (url)  {"status":"success","message":"<url>","responsetime":0}
// Admin, for a run (GET /api/admin/{action}?token=...; no check):
//   account   creates or changes an account: status (Active), quota (100), usage (0), expiry (yyyy-MM-dd, a year on),
//             inbox (true), linked (false), wid, name
//   link      the phone scanning the code: the account becomes linked [wid, name]
//   group     id, name, members (comma-separated numbers)        contact   id (number), name
//   incoming  a message to the account: phone, text [link, lat, lng, name, contact]; replies its id
//   deliver   every queued message is delivered now [read=true: and read]
using System.Text.Encodings.Web;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;
using QRCoder;

public class Account
{
    public string Token { get; set; }
    public string Status { get; set; } = "Active";
    public int Quota { get; set; } = 100;
    public int Usage { get; set; }
    public string Expiry { get; set; } = DateTime.Today.AddYears(1).ToString("yyyy-MM-dd");
    public bool Inbox { get; set; } = true;
    public bool Linked { get; set; }
    public string Wid { get; set; } = "";
    public string Pushname { get; set; } = "";
    public string LinkCode { get; set; } = Guid.NewGuid().ToString("N");
    public string Webhook { get; set; } = "";
    public List<Group> Groups { get; set; } = new();
    public List<Contact> Contacts { get; set; } = new();
    public List<Incoming> Incoming { get; set; } = new();
    public List<Message> Messages { get; set; } = new();
}
public class Group { public string Id { get; set; } public string Name { get; set; } public List<string> Members { get; set; } = new(); }
public class Contact { public string Id { get; set; } public string Name { get; set; } }
public class Incoming
{
    public string Id { get; set; }
    public DateTime CreatedAt { get; set; }
    public bool Read { get; set; }
    public Dictionary<string, string> Fields { get; set; } = new();
}
public class Message
{
    public int Id { get; set; }
    public string Kind { get; set; }
    public string Phone { get; set; }
    public Dictionary<string, string> Fields { get; set; } = new();
    public string State { get; set; } = "queued";
    public DateTime CreatedAt { get; set; } = DateTime.Now;
    public DateTime? UpdatedAt { get; set; }
    public DateTime? DeliveredAt { get; set; }
    public DateTime? ReadAt { get; set; }
}

public static class Messaging
{
    public static readonly object Gate = new();
    public static List<Account> Accounts = new();
    static string storeFile;
    static readonly HttpClient http = new() { Timeout = TimeSpan.FromSeconds(10) };
    static readonly JsonSerializerOptions compact = new() { Encoder = JavaScriptEncoder.UnsafeRelaxedJsonEscaping };
    static readonly Dictionary<string, string[]> required = new()
    {
        ["sendText"] = new[] { "message" }, ["sendFile"] = new[] { "file" }, ["sendContact"] = new[] { "contact" },
        ["sendLocation"] = new[] { "lat", "lng" }, ["sendButtons"] = new[] { "message" },
        ["sendList"] = new[] { "message", "rows" }, ["sendTemplate"] = new[] { "template" },
    };

    public static void Map(IEndpointRouteBuilder app, string dataDir)
    {
        storeFile = Path.Combine(dataDir, "messaging.json");
        if (File.Exists(storeFile)) Accounts = JsonSerializer.Deserialize<List<Account>>(File.ReadAllText(storeFile));
        app.MapGet("/api/admin/{action}", (string action, HttpRequest request) => { lock (Gate) return Admin(action, request); });
        app.MapGet("/api/{method}", (string method, HttpRequest request) => { lock (Gate) return Call(method, request); });
    }

    public static void Save() => File.WriteAllText(storeFile, JsonSerializer.Serialize(Accounts, new JsonSerializerOptions { WriteIndented = true }));

    static IResult Reply(JsonNode json, int status = 200) =>
        Results.Content(json.ToJsonString(compact), "application/json", null, status);
    static IResult Error(string message, int status = 400) =>
        Reply(new JsonObject { ["status"] = "error", ["message"] = message }, status);
    static IResult Success(string message, JsonNode data = null)
    {
        var reply = new JsonObject { ["status"] = "success" };
        if (message != null) reply["message"] = message;
        if (data != null) reply["data"] = data;
        reply["responsetime"] = 0;
        return Reply(reply);
    }
    static IResult List(IEnumerable<JsonObject> rows, string message = null) => Success(message, new JsonArray(rows.ToArray<JsonNode>()));
    static IResult Rows(List<JsonObject> rows) => rows.Count == 0 ? Reply(new JsonArray("No records found")) : List(rows);
    static string Iso(DateTime? time) => time?.ToString("yyyy-MM-ddTHH:mm:ss");

    static IResult Call(string method, HttpRequest request)
    {
        var q = request.Query;
        var account = Accounts.FirstOrDefault(a => a.Token == q["token"]);
        if (account == null) return Error("Invalid token", 401);
        if (method.StartsWith("send")) return Send(account, method, q);
        switch (method)
        {
            case "balance":
                return Reply(new JsonObject
                {
                    ["Status"] = account.Status, ["Quota"] = account.Quota - account.Usage, ["expiryDate"] = account.Expiry,
                    ["data_Quota"] = account.Quota, ["data_Usage"] = account.Usage, ["data_Expired"] = account.Expiry, ["Inbox"] = account.Inbox,
                });
            case "qrCode":
                if (!account.Linked)
                    return Reply(new JsonObject { ["status"] = "success", ["data"] = $"{request.Scheme}://{request.Host}/api/qrImage?token={Uri.EscapeDataString(account.Token)}" });
                // A nested object's last key loses its prefix in the callers' parser: each ends with "end".
                return Reply(new JsonObject
                {
                    ["status"] = "success",
                    ["data"] = new JsonObject { ["status"] = true, ["instanceID"] = account.Token, ["Quota"] = account.Quota, ["Usage"] = account.Usage, ["Expired"] = account.Expiry, ["end"] = "" },
                    ["info"] = new JsonObject { ["connected"] = true, ["wid"] = account.Wid, ["pushname"] = account.Pushname, ["end"] = "" },
                });
            case "qrImage":
                var png = new PngByteQRCode(new QRCodeGenerator().CreateQrCode(account.LinkCode, QRCodeGenerator.ECCLevel.M)).GetGraphic(6);
                return Results.Bytes(png, "image/png");
            case "groups":
                return List(account.Groups.Select(g => new JsonObject { ["Id"] = g.Id, ["Name"] = g.Name, ["Members"] = new JsonArray(g.Members.Select(m => (JsonNode)m).ToArray()) }), "Group list");
            case "contacts":
                return List(account.Contacts.Select(c => new JsonObject { ["Id"] = c.Id, ["Name"] = c.Name }), "Contact list");
            case "inbox":
                if (!account.Inbox) return Error("Inbox is not enabled for this account", 403);
                var onlyNew = string.Equals(q["onlyNew"], "true", StringComparison.OrdinalIgnoreCase);
                var incoming = account.Incoming.Where(m => InDates(m.CreatedAt, q) && !(onlyNew && m.Read)).ToList();
                if (onlyNew) { incoming.ForEach(m => m.Read = true); Save(); }
                return Rows(incoming.Select(m => Row(m.Id, m.CreatedAt, "incoming", m.Fields)).ToList());
            case "report":
                return Rows(account.Messages.Where(m => m.State != "queued" && InDates(m.CreatedAt, q)).Select(m =>
                {
                    var row = Row(m.Id.ToString(), m.CreatedAt, m.Kind, m.Fields);
                    row["Phone"] = m.Phone;
                    row["StatusInfo"] = m.State;
                    row["DeliveredAt"] = Iso(m.DeliveredAt);
                    row["UpdatedAt"] = Iso(m.UpdatedAt);
                    row["ReadAt"] = Iso(m.ReadAt);
                    return row;
                }).ToList());
            case "queueCount":
                return Success("Queue count", account.Messages.Count(m => m.State == "queued"));
            case "failQueue":
                var queued = account.Messages.Where(m => m.State == "queued").ToList();
                queued.ForEach(m => { m.State = "failed"; m.UpdatedAt = DateTime.Now; });
                Save();
                return Success($"{queued.Count} messages cancelled");
            case "getWebhook":
                return Success(account.Webhook);
            case "setWebhook":
                if (string.IsNullOrEmpty(q["url"])) return Error("url is required");
                account.Webhook = q["url"];
                Save();
                return Success(account.Webhook);
            case "logout":
                if (!account.Linked) return Error("Not linked");
                account.Linked = false;
                account.LinkCode = Guid.NewGuid().ToString("N");
                Save();
                return Success("Logged out");
        }
        return Error("Unknown method " + method, 404);
    }

    static IResult Send(Account account, string method, IQueryCollection q)
    {
        if (!required.ContainsKey(method)) return Error("Unknown method " + method, 404);
        if (account.Status != "Active") return Error("Account is " + account.Status);
        if (string.CompareOrdinal(account.Expiry, DateTime.Today.ToString("yyyy-MM-dd")) < 0) return Error("Account expired on " + account.Expiry);
        if (account.Usage >= account.Quota) return Error("Quota exhausted");
        string phone = q["phone"];
        if (phone == null || !Regex.IsMatch(phone, @"^\d{10,15}$") && !account.Groups.Any(g => g.Id == phone)) return Error("Invalid phone number " + phone);
        foreach (var field in required[method])
            if (string.IsNullOrEmpty(q[field])) return Error(field + " is required");
        if (!string.IsNullOrEmpty(q["replyId"]) && !account.Incoming.Any(m => m.Id == q["replyId"])) return Error("Unknown message id " + q["replyId"]);
        var fields = q.Where(p => p.Key != "token" && p.Key != "phone").ToDictionary(p => p.Key, p => string.Join("\n", p.Value.ToArray()));
        if (fields.TryGetValue("file", out var file))
        {
            try { fields["fileSize"] = http.GetByteArrayAsync(file).Result.Length.ToString(); }
            catch (Exception) { return Error("File not reachable: " + file); }
        }
        account.Usage++;
        var message = Queue(account, method, phone, fields);
        return Reply(new JsonObject { ["status"] = "success", ["message"] = "Message queued", ["id"] = message.Id });
    }

    // Records a sent message in the account's queue (also for other areas of the stand-in).
    public static Message Queue(Account account, string kind, string phone, Dictionary<string, string> fields, string state = "queued")
    {
        var message = new Message { Id = account.Messages.Count + 1, Kind = kind, Phone = phone, Fields = fields, State = state };
        account.Messages.Add(message);
        Save();
        return message;
    }

    // One inbox or report row, in the columns the callers read.
    static JsonObject Row(string id, DateTime createdAt, string kind, Dictionary<string, string> f)
    {
        string F(string key) => f.GetValueOrDefault(key) ?? "";
        var link = F("file") != "" ? F("file") : F("link");
        return new JsonObject
        {
            ["Id"] = id, ["Phone"] = F("phone"), ["Text"] = F("message") != "" ? F("message") : F("text") != "" ? F("text") : F("template"),
            ["CreatedAt"] = Iso(createdAt), ["isMedia"] = link != "", ["Link"] = link, ["MediaPath"] = "",
            ["MediaType"] = link == "" ? "" : Regex.IsMatch(link, @"\.(png|jpe?g|gif)$", RegexOptions.IgnoreCase) ? "image" : "document",
            ["IsLocation"] = F("lat") != "", ["Name"] = F("name"), ["DegreesLatitude"] = F("lat"), ["DegreesLongitude"] = F("lng"),
            ["IsContact"] = kind == "sendContact" || F("contact") != "", ["DisplayName"] = kind == "sendContact" ? F("name") : F("contact"),
        };
    }

    static bool InDates(DateTime time, IQueryCollection q)
    {
        bool Parse(string key, out DateTime date) => DateTime.TryParseExact(q[key], "dd-MM-yyyy", null, System.Globalization.DateTimeStyles.None, out date);
        return (!Parse("from", out var from) || time.Date >= from) && (!Parse("to", out var to) || time.Date <= to);
    }

    static IResult Admin(string action, HttpRequest request)
    {
        var q = request.Query;
        string token = q["token"];
        if (string.IsNullOrEmpty(token)) return Error("token is required");
        var account = Accounts.FirstOrDefault(a => a.Token == token);
        if (account == null && action != "account") return Error("Invalid token", 401);
        string Value(string key, string otherwise) => string.IsNullOrEmpty(q[key]) ? otherwise : (string)q[key];
        switch (action)
        {
            case "account":
                if (account == null) Accounts.Add(account = new Account { Token = token });
                account.Status = Value("status", account.Status);
                account.Quota = int.Parse(Value("quota", account.Quota.ToString()));
                account.Usage = int.Parse(Value("usage", account.Usage.ToString()));
                account.Expiry = Value("expiry", account.Expiry);
                account.Inbox = bool.Parse(Value("inbox", account.Inbox.ToString()));
                account.Linked = bool.Parse(Value("linked", account.Linked.ToString()));
                account.Wid = Value("wid", account.Wid);
                account.Pushname = Value("name", account.Pushname);
                break;
            case "link":
                account.Linked = true;
                account.Wid = Value("wid", account.Wid);
                account.Pushname = Value("name", account.Pushname);
                break;
            case "group":
                account.Groups.Add(new Group { Id = q["id"], Name = q["name"], Members = Value("members", "").Split(',', StringSplitOptions.RemoveEmptyEntries).ToList() });
                break;
            case "contact":
                account.Contacts.Add(new Contact { Id = q["id"], Name = q["name"] });
                break;
            case "incoming":
                var message = new Incoming
                {
                    Id = "in" + (account.Incoming.Count + 1),
                    CreatedAt = DateTime.Now,
                    Fields = q.Where(p => p.Key != "token").ToDictionary(p => p.Key, p => (string)p.Value),
                };
                account.Incoming.Add(message);
                Save();
                return Reply(new JsonObject { ["status"] = "success", ["id"] = message.Id });
            case "deliver":
                foreach (var m in account.Messages.Where(m => m.State == "queued"))
                {
                    m.State = q["read"] == "true" ? "read" : "delivered";
                    m.DeliveredAt = m.UpdatedAt = DateTime.Now;
                    if (q["read"] == "true") m.ReadAt = m.DeliveredAt;
                }
                break;
            default:
                return Error("Unknown action " + action, 404);
        }
        Save();
        return Reply(new JsonObject { ["status"] = "success" });
    }
}
