// Stand-in for the licence setting of EPPlus 5 and newer (ExcelPackage.LicenseContext and the
// LicenseContext enum), which MessagingApp sets before each workbook it opens. The served EPPlus
// 4.5.3.3 has no licence setting: the value set is kept and read back, and changes nothing.
namespace OfficeOpenXml
{
    public enum LicenseContext
    {
        Commercial
    }

    public static class ExcelPackageLicense
    {
        private static LicenseContext licenseContext;

        extension(ExcelPackage)
        {
            public static LicenseContext LicenseContext
            {
                get { return licenseContext; }
                set { licenseContext = value; }
            }
        }
    }
}
