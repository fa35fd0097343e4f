// Stand-in for the MessagingToolkit.Barcode package, which is not served here.
// Only the members QRCODEGENERATOR's Module1 sets: the label settings of an encoder.
namespace MessagingToolkit.Barcode
{
    public class BarcodeEncoder
    {
        public bool IncludeLabel { get; set; }
        public string CustomLabel { get; set; }
    }
}
