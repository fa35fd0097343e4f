using System.Windows.Forms;

namespace MessagingApp
{
    internal static class Program
    {
        /// <summary>
        /// MessagingApp.exe [SqlServerName] [CompanyCode] [InstanceId]: each argument may be left out.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new frmMessage(
                args.Length > 0 ? args[0] : "",
                args.Length > 1 ? args[1] : "",
                args.Length > 2 ? args[2] : ""));
        }
    }
}
