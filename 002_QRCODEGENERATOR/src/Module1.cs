/*
 * Turns one tilde-delimited command-line argument into a QR code image. For a record of type "Q",
 * selected fields are serialized to JSON, URL-encoded into a registration query string, and
 * encoded as a QR code. The code is rendered as a JPEG named after the number field, saved to a
 * fixed folder, and its path is printed. Main blocks on MainAsync until that work finishes.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using Microsoft.VisualBasic;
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
        /// <summary>
        /// Holds the raw first argument; it is set only after the empty-arguments check passes.
        /// </summary>
        private static string strArgument;

        /// <summary>
        /// The Windows Forms message box below runs on this single-threaded apartment.
        /// </summary>
        [STAThread]
        public static void Main(string[] args)
        {
            MainAsync(args).GetAwaiter().GetResult();
        }

        private static async Task MainAsync(string[] args)
        {
            // The joined text is only logged, and only args[0] is parsed, so an argument
            // containing spaces must be quoted or its later fields are dropped.
            string text = string.Join(" ", args);
            Debug.Print("Received Command-Line Arguments: " + text);

            if (args.Length == 0)
            {
                Interaction.MsgBox("Please enter an argument. There is no argument provided!", MsgBoxStyle.Information);
                return;
            }

            strArgument = args[0];

            // Split string
            string[] parts = strArgument.Split('~');

            // At least eight tilde-separated fields are expected; fewer makes the indexing throw.
            // The second field is not used.
            string recordType = parts[0];
            string key = parts[2];
            string clientId = parts[3];
            string companyCode = parts[4];
            string description = parts[5];
            string id = parts[6];
            string number = parts[7];
            string url = "com.example.inventorybizconnect";

            // Any other record type ends the program without output.
            if (recordType == "Q")
            {
                var jsonObject = new Dictionary<string, string>();
                jsonObject.Add("CdKey", key);
                jsonObject.Add("ClientID", clientId);
                jsonObject.Add("companycode", companyCode);
                jsonObject.Add("Description", description);
                jsonObject.Add("ID", id);
                jsonObject.Add("Number", number);
                jsonObject.Add("url", url);

                string jsonString = JsonConvert.SerializeObject(jsonObject);
                if (jsonString.Length > 0)
                {
                    // Strips the outer braces, e.g. {"CdKey":"A"} becomes "CdKey":"A".
                    jsonString = jsonString.Remove(jsonString.Length - 1, 1);
                    jsonString = jsonString.Remove(0, 1);
                }

                BarcodeEncoder encoder = new BarcodeEncoder();
                encoder.IncludeLabel = true;
                encoder.CustomLabel = jsonString;

                // The anonymous property names become the JSON keys, so the shorthand number
                // serializes as "number". Key and description are trimmed here but not in the
                // label dictionary.
                var registrationData = new
                {
                    ID = id,
                    companycode = companyCode,
                    number,
                    clientid = clientId,
                    key = key.Trim(),
                    description = description.Trim()
                };

                string jsonData = JsonConvert.SerializeObject(registrationData);
                // Escapes the quotes and braces for the query string; spaces become '+'.
                string encodedData = HttpUtility.UrlEncode(jsonData);
                string websiteUrl = "https://inventorybizconnect.example/registration?test=" + encodedData;

                QrEncoder qrEncoder = new QrEncoder();
                qrEncoder.ErrorCorrectionLevel = ErrorCorrectionLevel.M;

                // Each module is drawn 5 pixels square, with a two-module blank border.
                var renderer = new GraphicsRenderer(new FixedModuleSize(5, QuietZoneModules.Two));

                using (var stream = new MemoryStream())
                {
                    var qrCode = qrEncoder.Encode(websiteUrl);
                    renderer.WriteToStream(qrCode.Matrix, ImageFormat.Jpeg, stream);
                    // Rewinds the stream so Image.FromStream reads from the start.
                    stream.Position = 0;

                    var image = Image.FromStream(stream);
                    string savePath = @"C:\QrData\ReportingAppQrcode\";

                    if (!Directory.Exists(savePath))
                        Directory.CreateDirectory(savePath);

                    // A later run with the same number overwrites the earlier file.
                    string filePath = Path.Combine(savePath, number + ".jpeg");
                    image.Save(filePath, ImageFormat.Jpeg);
                    image.Dispose();

                    MessageBox.Show("QR code saved successfully!");
                    // Writes the saved path to standard output.
                    Console.WriteLine(filePath);
                }
            }
        }
    }
}
