/*
 * End-to-end tests of the Send button. A shared StandIns fixture runs local services on ports 5080
 * and 5081, and the constructor points the app settings at them. Each test creates an account
 * through an admin URL and sends from the window. It then checks the history file the form writes
 * and the messaging.json store in the fixture's data folder. Dispose removes the history folder
 * after each test, so LastSend sees only that test's send.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using MessagingApp.Classes;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Xunit;

namespace MessagingApp.Tests
{
    public class SendTests : IClassFixture<StandIns>, IDisposable
    {
        private readonly StandIns standIns;
        private readonly string historyFile;

        public SendTests(StandIns standIns)
        {
            this.standIns = standIns;
            // mono's settings provider reads the test host's config, not this project's: point the settings at the stand-ins.
            Properties.Settings.Default["ApiUrl"] = "http://127.0.0.1:5080/api/";
            Properties.Settings.Default["WhatsAppWebUrl"] = "http://127.0.0.1:5081/";
            using (var probe = new frmMessage())
                historyFile = (string)typeof(frmMessage).GetField("jsonFilePath", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(probe);
        }

        public void Dispose()
        {
            if (Directory.Exists(Path.GetDirectoryName(historyFile)))
                Directory.Delete(Path.GetDirectoryName(historyFile), true);
        }

        /// <summary>
        /// Issues a GET and discards the body; WebClient throws on an error status, which fails the
        /// test.
        /// </summary>
        private static void Get(string url)
        {
            using (var client = new WebClient())
                client.DownloadString(url);
        }

        // The history entry the Send button wrote last, once the handler has run to its end.
        private clsMessageHistory LastSend()
        {
            // Waits up to a minute for the history file, pumping the message loop so the async
            // send handler can run. If the file never appears, ReadAllText throws.
            DateTime until = DateTime.Now.AddMinutes(1);
            while (!File.Exists(historyFile) && DateTime.Now < until)
            {
                Application.DoEvents();
                Thread.Sleep(50);
            }
            // The last array element is taken as this send.
            return JsonConvert.DeserializeObject<List<clsMessageHistory>>(File.ReadAllText(historyFile)).Last();
        }

        // The messages the stand-in's store holds for an account: phone and text.
        private IEnumerable<string> Sent(string token, string kind)
        {
            // Single throws unless exactly one account has the token. Each message of the given
            // kind becomes phone and text, as in "919876543210 Sale & more".
            return JArray.Parse(File.ReadAllText(Path.Combine(standIns.dataDir, "messaging.json")))
                .Single(a => (string)a["Token"] == token)["Messages"]
                .Where(m => (string)m["Kind"] == kind)
                .Select(m => m["Phone"] + " " + m["Fields"]["message"]);
        }

        [Fact]
        public void ApiModeSendsTheTextToEachContactAndKeepsTheServiceStatusesInTheHistory()
        {
            // Registers account API1 before the window is opened with that instance id.
            Get("http://127.0.0.1:5080/api/admin/account?token=API1");
            using (var ui = new Ui(instanceId: "API1"))
            {
                ui.Get<CheckBox>("tglApiMode").Checked = true;
                // The +-prefixed number is expected to be sent without the +, and the 5-digit one
                // to stay Pending and never reach the service.
                ui.AddCustomers("Asha", "+919876543210", "Ravi", "919123456789", "Short", "12345");
                ui.Get<RichTextBox>("txtMessage").Text = "Sale & more";
                ui.Invoke("btnSend_ClickAsync");

                clsMessageHistory send = LastSend();
                Assert.Equal("Sale & more", send.Message);
                Assert.Equal(new[] { "Success", "Success", "Pending" }, send.Customers.Select(c => c.Status));
                Assert.Equal(new[] { "919876543210 Sale & more", "919123456789 Sale & more" }, Sent("API1", "sendText"));
                Assert.Contains("Sale & more", Ui.Column(ui.Get<DataGridView>("dgvMessageHistory"), 1));
                // After a send, the contact list and the message box are expected to be empty.
                Assert.Empty(Ui.Column(ui.Customers, 1));
                Assert.Equal("", ui.Get<RichTextBox>("txtMessage").Text);
            }
        }

        [Fact]
        public void BrowserModeSendsThroughWhatsAppWebAndMarksNumbersNotOnIt()
        {
            Get("http://127.0.0.1:5080/api/admin/account?token=WEB1&linked=true");
            // This number is set up to be reported as not on WhatsApp, so it is expected to get
            // that status and no message.
            Get("http://127.0.0.1:5081/admin/notOnWhatsApp?phone=919000000099");
            // Selenium Manager finds Debian's chromium and chromedriver without a download.
            string arch = RuntimeInformation.OSArchitecture == Architecture.Arm64 ? "arm64" : "x64";
            // Picks the bundled selenium-manager for the machine's architecture: Arm64 uses arm64,
            // anything else x64.
            Environment.SetEnvironmentVariable("SE_MANAGER_PATH", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "runtimes", "linux-" + arch, "native", "selenium-manager"));
            Environment.SetEnvironmentVariable("SE_OFFLINE", "true");
            Environment.SetEnvironmentVariable("SE_BROWSER_PATH", "/usr/bin/chromium");
            using (var ui = new Ui())
            {
                try
                {
                    ui.Invoke("btnConnect_Click");
                    ui.AddCustomers("Asha", "919876543210", "Ghost", "919000000099", "Ravi", "919123456789");
                    ui.Get<RichTextBox>("txtMessage").Text = "Hello from the shop";
                    ui.Invoke("btnSend_ClickAsync");

                    clsMessageHistory send = LastSend();
                    Assert.Equal(new[] { "Success", "Not a WhatsApp Number", "Success" }, send.Customers.Select(c => c.Status));
                    Assert.Equal(new[] { "919876543210 Hello from the shop", "919123456789 Hello from the shop" }, Sent("WEB1", "web"));
                    Assert.Contains("Summary", ui.Captions);
                    Assert.Empty(Ui.Column(ui.Customers, 1));
                    // No countdown timer of the send is left ticking.
                    TimeSpan left = ui.Get<TimeSpan>("remainingTime");
                    // Pumps the message loop for about 1.5 s; an unchanged remainingTime shows
                    // that no countdown fired.
                    for (int i = 0; i < 15; i++)
                    {
                        Application.DoEvents();
                        Thread.Sleep(100);
                    }
                    Assert.Equal(left, ui.Get<TimeSpan>("remainingTime"));
                }
                finally
                {
                    // Disconnects in finally so the browser session is closed even when an
                    // assertion fails.
                    ui.Invoke("btnDisconnect_Click");
                }
            }
        }

        [Fact]
        public void BrowserModeWithoutAConnectionWarnsAndKeepsTheList()
        {
            using (var ui = new Ui())
            {
                ui.AddCustomers("Asha", "919876543210");
                ui.Invoke("btnSend_ClickAsync");
                // Without Connect, an Error box and then one with an empty caption are expected,
                // and no history is written.
                Assert.Equal(new[] { "Error", "" }, ui.Captions);
                Assert.Equal(new[] { "919876543210" }, Ui.Column(ui.Customers, 1));
                Assert.False(File.Exists(historyFile));
            }
        }

        [Fact]
        public void NotificationAppZipBesideTheProgramHoldsTheBuiltNotificationAppAtTheCodesPath()
        {
            string zip = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NotificationApp.zip");
            using (ZipArchive archive = ZipFile.OpenRead(zip))
            {
                var names = archive.Entries.Select(e => e.FullName).ToList();
                foreach (string file in new[] { "NotificationApp.exe", "NotificationApp.exe.config", "notificationDll.dll" })
                    Assert.Contains("NotificationApp/NotificationApp_DotNetFramework4.5_17Dec2022_Ver9.32/" + file, names);
            }
        }
    }
}
