// Web stand-in: one small ASP.NET Core program serving, on loopback, the stand-ins for the web services the
// suite calls and that can't be had here. Usage: dotnet WebStub.dll DATA_DIR (its store).
//   http://127.0.0.1:5080/ewaybill   the e-way bill service (EwayBill.cs)
//   http://127.0.0.1:5080/api/       the messaging service (Messaging.cs)
//   http://127.0.0.1:5080/userdata/  the file host's web side: DATA_DIR/userdata, where the FTP stand-in writes
//   http://127.0.0.1:5081/           WhatsApp Web (WhatsAppWeb.cs implements MapWhatsAppWeb)
using Microsoft.Extensions.FileProviders;

var dataDir = Path.GetFullPath(args[0]);
Directory.CreateDirectory(Path.Combine(dataDir, "userdata"));
var builder = WebApplication.CreateBuilder(new WebApplicationOptions { ContentRootPath = AppContext.BaseDirectory });
builder.WebHost.UseUrls("http://127.0.0.1:5080", "http://127.0.0.1:5081");
builder.Logging.ClearProviders();
var app = builder.Build();
app.UseStaticFiles(new StaticFileOptions
{
    FileProvider = new PhysicalFileProvider(Path.Combine(dataDir, "userdata")),
    RequestPath = "/userdata",
    ServeUnknownFileTypes = true
});
var service = app.MapGroup("").RequireHost("*:5080");
EwayBill.Map(service, dataDir);
Messaging.Map(service, dataDir);
MapWhatsAppWeb(app.MapGroup("").RequireHost("*:5081"), dataDir);
app.Run();

partial class Program
{
    static partial void MapWhatsAppWeb(IEndpointRouteBuilder app, string dataDir);
}
