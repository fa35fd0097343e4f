using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;

namespace MessagingApp
{
    /// <summary>
    /// The emoji window: shows Emoji.html, shipped beside the program, where the user copies an
    /// emoji to paste into the message.
    /// </summary>
    public partial class frmWeb : Form
    {
        public frmWeb()
        {
            InitializeComponent();
        }

        private void frmWeb_Load(object sender, EventArgs e)
        {
            // Without a WebView2 Runtime on the machine the view stays hidden and the window empty.
            try
            {
                CoreWebView2Environment.GetAvailableBrowserVersionString();
            }
            catch (Exception)
            {
                webView21.Visible = false;
                return;
            }
            webView21.Source = new Uri(Path.Combine(Application.StartupPath, "Emoji.html"));
        }
    }
}
