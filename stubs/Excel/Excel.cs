// Stand-in for Excel's automation object, which NotificationApp creates late-bound with
// CreateObject("Excel.Application") for F_WITHCONVERTTOPDF. Only the members it calls:
// Workbooks.Open(path), ActiveSheet.ExportAsFixedFormat(type, pdfPath) and Quit. The workbook is
// read with EPPlus; the PDF, one line of cell text per sheet row, is written with PdfPig.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using OfficeOpenXml;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;

namespace Excel
{
    public class Application
    {
        public Workbooks Workbooks { get; } = new Workbooks();

        public void Quit()
        {
            foreach (var book in Workbooks.Opened) book.Package.Dispose();
            Workbooks.Opened.Clear();
        }
    }

    public class Workbooks
    {
        internal readonly List<Workbook> Opened = new List<Workbook>();

        public Workbook Open(string fileName)
        {
            if (!File.Exists(fileName)) throw new FileNotFoundException("Workbook not found: " + fileName, fileName);
            var book = new Workbook(new ExcelPackage(new FileInfo(fileName)));
            Opened.Add(book);
            return book;
        }
    }

    public class Workbook
    {
        internal readonly ExcelPackage Package;
        internal Workbook(ExcelPackage package) { Package = package; }

        public Worksheet ActiveSheet =>
            new Worksheet(Package.Workbook.Worksheets.Skip(Package.Workbook.View.ActiveTab).First());
    }

    public class Worksheet
    {
        private readonly ExcelWorksheet sheet;
        internal Worksheet(ExcelWorksheet sheet) { this.sheet = sheet; }

        /// <summary>Type 0 is PDF, the only kind this stand-in writes.</summary>
        public void ExportAsFixedFormat(int type, string fileName)
        {
            var builder = new PdfDocumentBuilder();
            var font = builder.AddStandard14Font(Standard14Font.Helvetica);
            PdfPageBuilder page = null;
            double y = 0;
            var size = sheet.Dimension;
            for (int row = 1; size != null && row <= size.End.Row; row++)
            {
                if (page == null || y < 40)
                {
                    page = builder.AddPage(PageSize.A4);
                    y = page.PageSize.Height - 40;
                }
                for (int col = 1; col <= size.End.Column; col++)
                {
                    string text = sheet.Cells[row, col].Text;
                    if (text != "") page.AddText(text, 10, new PdfPoint(40 + (col - 1) * 100, y), font);
                }
                y -= 14;
            }
            if (page == null) builder.AddPage(PageSize.A4);
            File.WriteAllBytes(fileName, builder.Build());
        }
    }
}
