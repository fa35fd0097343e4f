// Stand-in for the e-way bill service that 004_EWayBillERP's Save posts to: POST http://127.0.0.1:5080/ewaybill
// with the headers client_Id, client_Secret and GSTIN (the code wraps each value in single quotes) and a body
// {"path":"/Backups"}. The headers must match the account a run writes to DATA_DIR/ewaybill-account.json
// ({"client_Id":..,"client_Secret":..,"GSTIN":..}); the posted path is then created under DATA_DIR/ewaybill and
// the reply is {"status":"success","path":"/Backups","created":true} (created false when it was there already).
// Wrong credentials: HTTP 401 {"status":"error","message":"Invalid client credentials"}.
using System.Text.Json.Nodes;

static class EwayBill
{
    public static void Map(IEndpointRouteBuilder app, string dataDir)
    {
        app.MapPost("/ewaybill", async (HttpRequest request) =>
        {
            var account = JsonNode.Parse(File.ReadAllText(Path.Combine(dataDir, "ewaybill-account.json")));
            foreach (var name in new[] { "client_Id", "client_Secret", "GSTIN" })
                if (request.Headers[name].ToString().Trim('\'') != (string)account[name])
                    return Results.Json(new { status = "error", message = "Invalid client credentials" }, statusCode: 401);
            var path = (string)(await JsonNode.ParseAsync(request.Body))?["path"];
            if (string.IsNullOrWhiteSpace(path))
                return Results.Json(new { status = "error", message = "path is required" }, statusCode: 400);
            var folder = Path.Combine(dataDir, "ewaybill", path.TrimStart('/', '\\'));
            var created = !Directory.Exists(folder);
            Directory.CreateDirectory(folder);
            return Results.Json(new { status = "success", path, created });
        });
    }
}
