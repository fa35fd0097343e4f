/*
 * Sends one message, with an optional file, to each contact in dgvCustomers and records each
 * contact's outcome. Contacts come from the first sheet of an .xlsx file or from the tblledger
 * table. Before a send, TransferContactsToStatusGrid copies them into dgvStatus as red Pending
 * rows, and each send then writes its result into the row chosen by the shared Statusrows counter.
 * With tglApiMode checked, text goes out as HTTP GET requests and files go through an external
 * NotificationApp.exe; otherwise SendMessage drives WhatsApp Web in the Chrome window opened by
 * btnConnect. When the clnCurrentBalance column is present, each message is personalized with the
 * row's balance, and a completed send is appended to the JSON history before the inputs are reset.
 */
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO.Compression;
using System.Net.Http;
using System.Reflection;
using System.Windows.Forms;
using Newtonsoft.Json;
using OpenQA.Selenium;
using OpenQA.Selenium.Chrome;
using OpenQA.Selenium.Interactions;
using OpenQA.Selenium.Support.UI;
using OfficeOpenXml;
using SeleniumExtras.WaitHelpers;
using System.Data;
using MessagingApp.Classes;


namespace MessagingApp
{
    public partial class frmMessage : Form
    {
        // Company server, database and messaging-service instance, from the command line.
        private string SqlServerName;
        private string CompanyCode;
        /// <summary>
        /// Passed as the token query parameter of the API and as the third argument to
        /// NotificationApp.exe.
        /// </summary>
        private string InstanceId;

        /// <summary>
        /// Null until btnConnect_Click creates a ChromeDriver; btnDisconnect_Click quits it but
        /// leaves the field set.
        /// </summary>
        private IWebDriver driver;
        /// <summary>
        /// Index of the next dgvStatus row to update. Each send takes the current value and
        /// increments it, so the first contact writes row 0 and the second row 1.
        /// </summary>
        private int Statusrows;
        /// <summary>
        /// Filled by SendMessage and shown in the WhatsApp Web summary; the API path neither resets
        /// nor counts them.
        /// </summary>
        private int PendingCount;
        private int SuccessCount;
        /// <summary>
        /// Text stored in the history entry. It is overwritten per contact, so with balances it
        /// holds the last contact's personalized message, and it keeps the previous batch's value
        /// when no text was sent.
        /// </summary>
        private string SendedMessage;
        /// <summary>
        /// Attachment path for the WhatsApp Web path; the API path reads lblAttachmentPath.Text
        /// instead, and btnAttachments_Click sets both together.
        /// </summary>
        private string selectedFilePath;
        /// <summary>
        /// Countdown shown in lblExpectedTime. StartTimer sets it, and both Timer_Tick and the
        /// balance loop in btnSend_ClickAsync lower it.
        /// </summary>
        private TimeSpan remainingTime;
        private System.Windows.Forms.Timer timer;
        private ToolTip toolTip1;
        private List<clsMessageHistory> messageHistories = new List<clsMessageHistory>();
        /// <summary>
        /// After each completed send, the whole messageHistories list is serialized over this file,
        /// which sits in a MessageHistory folder next to the executable.
        /// </summary>
        private readonly string jsonFilePath = Path.Combine(Application.StartupPath, "MessageHistory", "MessageHistory.json");

        /// <summary>
        /// With the empty defaults, FetchingData and FetchingOutStandingData show "Server Does Not
        /// Exist" instead of connecting.
        /// </summary>
        public frmMessage(string sqlServerName = "", string companyCode = "", string instanceId = "")
        {
            InitializeComponent();
            SqlServerName = sqlServerName;
            CompanyCode = companyCode;
            InstanceId = instanceId;
        }

        private void frmMessage_Load(object sender, EventArgs e)
        {
            LoadMessageHistory();
        }

        /// <summary>
        /// The mobile numbers of the contact list, without the grid's new row and empty cells.
        /// </summary>
        private string[] GetContactsFromDataGridView()
        {
            // Column 1 holds the mobile number. A value made only of spaces passes the
            // IsNullOrEmpty filter and is kept.
            return dgvCustomers.Rows.Cast<DataGridViewRow>()
                .Where(row => !row.IsNewRow && !string.IsNullOrEmpty(row.Cells[1].Value?.ToString()))
                .Select(row => row.Cells[1].Value.ToString())
                .ToArray();
        }

        /// <summary>
        /// The message template with "&lt;Current Balance&gt;" replaced by the row's balance.
        /// </summary>
        private string GenerateMessage(string message, string currentBalance)
        {
            // Replace is ordinal and case-sensitive and swaps every occurrence: "Due <Current
            // Balance> now" with "1500" gives "Due 1500 now", while "<current balance>" is left
            // unchanged.
            return message.Replace("<Current Balance>", currentBalance);
        }

        private async void btnSend_ClickAsync(object sender, EventArgs e)
        {
            // Each branch returns early when there are no contacts, and the WhatsApp Web branch
            // also returns when the connection check fails. Those returns skip the history save
            // and the reset at the end of the handler.
            if (tglApiMode.Checked)
            {
                // Query parameters are appended right after the '?', so the ApiUrl setting
                // supplies everything before sendText.
                string baseApiUrl = Properties.Settings.Default.ApiUrl + "sendText?";


                string[] contacts = GetContactsFromDataGridView();
                if (contacts.Length == 0)
                {
                    MessageBox.Show("No contacts found in the list. Please add at least one contact.");
                    return;
                }

                // Fills dgvStatus with Pending rows before any request, so each result below only
                // recolours and relabels an existing row.
                TransferContactsToStatusGrid();
                string message = txtMessage.Text;

                // The file goes first and separately from the text. Each contact gets the file
                // through its own NotificationApp.exe run, and the text, if any, is sent
                // afterwards by the API loop below.
                if (lblAttachmentPath.Text != "")
                {
                    panelProgress.BringToFront();
                    string notificationAppPath = @"C:\NotificationApp\NotificationApp_DotNetFramework4.5_17Dec2022_Ver9.32\NotificationApp.exe";
                    string filePath = lblAttachmentPath.Text;

                    string exePath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                    string zipFilePath = Path.Combine(exePath, "NotificationApp.zip");
                    string extractPath = @"C:\";
                    // When the program is not at notificationAppPath, NotificationApp.zip beside
                    // this assembly is unpacked into C:\, which only helps when the archive holds
                    // that folder path. ExtractToDirectory throws when a file it would write
                    // already exists, and that failure ends the whole handler.
                    if (!File.Exists(notificationAppPath))
                    {
                        try
                        {
                            if (!Directory.Exists(extractPath))
                            {
                                Directory.CreateDirectory(extractPath);
                            }

                            ZipFile.ExtractToDirectory(zipFilePath, extractPath);
                            MessageBox.Show("ZIP file extracted successfully.");
                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show("An error occurred during extraction: " + ex.Message);
                            return;
                        }
                    }

                    // The bar jumps to 70 before the loop and to 100 after it; it does not advance
                    // per contact.
                    progressBar1.Value = 70;
                    foreach (var contact in contacts)
                    {
                        // The '+' is dropped, so "+441234567890" is passed as "441234567890".
                        string phoneNumber = contact.Replace("+", "");

                        try
                        {
                            ProcessStartInfo startInfo = new ProcessStartInfo();
                            startInfo.FileName = notificationAppPath;
                            // The path is quoted so spaces survive. With token abc, number
                            // 441234567890 and C:\My Files\a.pdf, the arguments are F Y abc
                            // 441234567890 "C:\My Files\a.pdf".
                            startInfo.Arguments = $"F Y {InstanceId} {phoneNumber} \"{filePath}\"";

                            startInfo.WindowStyle = ProcessWindowStyle.Hidden;

                            using (Process process = new Process())
                            {
                                process.StartInfo = startInfo;
                                process.Start();
                                // Runs one process at a time, and the next contact starts only
                                // after this one exits. The exit code is not read, so no dgvStatus
                                // row changes for the file.
                                process.WaitForExit();
                            }
                        }
                        catch (Exception ex)
                        {
                            // A failure for one contact shows a message, and the loop moves on to
                            // the next contact.
                            MessageBox.Show("An error occurred: " + ex.Message);
                        }
                    }
                    progressBar1.Value = 100;
                    panelProgress.SendToBack();
                }

                // With an empty message no request is made, and the rows stay Pending as
                // TransferContactsToStatusGrid left them.
                if (message != "")
                {
                    // The column exists only after FetchingOutStandingData. Import, FetchingData,
                    // delete-all and the reset after a send all remove it.
                    if (dgvCustomers.Columns["clnCurrentBalance"] != null)
                    {
                        // Each entry's position must match its dgvStatus row, because r comes from
                        // Statusrows and not from the grid.
                        List<(string phoneNumber, string currentBalance)> contactsAndBalances = GetContactsAndBalancesFromDataGridView();

                        foreach (var entry in contactsAndBalances)
                        {
                            string personalizedMessage = GenerateMessage(message, entry.currentBalance);
                            // Post-increment: r gets the old value, so the first entry updates row
                            // 0.
                            int r = Statusrows++;
                            SendedMessage = personalizedMessage;

                            string phoneNumber = entry.phoneNumber.Replace("+", "");
                            // Only the message is escaped: "Balance: 100 & due" becomes
                            // "Balance%3A%20100%20%26%20due", so its '&' cannot start a new
                            // parameter. The token and phone are inserted as they are.
                            string apiUrl = $"{baseApiUrl}token={InstanceId}&phone={phoneNumber}&message={Uri.EscapeDataString(personalizedMessage)}";

                            try
                            {
                                using (HttpClient client = new HttpClient())
                                {
                                    // The await returns control to the UI while the request runs.
                                    // Requests still go one at a time, each finishing before the
                                    // next contact starts.
                                    HttpResponseMessage response = await client.GetAsync(apiUrl);

                                    if (response.IsSuccessStatusCode)
                                    {
                                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Green;
                                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Success";
                                    }
                                    else
                                    {
                                        // A non-success status code leaves the row red and Pending
                                        // without a message box; only an exception, below, shows
                                        // one.
                                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Pending";
                                    }
                                }
                            }
                            catch (Exception ex)
                            {
                                dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                                dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Pending";
                                MessageBox.Show($"Error occurred while sending message to {entry.phoneNumber}: {ex.Message}");
                            }
                        }

                    }


                    else
                    {
                        // Same request as above, with the unchanged message for every contact.
                        foreach (var contact in contacts)
                        {
                            int r = Statusrows++;
                            SendedMessage = message;
                            string phoneNumber = contact.Replace("+", "");
                            string apiUrl = $"{baseApiUrl}token={InstanceId}&phone={phoneNumber}&message={Uri.EscapeDataString(message)}";

                            try
                            {
                                using (HttpClient client = new HttpClient())
                                {
                                    HttpResponseMessage response = await client.GetAsync(apiUrl);

                                    if (response.IsSuccessStatusCode)
                                    {
                                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Green;
                                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Success";
                                    }
                                    else
                                    {
                                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Pending";
                                    }
                                }
                            }
                            catch (Exception ex)
                            {
                                dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                                dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Pending";
                                MessageBox.Show($"Error occurred while sending message to {contact}: {ex.Message}");
                            }
                        }
                    }
                }
            }
            else
            {
                
                // Only this path resets the counters; SendMessage fills them and the summary box
                // reads them.
                PendingCount = 0;
                SuccessCount = 0;
                // The connection check can wait up to 60 s. On failure the handler stops before
                // the status grid is touched, and btnConnect is turned red.
                if (!IsWhatsAppConnected())
                {
                    MessageBox.Show("WhatsApp Web is not connected. Please scan the QR code to connect.");
                    btnConnect.BorderColor = Color.Red;
                    btnConnect.BackColor = Color.White;
                    btnConnect.ForeColor = Color.Red;
                    return;
                }

                string[] contacts = GetContactsFromDataGridView();
                if (contacts.Length == 0)
                {
                    MessageBox.Show("No contacts found in the list. Please add at least one contact.");
                    return;
                }

                // The status grid is built only after both the connection check and the contact
                // check pass.
                TransferContactsToStatusGrid();

                string message = txtMessage.Text;
                if (dgvCustomers.Columns["clnCurrentBalance"] != null)
                {
                    List<(string phoneNumber, string currentBalance)> contactsAndBalances = GetContactsAndBalancesFromDataGridView();
                    int count = contacts.Length;

                    
                    // The countdown restarts after every contact at count × 5 s. For example, 3
                    // contacts start at 00:00:15, and after the first send count is 2, so it
                    // restarts at 00:00:10.
                    StartTimer(count);
                    foreach (var entry in contactsAndBalances)
                    {
                        string personalizedMessage = GenerateMessage(message, entry.currentBalance);
                        SendedMessage = personalizedMessage;
                        // SendMessage runs synchronously here, with its own waits and 3 s pauses,
                        // before the next entry begins.
                        SendMessage(entry.phoneNumber, personalizedMessage, selectedFilePath);
                        count -= 1;
                        StartTimer(count);
                        // The extra subtraction means that with 2 contacts left, remainingTime
                        // becomes 5 s rather than 10 s. Timer_Tick's ≤ zero test still stops the
                        // timer if this goes negative.
                        remainingTime = remainingTime - TimeSpan.FromSeconds(5);
                    }
                }
                else
                {
                    lblExpectedTime.Visible = true;
                    int count = contacts.Length;

                    
                    StartTimer(count);
                    foreach (var contact in contacts)
                    {
                        SendedMessage = message;
                        SendMessage(contact, message, selectedFilePath);
                        count -= 1;
                        StartTimer(count);
                    }
                }
                // timer is set by now because StartTimer ran at least once, since contacts is not
                // empty.
                timer.Stop();
                lblExpectedTime.Visible = false;
                // A Success label adds to SuccessCount. Not a WhatsApp Number, Failed to Load,
                // Pending and Invalid Number each add to PendingCount.
                MessageBox.Show($"Message Dispatch Complete! \n\nSuccessful Deliveries: {SuccessCount}\nPending Deliveries: {PendingCount}",

                "Summary", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            // Reached by both modes. Attachments records lblAttachmentPath.Text even when it is
            // empty.
            pnlStatus.SendToBack();
            clsMessageHistory newMessage = new clsMessageHistory
            {
                Date = DateTime.Now,
                Message = SendedMessage,
                Attachments = lblAttachmentPath.Text,
                Customers = new List<clsCustomerHistory>()
            };

            // Cells 0, 1 and 2 are name, mobile and status, as written by
            // TransferContactsToStatusGrid and the sends. A row with no mobile value, such as the
            // grid's new row, is skipped.
            foreach (DataGridViewRow customerRow in dgvStatus.Rows)
            {
                if (customerRow.Cells[1].Value == null)
                    continue;
                clsCustomerHistory customerDetails = new clsCustomerHistory
                {
                    CustomerName = customerRow.Cells[0].Value.ToString(),
                    MobileNum = customerRow.Cells[1].Value.ToString(),
                    Status = customerRow.Cells[2].Value.ToString()
                };

                newMessage.Customers.Add(customerDetails);
            }

           
            // The entry goes into the in-memory list, and the whole list, not just the new entry,
            // is written as indented JSON that replaces the file.
            messageHistories.Add(newMessage);

            
            string directoryPath = Path.GetDirectoryName(jsonFilePath);
            // The MessageHistory folder is created on first use so that WriteAllText has a
            // directory to write into.
            if (!Directory.Exists(directoryPath))
            {
                Directory.CreateDirectory(directoryPath);
            }

            File.WriteAllText(jsonFilePath, JsonConvert.SerializeObject(messageHistories, Newtonsoft.Json.Formatting.Indented));
            LoadMessageHistory();
            // Clears the contacts, the balance column, the message and the attachment, so the next
            // batch starts empty and sends the plain template unless balances are loaded again.
            dgvCustomers.Rows.Clear();
            btnAlldelete.BackColor = Color.White;
            lblNumbersToSend.Text = "Numbers to Send";
            if (dgvCustomers.Columns["clnCurrentBalance"] != null)
            {
                dgvCustomers.Columns.Remove("clnCurrentBalance");
            }
            txtMessage.Clear();
            selectedFilePath = null;
            lblAttachmentPath.Text = "";
            // Back to row 0, matching the fresh status rows that the next
            // TransferContactsToStatusGrid builds.
            Statusrows = 0;

        }

        /// <summary>
        /// Uses a fixed estimate of 5 s per contact, with a 1 s tick. A new Timer is created and
        /// wired to Timer_Tick on every call, and the previous one is disposed.
        /// </summary>
        private void StartTimer(int contactCount)
        {
           
            // The hh:mm:ss format drops whole days. 750 contacts give 3750 s, shown as 01:02:30,
            // while 20000 contacts give 100000 s, shown as 03:46:40.
            remainingTime = TimeSpan.FromSeconds(contactCount * 5);
            lblExpectedTime.Text = $"Expected Time = {remainingTime:hh\\:mm\\:ss}";

            timer?.Dispose();
            timer = new System.Windows.Forms.Timer();
            timer.Interval = 1000;
            timer.Tick += Timer_Tick;
            timer.Start();
        }

        private void Timer_Tick(object sender, EventArgs e)
        {
            // Each tick takes one second off. The ≤ test also stops the timer when the value is
            // already negative, as after the 5 s subtraction in btnSend_ClickAsync. "All messages
            // sent!" is set and hidden in the same tick.
            remainingTime = remainingTime - TimeSpan.FromSeconds(1);
            lblExpectedTime.Text = $"Expected Time = {remainingTime:hh\\:mm\\:ss}";

            if (remainingTime <= TimeSpan.Zero)
            {
                timer.Stop();
                lblExpectedTime.Text = "All messages sent!";
                lblExpectedTime.Visible = false;

            }
        }

        private bool IsImage(string filePath)
        {

            // ToLower makes the test case-insensitive, so "PHOTO.JPG" counts as an image. A name
            // without an extension gives "", and ".webp" or ".mp4" also return false, which sends
            // them through the generic file input.
            string extension = Path.GetExtension(filePath).ToLower();
            return extension == ".jpg" || extension == ".jpeg" || extension == ".png" || extension == ".gif" || extension == ".bmp";
        }

        /// <summary>
        /// Rebuilds dgvStatus from dgvCustomers in grid order and marks each copied row red
        /// Pending. Rows whose mobile Value is null are skipped. The senders index these rows by
        /// position, so they rely on this filter keeping the same rows as
        /// GetContactsFromDataGridView.
        /// </summary>
        private void TransferContactsToStatusGrid()
        {
            pnlStatus.BringToFront();
            dgvStatus.Rows.Clear();
            foreach (DataGridViewRow row in dgvCustomers.Rows)
            {
                if (row.Cells[1].Value == null)
                    continue;

                int newRowIndex = dgvStatus.Rows.Add();
                dgvStatus.Rows[newRowIndex].Cells["columnCustname"].Value = row.Cells[0].Value;
                dgvStatus.Rows[newRowIndex].Cells["ColumnMobile"].Value = row.Cells[1].Value;
                dgvStatus.Rows[newRowIndex].Cells["ColumnStatus"].Value = "Pending";
                dgvStatus.Rows[newRowIndex].DefaultCellStyle.ForeColor = Color.Red;
                dgvStatus.ClearSelection();

            }
        }

        private void btnAttachments_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog openFileDialog = new OpenFileDialog())
            {
                openFileDialog.InitialDirectory = @"c:\";
                openFileDialog.Filter = "All files (*.*)|*.*|Image files (*.jpg;*.jpeg;*.png)|*.jpg;*.jpeg;*.png|PDF files (*.pdf)|*.pdf";
                openFileDialog.FilterIndex = 1;
                openFileDialog.RestoreDirectory = true;

                // Cancelling the dialog keeps any earlier attachment.
                if (openFileDialog.ShowDialog() == DialogResult.OK)
                {
                    selectedFilePath = openFileDialog.FileName;
                    lblAttachmentPath.Text = selectedFilePath;
                }
            }
        }

        /// <summary>
        /// Sends one message through WhatsApp Web and writes the outcome into the next dgvStatus
        /// row. With a file, the file is attached and sent, and the send-button branch at the end
        /// is skipped. With neither a message nor a file, the row stays Pending and no counter
        /// changes.
        /// </summary>
        private void SendMessage(string phoneNumber, string message, string filePath = null)
        {



            // Taken before the try, so every exit path, early returns included, updates the same
            // row.
            int r = Statusrows++;
            try
            {
                // The text is prefilled through the URL and escaped. The phone number goes in
                // exactly as it is in the grid, '+' included, unlike the API path, which strips
                // it.
                driver.Navigate().GoToUrl(Properties.Settings.Default.WhatsAppWebUrl + "send?phone=" + phoneNumber + "&text=" + Uri.EscapeDataString(message));
                // This 10 s wait is reused for every later step, so each element gets up to 10 s.
                WebDriverWait wait = new WebDriverWait(driver, TimeSpan.FromSeconds(10));
                try
                {
                    // Waits for whichever appears first, the compose box or the invalid-number
                    // notice.
                    wait.Until(driver =>
                    driver.FindElements(By.XPath("//div[@contenteditable='true']")).Count > 0 ||
                    driver.FindElements(By.XPath("//*[contains(text(), 'Phone number shared via url is invalid.')]")).Count > 0);
                    // Checked again because the wait does not report which condition ended it.
                    if (driver.FindElements(By.XPath("//*[contains(text(), 'Phone number shared via url is invalid.')]")).Count > 0)
                    {
                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Not a WhatsApp Number";
                        PendingCount++;
                        return;
                    }


                }
                catch (WebDriverTimeoutException)
                {
                    // Neither element appeared within 10 s.
                    dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                    dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Failed to Load";
                    PendingCount++;
                    return;
                }


                if (!string.IsNullOrEmpty(filePath))
                {
                    // Clicks Attach, then picks the file input by type: images go to the input
                    // whose accept list covers image and video types, and everything else to the
                    // one accepting '*'.
                    IWebElement attachButton = wait.Until(ExpectedConditions.ElementToBeClickable(By.XPath("//div[@title='Attach']")));
                    attachButton.Click();

                    IWebElement fileInput;
                    if (IsImage(filePath))
                    {
                        fileInput = wait.Until(ExpectedConditions.ElementExists(By.XPath("//input[@accept='image/*,video/mp4,video/3gpp,video/quicktime']")));
                    }
                    else
                    {
                        fileInput = wait.Until(ExpectedConditions.ElementExists(By.XPath("//input[@accept='*']")));
                    }

                    // SendKeys on a file input hands the path to the browser as the chosen file
                    // instead of typing it.
                    fileInput.SendKeys(filePath);
                    // A timeout on this visibility wait is outside the inner try, so the outer
                    // catch marks the row Pending.
                    wait.Until(ExpectedConditions.ElementIsVisible(By.XPath("//span[@data-icon='send']")));

                    try
                    {
                        IWebElement sendButton = wait.Until(ExpectedConditions.ElementToBeClickable(By.XPath("//span[@data-icon='send']")));
                        Actions actions = new Actions(driver);
                        actions.MoveToElement(sendButton).Click().Perform();
                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Green;
                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Success";
                        SuccessCount++;
                    }
                    catch (WebDriverTimeoutException)
                    {
                        dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                        dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Pending";
                        PendingCount++;
                    }
                    // The 3 s pause follows both success and timeout.
                    System.Threading.Thread.Sleep(3000);
                }

                if (!string.IsNullOrEmpty(message) && string.IsNullOrEmpty(filePath))
                {
                    IWebElement sendButton = wait.Until(ExpectedConditions.ElementToBeClickable(By.XPath("//span[@data-icon='send']")));
                    sendButton.Click();
                    dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Green;
                    dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Success";
                    SuccessCount++;
                    System.Threading.Thread.Sleep(3000);
                }
            }
            catch (WebDriverTimeoutException)
            {
                // A page element that did not appear in time says nothing about the number.
                dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Pending";
                PendingCount++;
            }
            catch (Exception)
            {
                dgvStatus.Rows[r].DefaultCellStyle.ForeColor = Color.Red;
                dgvStatus.Rows[r].Cells["ColumnStatus"].Value = "Invalid Number";
                PendingCount++;
            }
        }

        private void btnImport_Click(object sender, EventArgs e)
        {
           
                // The notice is shown before the file dialog, so it appears even when the dialog
                // is then cancelled.
                MessageBox.Show("The customer data import Excel file must have two columns: the first column for the customer name, and the second column for the mobile number.\n\nImportant Note: The mobile number must include the country code with the '+' symbol.",
                                                      "Information",
                                                      MessageBoxButtons.OK,
                                                      MessageBoxIcon.Information);
            

          
            // EPPlus needs a license context set before an ExcelPackage is created; this sets it
            // to Commercial.
            ExcelPackage.LicenseContext = LicenseContext.Commercial;

            OpenFileDialog openFileDialog = new OpenFileDialog
            {
                Filter = "Excel Files|*.xlsx",
                Title = "Select an Excel File"
            };

            if (openFileDialog.ShowDialog() == DialogResult.OK)
            {
                FileInfo fileInfo = new FileInfo(openFileDialog.FileName);
                try
                {
                    using (ExcelPackage package = new ExcelPackage(fileInfo))
                    {
                        // Only the first worksheet is read.
                        ExcelWorksheet worksheet = package.Workbook.Worksheets[0];

                    
                        // The grid is cleared only after the package has opened, so a file that
                        // fails to open leaves the current list in place.
                        dgvCustomers.Rows.Clear();
                        lblNumbersToSend.Text = "Numbers to Send ";
                        if (dgvCustomers.Columns["clnCurrentBalance"] != null)
                        {
                            dgvCustomers.Columns.Remove("clnCurrentBalance");
                        }


                        // Reading starts at row 1 with no header skipped, so a header line would
                        // be imported as a contact. An empty sheet has a null Dimension, and the
                        // resulting exception reaches the catch below after the grid has already
                        // been cleared. .Text gives each cell's displayed text.
                        for (int row = 1; row <= worksheet.Dimension.Rows; row++)
                        {
                            dgvCustomers.Rows.Add(worksheet.Cells[row, 1].Text, worksheet.Cells[row, 2].Text);
                            lblNumbersToSend.Text = "Numbers to Send = " + dgvCustomers.RowCount.ToString();
                        }
                    }
                }
                catch (Exception ex)
                {
                    // EPPlus reads only .xlsx: an older .xls or any other file ends here.
                    MessageBox.Show("Could not read the Excel file: " + ex.Message);
                }
            }
        }

        /// <summary>
        /// Treats WhatsApp Web as connected once a contenteditable div exists, waiting up to 60 s.
        /// Any failure shows its own message box and returns false. A null driver is turned into an
        /// ArgumentNullException so it takes the same report path. A driver that was quit is not
        /// null, so its failure comes from the WebDriver call and lands in one of the other
        /// handlers.
        /// </summary>
        private bool IsWhatsAppConnected()
        {
            try
            {
                if (driver == null)
                {
                    throw new ArgumentNullException(nameof(driver), "WebDriver instance is not initialized.");
                }

                WebDriverWait wait = new WebDriverWait(driver, TimeSpan.FromSeconds(60));

                
                wait.Until(ExpectedConditions.ElementExists(By.XPath("//div[@contenteditable='true']")));

              
                return true;
            }
            catch (ArgumentNullException ex)
            {
                MessageBox.Show("Initialization error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            catch (WebDriverTimeoutException)
            {
               
                MessageBox.Show("WhatsApp did not load in the expected time frame.", "Timeout Error", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }
            catch (ObjectDisposedException ex)
            {
                
                MessageBox.Show("Driver instance has been disposed: " + ex.Message, "Disposed Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            catch (Exception ex)
            {
               
                MessageBox.Show("An unexpected error occurred: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
        }

        /// <summary>
        /// Opens WhatsApp Web in Chrome for the QR scan; the send checks the login itself.
        /// </summary>
        private void btnConnect_Click(object sender, EventArgs e)
        {
            // Each click creates a new ChromeDriver and stores it in driver. The button turns
            // green as soon as the page is requested, before any QR scan.
            driver = new ChromeDriver();
            driver.Navigate().GoToUrl(Properties.Settings.Default.WhatsAppWebUrl);
            btnConnect.ForeColor = Color.Green;
            btnConnect.BorderColor = Color.Green;
        }

        private void btnDisconnect_Click(object sender, EventArgs e)
        {
            // Only the browser is closed; driver still refers to the quit instance.
            driver?.Quit();
            btnConnect.ForeColor = Color.Red;
            btnConnect.BackColor = Color.White;
            btnConnect.BorderColor = Color.Red;
        }

        private void btnDisconnect_MouseHover(object sender, EventArgs e)
        {
            // Built once on the first hover and reused afterwards.
            if (toolTip1 == null)
            {
                toolTip1 = new ToolTip
                {
                    ForeColor = Color.Red,
                    ToolTipIcon = ToolTipIcon.Info,
                    ToolTipTitle = "Info",
                    AutomaticDelay = 500,
                    AutoPopDelay = 5000,
                    InitialDelay = 1000,
                    ReshowDelay = 500
                };
            }
            toolTip1.SetToolTip(this.btnDisconnect, "Disconnect WhatsApp web");
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            // Quits the browser and its driver process before the form closes.
            driver?.Quit();
            Close();
        }

        /// <summary>
        /// Loads name and mobile pairs from tblledger for a comma-separated list of group names,
        /// replacing the current contact list. Rows with a null or empty MobileNo are excluded by
        /// the query.
        /// </summary>
        private void FetchingData(string groupList)
        {
            if (!string.IsNullOrEmpty(SqlServerName) && !string.IsNullOrEmpty(CompanyCode))
            {
                // The server and the catalog come from the command-line values; CompanyCode is
                // used as the database name.
                string connectionString = $"Data Source={SqlServerName};Initial Catalog={CompanyCode};Persist Security Info=True;User ID=sa;Password=YOUR_PASSWORD;";
                // For example, "'one time customer','onetime customer'" splits into two names and
                // gives "IN (@group0, @group1)". Each value is trimmed of spaces and then of
                // single quotes, giving one time customer and onetime customer. A null or empty
                // list gives one parameter whose value is the empty string.
                string[] groupNames = (groupList ?? "").Split(',');
                string[] groupParams = new string[groupNames.Length];
                for (int i = 0; i < groupNames.Length; i++)
                {
                    groupParams[i] = "@group" + i;
                }
                // Only the parameter names enter the SQL text; the group names travel as parameter
                // values.
                string query = "SELECT LName, MobileNo FROM tblledger WHERE MobileNo IS NOT NULL AND MobileNo <> '' AND GroupName IN (" + string.Join(", ", groupParams) + ")";


                using (SqlConnection conn = new SqlConnection(connectionString))
                {
                    try
                    {
                        conn.Open();


                        using (SqlCommand cmd = new SqlCommand(query, conn))
                        {
                            for (int i = 0; i < groupNames.Length; i++)
                            {
                                cmd.Parameters.AddWithValue(groupParams[i], groupNames[i].Trim().Trim('\''));
                            }

                            DataTable dataTable = new DataTable();
                            using (SqlDataReader reader = cmd.ExecuteReader())
                            {
                                dataTable.Load(reader);

                            }

                            // The grid is replaced only after the query has run, so an SQL error
                            // keeps the current list.
                            dgvCustomers.Rows.Clear();
                            lblNumbersToSend.Text = "Numbers to Send";

                            if (dgvCustomers.Columns["clnCurrentBalance"] != null)
                            {
                                dgvCustomers.Columns.Remove("clnCurrentBalance");
                            }

                            foreach (DataRow row in dataTable.Rows)
                            {
                                dgvCustomers.Rows.Add(row["LName"], row["MobileNo"]);
                                // The label is rewritten per row, so it ends at the grid's row
                                // count.
                                lblNumbersToSend.Text = "Numbers to Send = " + dgvCustomers.RowCount.ToString();
                            }

                        }
                    }
                    catch (SqlException ex)
                    {
                        MessageBox.Show("SQL Error: " + ex.Message);
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("General Error: " + ex.Message);
                    }

                }
            }
            else
            {
                MessageBox.Show("Server Does Not Exist", "Error", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning);
            }
        }



        /// <summary>
        /// Works like FetchingData but with the fixed group CUSTOMER and only rows with
        /// CurrentBalance above 0. It also adds the clnCurrentBalance column, which switches
        /// btnSend_ClickAsync to personalized messages.
        /// </summary>
        private void FetchingOutStandingData()
        {
            if (SqlServerName != "" && CompanyCode != "")
            {

                string connectionString = $"Data Source={SqlServerName};Initial Catalog={CompanyCode};Persist Security Info=True;User ID=sa;Password=YOUR_PASSWORD;";
                string query = "SELECT LName, MobileNo,CurrentBalance FROM tblledger WHERE MobileNo IS NOT NULL AND MobileNo <> '' AND GroupName IN ('CUSTOMER') and CurrentBalance >0";

                using (SqlConnection conn = new SqlConnection(connectionString))
                {
                    try
                    {
                        conn.Open();


                        using (SqlCommand cmd = new SqlCommand(query, conn))
                        {
                            DataTable dataTable = new DataTable();
                            using (SqlDataReader reader = cmd.ExecuteReader())
                            {
                                dataTable.Load(reader);

                            }

                            dgvCustomers.Rows.Clear();
                            lblNumbersToSend.Text = "Numbers to Send";

                            if (dgvCustomers.Columns["clnCurrentBalance"] == null)
                            {
                                DataGridViewTextBoxColumn newColumn = new DataGridViewTextBoxColumn();
                                newColumn.Name = "clnCurrentBalance";
                                newColumn.HeaderText = "CurrentBalance";
                                // Inserted at index 2, after name and mobile, so each row is added
                                // as name, mobile, balance. It is added only when missing, so
                                // repeated loads do not duplicate it.
                                dgvCustomers.Columns.Insert(2, newColumn);
                            }

                            foreach (DataRow row in dataTable.Rows)
                            {
                                dgvCustomers.Rows.Add(row["LName"], row["MobileNo"], row["CurrentBalance"]);
                                lblNumbersToSend.Text = "Numbers to Send = " + dgvCustomers.RowCount.ToString();
                            }

                        }
                    }
                    catch (SqlException ex)
                    {
                        MessageBox.Show("SQL Error: " + ex.Message);
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("General Error: " + ex.Message);
                    }

                }
            }
            else
            {
                MessageBox.Show("Server Does Not Exist", "Error", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning);
            }
        }

        private void btnAlldelete_Click(object sender, EventArgs e)
        {
            // When the button's BackColor is red, only rows with a red background are removed;
            // otherwise the click asks before clearing the whole list.
            if (btnAlldelete.BackColor == Color.Red)
            {
                // Walking from the last row down keeps the indexes of rows not yet visited
                // unchanged after each RemoveAt.
                for (int row = dgvCustomers.Rows.Count - 1; row >= 0; row--)
                {
                    if (dgvCustomers.Rows[row].DefaultCellStyle.BackColor == Color.Red)
                    {
                        dgvCustomers.Rows.RemoveAt(row);
                    }
                }
                btnAlldelete.BackColor = Color.White;
                lblNumbersToSend.Text = "Numbers to Send = " + dgvCustomers.RowCount.ToString();
            }
            else
            {
                DialogResult result = MessageBox.Show("Are you sure you want to delete all Contact?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
                if (result == DialogResult.Yes)
                {
                    // A confirmed clear also empties the message text and drops the balance
                    // column.
                    dgvCustomers.Rows.Clear();
                    txtMessage.Clear();
                    lblNumbersToSend.Text = "Numbers to Send";

                    if (dgvCustomers.Columns["clnCurrentBalance"] != null)
                    {
                        dgvCustomers.Columns.Remove("clnCurrentBalance");
                    }
                }
            }

        }

        private void oneTimeCustomerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The names carry single quotes, which FetchingData trims off before using them as
            // parameter values.
            FetchingData("'one time customer','onetime customer'");
        }

    }
}
