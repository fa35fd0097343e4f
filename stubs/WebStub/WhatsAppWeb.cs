// Stand-in for WhatsApp Web, the page 001_MessagingApp's browser mode drives through Selenium (http://127.0.0.1:5081/).
// The page is linked to the first linked account of the messaging service's store (Messaging.cs; /api/admin/link or
// account?linked=true); while none is linked it shows only a notice and reloads every 2 s.
//   /                        the chat list: a div[contenteditable='true'] (the search box)
//   /send?phone=P&text=T     the chat with P: div[contenteditable='true'] holding T (the draft), div[title='Attach'],
//                            which reveals input[accept='image/*,video/mp4,video/3gpp,video/quicktime'] and
//                            input[accept='*'], and span[data-icon='send'], shown while there is a draft or a chosen file.
//                            A number not on WhatsApp shows the chat list with "Phone number shared via url is invalid.".
//   clicking the send icon   POST /sent: the message {phone, message (the draft), file (the chosen file's name), fileSize}
//                            goes to the account's messages in the store, kind "web", state "sent".
// Numbers on WhatsApp: the account's contacts' ids and any 10 to 15 digit number, but those a run marked:
//   GET /admin/notOnWhatsApp?phone=N[,N...]   (kept in DATA_DIR/whatsapp-web.json)  reply {"status":"success"}
using System.Net;
using System.Text.Json;
using System.Text.RegularExpressions;

partial class Program
{
    static partial void MapWhatsAppWeb(IEndpointRouteBuilder app, string dataDir) => WhatsAppWeb.Map(app, dataDir);
}

static class WhatsAppWeb
{
    const string Invalid = "Phone number shared via url is invalid.";
    static string storeFile;
    static List<string> notOnWhatsApp = new();

    public static void Map(IEndpointRouteBuilder app, string dataDir)
    {
        storeFile = Path.Combine(dataDir, "whatsapp-web.json");
        if (File.Exists(storeFile)) notOnWhatsApp = JsonSerializer.Deserialize<List<string>>(File.ReadAllText(storeFile));
        app.MapGet("/", () => Page(null, null));
        // A leading "+" of the number comes as a space when the address leaves it unencoded.
        app.MapGet("/send", (HttpRequest request) => Page(((string)request.Query["phone"] ?? "").Trim().TrimStart('+'), (string)request.Query["text"] ?? ""));
        app.MapPost("/sent", async (HttpRequest request) =>
        {
            var form = await request.ReadFormAsync();
            lock (Messaging.Gate)
            {
                var account = Linked();
                string phone = form["phone"];
                if (account == null || !OnWhatsApp(account, phone)) return Results.BadRequest();
                var fields = new Dictionary<string, string> { ["message"] = form["text"] };
                if (!string.IsNullOrEmpty(form["file"])) { fields["file"] = form["file"]; fields["fileSize"] = form["fileSize"]; }
                Messaging.Queue(account, "web", phone, fields, "sent");
                return Results.Json(new { status = "success" });
            }
        });
        app.MapGet("/admin/notOnWhatsApp", (HttpRequest request) =>
        {
            lock (Messaging.Gate)
            {
                notOnWhatsApp.AddRange(((string)request.Query["phone"] ?? "").Split(',', StringSplitOptions.RemoveEmptyEntries));
                File.WriteAllText(storeFile, JsonSerializer.Serialize(notOnWhatsApp));
            }
            return Results.Json(new { status = "success" });
        });
    }

    static Account Linked() => Messaging.Accounts.FirstOrDefault(a => a.Linked);

    static bool OnWhatsApp(Account account, string phone) =>
        phone != null && !notOnWhatsApp.Contains(phone) && (Regex.IsMatch(phone, @"^\d{10,15}$") || account.Contacts.Any(c => c.Id == phone));

    static IResult Page(string phone, string text)
    {
        Account account;
        bool valid;
        lock (Messaging.Gate) { account = Linked(); valid = account != null && phone != null && OnWhatsApp(account, phone); }
        string body;
        if (account == null)
            body = "<meta http-equiv='refresh' content='2'><p>To use WhatsApp on your computer, link your phone (no account is linked).</p>";
        else if (phone == null || !valid)
            body = "<div contenteditable='true' class='box' title='Search or start new chat'></div>" + (phone == null ? "" : $"<p>{Invalid}</p>");
        else
            body = $@"<h3>{WebUtility.HtmlEncode(phone)}</h3><div id='chat'></div><div id='menu' hidden></div><p id='preview'></p>
<div class='bar'><div title='Attach' id='attach'>&#128206;</div>
<div contenteditable='true' class='box' id='box' title='Type a message'>{WebUtility.HtmlEncode(text.Replace("\r\n", "\n"))}</div>
<span data-icon='send' id='send' hidden>&#10148;</span></div>
<script>
const phone = {JsonSerializer.Serialize(phone)};
const $ = id => document.getElementById(id);
const file = () => [...document.querySelectorAll('input[type=file]')].map(i => i.files[0]).find(f => f);
function update() {{ const f = file(); $('preview').textContent = f ? f.name : ''; $('send').hidden = !($('box').innerText.trim() || f); }}
$('box').oninput = update;
$('attach').onclick = () => {{
  $('menu').innerHTML = ""<label>Photos &amp; Videos <input type='file' accept='image/*,video/mp4,video/3gpp,video/quicktime'></label> <label>Document <input type='file' accept='*'></label>"";
  $('menu').hidden = false;
  $('menu').querySelectorAll('input').forEach(i => i.onchange = update);
}};
$('send').onclick = async () => {{
  const f = file(), text = $('box').innerText, body = new URLSearchParams({{ phone, text }});
  if (f) {{ body.set('file', f.name); body.set('fileSize', f.size); }}
  if (!(await fetch('/sent', {{ method: 'POST', body }})).ok) return;
  const sent = document.createElement('p');
  sent.textContent = (f ? '[' + f.name + '] ' : '') + text;
  $('chat').append(sent);
  $('box').textContent = ''; $('menu').innerHTML = ''; $('menu').hidden = true;
  update();
}};
update();
</script>";
        return Results.Content("<!DOCTYPE html><html><head><meta charset='utf-8'><title>WhatsApp</title><style>.bar{display:flex;gap:8px}"
            + ".box{flex:1;border:1px solid #999;min-height:1.5em;white-space:pre-wrap}#attach,#send{cursor:pointer;font-size:1.5em}</style></head><body>"
            + body + "</body></html>", "text/html; charset=utf-8");
    }
}
