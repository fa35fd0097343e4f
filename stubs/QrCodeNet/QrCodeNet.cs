// Stand-in for the QrCode.Net package (Gma.QrCodeNet.Encoding), which is not served here.
// Only the members QRCODEGENERATOR's Module1 calls; the QR encoding itself is done by ZXing.Net.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using ZXing.QrCode.Internal;

namespace Gma.QrCodeNet.Encoding
{
    public enum ErrorCorrectionLevel { L, M, Q, H }

    public class BitMatrix
    {
        private readonly ByteMatrix matrix;
        internal BitMatrix(ByteMatrix matrix) { this.matrix = matrix; }
        public int Width => matrix.Width;
        public bool this[int x, int y] => matrix[x, y] == 1;
    }

    public class QrCode
    {
        public BitMatrix Matrix { get; internal set; }
    }

    public class QrEncoder
    {
        public ErrorCorrectionLevel ErrorCorrectionLevel { get; set; } = ErrorCorrectionLevel.M;

        public QrCode Encode(string content)
        {
            var level = new[] { ZXing.QrCode.Internal.ErrorCorrectionLevel.L, ZXing.QrCode.Internal.ErrorCorrectionLevel.M,
                ZXing.QrCode.Internal.ErrorCorrectionLevel.Q, ZXing.QrCode.Internal.ErrorCorrectionLevel.H }[(int)ErrorCorrectionLevel];
            return new QrCode { Matrix = new BitMatrix(ZXing.QrCode.Internal.Encoder.encode(content, level).Matrix) };
        }
    }
}

namespace Gma.QrCodeNet.Encoding.Windows.Render
{
    public enum QuietZoneModules { Zero = 0, Two = 2, Four = 4 }

    public class FixedModuleSize
    {
        public FixedModuleSize(int moduleSize, QuietZoneModules quietZone)
        {
            ModuleSize = moduleSize;
            QuietZone = (int)quietZone;
        }
        public int ModuleSize { get; }
        public int QuietZone { get; }
    }

    public class GraphicsRenderer
    {
        private readonly FixedModuleSize size;
        public GraphicsRenderer(FixedModuleSize size) { this.size = size; }

        // Draws each dark module as a ModuleSize square on white, inside a QuietZone-module margin.
        public void WriteToStream(BitMatrix matrix, ImageFormat format, Stream stream)
        {
            int side = (matrix.Width + 2 * size.QuietZone) * size.ModuleSize;
            using (var bitmap = new Bitmap(side, side))
            using (var g = Graphics.FromImage(bitmap))
            {
                g.Clear(Color.White);
                for (int y = 0; y < matrix.Width; y++)
                    for (int x = 0; x < matrix.Width; x++)
                        if (matrix[x, y])
                            g.FillRectangle(Brushes.Black, (x + size.QuietZone) * size.ModuleSize, (y + size.QuietZone) * size.ModuleSize, size.ModuleSize, size.ModuleSize);
                bitmap.Save(stream, format);
            }
        }
    }
}
