using System;
using System.Collections.Generic;
using System.Diagnostics;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Threading.Tasks;
using System.Web;
using System.Windows.Forms;
using Gma.QrCodeNet.Encoding;
using Gma.QrCodeNet.Encoding.Windows.Render;
using MessagingToolkit.Barcode;
using Newtonsoft.Json;

namespace QRCODEGENERATOR
{
    internal static class Module1
    {
        private static string strSerUpdate;

        [STAThread]
        public static void Main(string[] args)
        {
            // Blocking on the task keeps Main synchronous so the STA thread needed by the message
            // boxes is kept.
            MainAsync(args).GetAwaiter().GetResult();
        }

        private static async Task MainAsync(string[] args)
        {
            string text = string.Join(" ", args);
            Debug.Print("Received Command-Line Arguments: " + text);

            if (args.Length == 0)
            {
                Interaction.MsgBox("Please enter an argument. There is no argument provided!", MsgBoxStyle.Information);
                return;
            }

            strSerUpdate = args[0];
            strSerUpdate = args[0];

            // Split string
            string[] parts = strSerUpdate.Split('~');

            // At least eight tilde-separated fields are expected; fewer makes the indexing throw.
            // The second field is read but not used.
            string A = parts[0].ToString();
            string B = parts[1].ToString();
            string C = parts[2].ToString();
            string D = parts[3].ToString();
            string E = parts[4].ToString();
            string F = parts[5].ToString();
            string G = parts[6].ToString();
            string H = parts[7].ToString();
            string K = "com.example.inventorybizconnect";

            strSerUpdate = A;

            // Only records whose first field is "Q" are turned into a QR code; any other first
            // field makes the program exit without output.
            if (strSerUpdate == "Q")
            {
                var jsonObject = new Dictionary<string, string>();
                jsonObject.Add("CdKey", C);
                jsonObject.Add("ClientID", D);
                jsonObject.Add("companycode", E);
                jsonObject.Add("Description", F);
                jsonObject.Add("ID", G);
                jsonObject.Add("Number", H);
                jsonObject.Add("url", K);

                string jsonString = JsonConvert.SerializeObject(jsonObject);
                if (jsonString.Length > 0)
                {
                    // Dropping the first and last characters removes the outer braces, so the
                    // barcode label shows only the key/value pairs.
                    string message = jsonString.Remove(jsonString.Length - 1, 1);
                    message = message.Remove(0, 1);
                    jsonString = message;
                }

                BarcodeEncoder encoder = new BarcodeEncoder();
                encoder.IncludeLabel = true;
                encoder.CustomLabel = jsonString;

                var my_data = new
                {
                    ID = G,
                    companycode = E ?? "",
                    number = H ?? "",
                    clientid = D ?? "",
                    key = C.Trim() ?? "",
                    description = F.Trim() ?? ""
                };

                // The payload is serialised as JSON and URL-encoded so quotes, braces and spaces
                // survive inside the query string.
                string jsonData = JsonConvert.SerializeObject(my_data);
                string encodedData = HttpUtility.UrlEncode(jsonData);
                string websiteUrl = "https://inventorybizconnect.example/registration?test=" + encodedData;

                QrEncoder qrEncoder = new QrEncoder();
                qrEncoder.ErrorCorrectionLevel = ErrorCorrectionLevel.M;

                // Each module is drawn as 5 pixels with a two-module quiet zone, so a version 10
                // code (57 modules) renders at (57 + 4) × 5 = 305 pixels square.
                var renderer = new GraphicsRenderer(new FixedModuleSize(5, QuietZoneModules.Two));

                using (var stream = new MemoryStream())
                {
                    var qrCode = qrEncoder.Encode(websiteUrl);
                    renderer.WriteToStream(qrCode.Matrix, ImageFormat.Jpeg, stream);
                    stream.Position = 0;

                    // The image is decoded back from the JPEG bytes in memory and then saved to
                    // disk.
                    var image = Image.FromStream(stream);
                    string savePath = @"C:\QrData\ReportingAppQrcode\";

                    if (!Directory.Exists(savePath))
                        Directory.CreateDirectory(savePath);

                    // The file is named after the record's number field, so a second record with
                    // the same number overwrites the earlier image.
                    string filePath = Path.Combine(savePath, H + ".jpeg");
                    image.Save(filePath, ImageFormat.Jpeg);
                    image.Dispose();

                    MessageBox.Show("QR code saved successfully!");
                    Console.WriteLine(filePath);
                }
            }
        }
    }
}
