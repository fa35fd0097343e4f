/*
 * Runs QRCODEGENERATOR's Module1.Main on one tilde-separated record and checks what it prints and
 * saves. Each test runs in a fresh temp folder set as the current directory and removed on
 * Dispose. A WinForms timer closes the first open form every 200 ms. A Q record must print the
 * saved JPEG's path, and the image must decode through ZXing to a registration link whose
 * URL-encoded JSON carries the record's fields; any other record type must save nothing.
 */
using System;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Web;
using System.Windows.Forms;
using Newtonsoft.Json.Linq;
using Xunit;
using ZXing;

namespace QRCODEGENERATOR.Tests
{
    public class Module1Tests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own folder.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), "qr" + Guid.NewGuid().ToString("N"));
        private readonly string savedFolder;
        private readonly System.Windows.Forms.Timer closer = new System.Windows.Forms.Timer { Interval = 200 };

        public Module1Tests()
        {
            Directory.CreateDirectory(folder);
            Environment.CurrentDirectory = folder;
            // Path.Combine drops folder because the second part is rooted, so savedFolder is
            // C:\QrData\ReportingAppQrcode\ itself.
            savedFolder = Path.Combine(folder, @"C:\QrData\ReportingAppQrcode\");
            // Closes the message boxes Main shows, so the run goes on as a user's click would.
            closer.Tick += (s, e) => { foreach (Form f in Application.OpenForms) { f.Close(); break; } };
            closer.Start();
        }

        public void Dispose()
        {
            closer.Dispose();
            // The current directory is moved away first because Windows refuses to delete a
            // process's current directory.
            Environment.CurrentDirectory = Path.GetTempPath();
            Directory.Delete(folder, true);
        }

        [Fact]
        public void QRecordWritesDecodableRegistrationLink()
        {
            var output = new StringWriter();
            Console.SetOut(output);
            // The fields split on '~'. The assertions expect key " KEY1 " and description " A desc
            // " to come back trimmed, and the last field, 98765, to name the JPEG.
            Module1.Main(new[] { "Q~x~ KEY1 ~CL9~COMP~ A desc ~ID7~98765" });

            string path = Path.Combine(@"C:\QrData\ReportingAppQrcode\", "98765.jpeg");
            Assert.Equal(path, output.ToString().Trim());
            using (var bitmap = new Bitmap(path))
            {
                Assert.Equal(0, bitmap.Width % 5);
                var result = new BarcodeReader().Decode(bitmap);
                Assert.StartsWith("https://inventorybizconnect.example/registration?test=", result.Text);
                // The value after the link's first '=' is URL-decoded and parsed as JSON.
                var data = JObject.Parse(HttpUtility.UrlDecode(result.Text.Substring(result.Text.IndexOf('=') + 1)));
                Assert.Equal("ID7", (string)data["ID"]);
                Assert.Equal("COMP", (string)data["companycode"]);
                Assert.Equal("98765", (string)data["number"]);
                Assert.Equal("CL9", (string)data["clientid"]);
                Assert.Equal("KEY1", (string)data["key"]);
                Assert.Equal("A desc", (string)data["description"]);
            }
        }

        [Fact]
        public void OtherRecordWritesNothing()
        {
            Module1.Main(new[] { "R~x~KEY~CL~COMP~DESC~ID~111" });
            Assert.False(Directory.Exists(savedFolder));
        }
    }
}
