/*
 * Lets the user pick recipients, attach files, export the recipient grid to Excel, switch API
 * mode, and browse sent-message history kept in a JSON file. Each history load reads the file at
 * jsonFilePath again and replaces messageHistories, and the View handlers match grid rows against
 * that list by date and text, so a load must run before a View click can find anything.
 * dgvCustdtls has two layouts: a summary (sent date, message text, View button) and a detail view
 * (customer name, mobile number, status). Each load or View handler switches columns, headers and
 * layout sizes to match the layout it fills. The toolTip1 and selectedFilePath fields are shared
 * by several handlers below.
 */
using System.Diagnostics;
using OfficeOpenXml;
using Newtonsoft.Json;
using System.Windows.Forms;
using MessagingApp.Classes;
namespace MessagingApp
{
    public partial class frmMessage : Form
    {
        /// <summary>
        /// The single quotes are part of the string, so FetchingData receives one quoted,
        /// comma-separable type name; the all-types item below passes several in the same form.
        /// </summary>
        private void customerToolStripMenuItem_Click(object sender, EventArgs e)
        {
            FetchingData("'customer'");
        }

        private void supplierToolStripMenuItem_Click(object sender, EventArgs e)
        {
            FetchingData("'supplier'");
        }
        /// <summary>
        /// The template is written after FetchingOutStandingData runs. The "&lt;Current
        /// Balance&gt;" placeholder is then selected and protected so it cannot be edited in the
        /// box. SelectionStart is set before SelectionLength so the length is measured from the
        /// placeholder. IndexOf cannot return -1 here, because the literal just assigned contains
        /// the placeholder.
        /// </summary>
        private void tmnOutstandingCust_Click(object sender, EventArgs e)
        {
            FetchingOutStandingData();

            txtMessage.Text = "Hello Customer,\nThis is a message for you regarding your account.\nYour current outstanding balance is <Current Balance>/-.\n For any further queries, feel free to contact us.";
            txtMessage.SelectionStart = txtMessage.Text.IndexOf("<Current Balance>");
            txtMessage.SelectionLength = "<Current Balance>".Length;
            txtMessage.SelectionProtected = true;
        }
        private void allToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Four quoted type names are passed, including two spellings of the one-time customer
            // type.
            FetchingData("'customer', 'supplier', 'one time customer', 'onetime customer'");
        }

        /// <summary>
        /// Turning API mode on without an InstanceId is rejected by forcing the toggle back off
        /// before the warning is shown. The final UpdateUI call reads the corrected Checked value,
        /// so a rejected enable always leaves the UI in the disabled look.
        /// </summary>
        private void tglApiMode_CheckedChanged(object sender, EventArgs e)
        {
            if (tglApiMode.Checked && string.IsNullOrEmpty(InstanceId))
            {
                tglApiMode.Checked = false;
                ShowMessageBox("Warning", "Please check if the API is updated in the specific software. Otherwise, the messages will not be sent.", MessageBoxIcon.Error);
            }

            UpdateUI(tglApiMode.Checked);
        }
        private void ShowMessageBox(string title, string message, MessageBoxIcon icon)
        {
            MessageBox.Show(message, title, MessageBoxButtons.OK, icon);
        }
        private void UpdateUI(bool isApiModeEnabled)
        {

            if (isApiModeEnabled)
            {
                SetApiMode(Color.DarkGreen, "Api Mode Enable", true, Color.DarkGray);
            }
            else
            {
                SetApiMode(Color.DarkGray, "Api Mode Disable", false, Color.Red);
            }
        }
        /// <summary>
        /// buttonEnabled is inverted when applied. With API mode on, Connect and Disconnect are
        /// disabled and grey. With it off, both are enabled and drawn in red: border and text on
        /// Connect, background on Disconnect.
        /// </summary>
        private void SetApiMode(Color labelColor, string labelText, bool buttonEnabled, Color buttonColor)
        {
            lblApiMode.ForeColor = labelColor;
            lblApiMode.Text = labelText;
            btnConnect.Enabled = !buttonEnabled;
            btnConnect.BorderColor = buttonColor;
            btnConnect.ForeColor = buttonColor;
            btnDisconnect.Enabled = !buttonEnabled;
            btnDisconnect.BackColor = buttonColor;
        }

        private void btnAttachments_MouseHover(object sender, EventArgs e)
        {
            // toolTip1 is created lazily and shared with the two other hover handlers, so
            // whichever runs first builds it. AutomaticDelay is listed first because setting it
            // also resets the other three delays, which the later initializer entries then
            // override.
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
            // Each hover rebinds only this button's text on the shared tooltip, so the other
            // buttons keep their own texts.
            toolTip1.SetToolTip(this.btnAttachments, "You Can Open All type of Files.");
        }

        private void btnImageVideo_Click(object sender, EventArgs e)
        {
            using OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.InitialDirectory = "c:\\";
            // Despite the "Image files" label, the filter also admits .mp4 files.
            openFileDialog.Filter = "Image files (*.jpg;*.png;*.mp4)|*.jpg;*.png;*.mp4";

            openFileDialog.FilterIndex = 1;
            openFileDialog.RestoreDirectory = true;
            if (openFileDialog.ShowDialog() == DialogResult.OK)
            {
                // selectedFilePath is shared with the PDF picker, so the most recent pick from
                // either button replaces the earlier one. Cancelling leaves the previous path and
                // label unchanged.
                selectedFilePath = openFileDialog.FileName;
                lblAttachmentPath.Text = selectedFilePath;
            }
        }

        private void btnPdf_Click(object sender, EventArgs e)
        {

            using OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.InitialDirectory = "c:\\";
            openFileDialog.Filter = "PDF files (*.pdf)|*.pdf";
            openFileDialog.FilterIndex = 1;
            openFileDialog.RestoreDirectory = true;
            if (openFileDialog.ShowDialog() == DialogResult.OK)
            {
                selectedFilePath = openFileDialog.FileName;
                lblAttachmentPath.Text = selectedFilePath;
            }
        }

        private void btnImageVideo_MouseEnter(object sender, EventArgs e)
        {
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
            toolTip1.SetToolTip(this.btnImageVideo, "You Can Open Only photos and mp4 Videos. (.png &.jpg &.mp4)");
        }

        private void btnPdf_MouseEnter(object sender, EventArgs e)
        {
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
            toolTip1.SetToolTip(this.btnPdf, "You Can Open Only 'Pdf' files");
        }

        private void btnExport_Click(object sender, EventArgs e)
        {
            // EPPlus requires the license context to be set before any ExcelPackage is created.
            ExcelPackage.LicenseContext = LicenseContext.Commercial;
            string downloadsPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads");
            // The path is fixed, so every export overwrites the same CustomerData.xlsx in the
            // user's Downloads folder.
            string filePath = Path.Combine(downloadsPath, "CustomerData.xlsx");

            using (ExcelPackage excelPackage = new ExcelPackage())
            {
                // Define or reference your worksheet
                ExcelWorksheet worksheet = excelPackage.Workbook.Worksheets.Add("Customer Data");

                // Set the headers
                worksheet.Cells[1, 1].Value = "Customer Name";
                worksheet.Cells[1, 2].Value = "Mobile No";

                // Populate data from DataGridView
                for (int i = 0; i < dgvCustomers.Rows.Count; i++)
                {
                    // Sheet row 1 holds the headers, so grid row i goes to sheet row i + 2; for
                    // example, grid row 0 lands on sheet row 2. Only the first two grid columns
                    // are exported, and a null cell becomes an empty sheet cell.
                    worksheet.Cells[i + 2, 1].Value = dgvCustomers.Rows[i].Cells[0].Value?.ToString();
                    worksheet.Cells[i + 2, 2].Value = dgvCustomers.Rows[i].Cells[1].Value?.ToString();
                }

                // Save the package to the provided file path
                excelPackage.SaveAs(new FileInfo(filePath));
            }
            // The success prompt appears only after SaveAs returns, because nothing here catches a
            // failed save. Answering No keeps the grid for another send.
            DialogResult result = MessageBox.Show("Data exported successfully to: " + filePath + "\n\nClear the list?", "Export Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Information);
            if (result == DialogResult.Yes)
            {
                // Clear the DataGridView
                dgvCustomers.Rows.Clear();

                // Update the label near the DataGridView
                lblNumbersToSend.Text = "Numbers to Send";
            }
        }

        /// <summary>
        /// Fills dgvMessageHistory with entries from the last 24 hours. For example, at 10:00 it
        /// shows entries dated from 10:00 the previous day. If the file is missing, both
        /// messageHistories and the grid keep their earlier contents. A JSON body that deserializes
        /// to null becomes an empty list.
        /// </summary>
        private void LoadMessageHistory()
        {
            if (File.Exists(jsonFilePath))
            {
                string jsonData = File.ReadAllText(jsonFilePath);
                messageHistories = JsonConvert.DeserializeObject<List<clsMessageHistory>>(jsonData) ?? new List<clsMessageHistory>();

                var lastDayMessages = messageHistories
                    .Where(m => m.Date >= DateTime.Now.AddDays(-1))
                    .ToList();

                FillDataGrid(lastDayMessages);
            }
        }
        private void FillDataGrid(List<clsMessageHistory> messages)
        {
            // The grid is cleared first so repeated loads do not append duplicates. Rows are added
            // in file order.
            dgvMessageHistory.Rows.Clear();

            foreach (var message in messages)
            {
                dgvMessageHistory.Rows.Add(message.Date, message.Message);
            }
        }

        /// <summary>
        /// Opens the history panel with the last seven days in the dgvCustdtls summary layout, not
        /// in dgvMessageHistory.
        /// </summary>
        private void btnMessageHistory_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(-7);
            pnlHistory.BringToFront();
        }

        private void dgvMessageHistory_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            // For the View column, the cell shows "View" in blue when any cell of the row,
            // including this one, holds non-empty text, and is blanked otherwise.
            if (e.ColumnIndex == dgvMessageHistory.Columns["btnHistoryView"].Index && e.RowIndex >= 0)
            {
                DataGridViewRow row = dgvMessageHistory.Rows[e.RowIndex];
                bool isEmptyRow = true;

                foreach (DataGridViewCell cell in row.Cells)
                {
                    if (cell.Value != null && !string.IsNullOrEmpty(cell.Value.ToString()))
                    {
                        isEmptyRow = false;
                        break;
                    }
                }

                if (!isEmptyRow)
                {
                    e.CellStyle.BackColor = Color.White; 
                    e.CellStyle.ForeColor = Color.Blue;
                    dgvMessageHistory.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = "View";
                }
                else
                {
                    dgvMessageHistory.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = "";
                }
            }
        }

        private void btnHistoryClose_Click(object sender, EventArgs e)
        {
            pnlHistory.SendToBack();
        }

        /// <summary>
        /// Rebuilds the lookup key from the row's date and message cells and returns the first
        /// history entry with an exactly equal DateTime and identical text. Duplicate date-and-text
        /// entries therefore always resolve to the earliest in the file. A null date cell converts
        /// to DateTime.MinValue. On no match, the user is told and null is returned, so callers
        /// simply stop.
        /// </summary>
        private clsMessageHistory GetSelectedMessage(int Rowindex)
        {
            DataGridViewRow row = dgvMessageHistory.Rows[Rowindex];

            DateTime selectedDate = Convert.ToDateTime(row.Cells["clnHistoryDate"].Value);
            string selectedMessage = row.Cells["clnHistoryMessage"].Value != null ? row.Cells["clnHistoryMessage"].Value.ToString() : null;

            var selectedHistory = messageHistories.FirstOrDefault(m => m.Date == selectedDate && m.Message == selectedMessage);

            if (selectedHistory == null)
            {
                MessageBox.Show("Message not found.");
                return null;
            }

            return selectedHistory;
        }

        /// <summary>
        /// Used only while dgvCustdtls shows the summary layout. There, the HistoryCustName column
        /// holds the sent date and clnHistoryMobNo holds the message text, which is why they are
        /// read as date and message. An empty message cell makes ToString throw a
        /// NullReferenceException, which the calling click handler catches.
        /// </summary>
        private clsMessageHistory GetSelectedCustomer(int Rowindex)
        {
            DataGridViewRow row = dgvCustdtls.Rows[Rowindex];

            DateTime selectedDate = Convert.ToDateTime(row.Cells["HistoryCustName"].Value);
            string selectedMessage = row.Cells["clnHistoryMobNo"].Value.ToString();

            var selectedHistory = messageHistories.FirstOrDefault(m => m.Date == selectedDate && m.Message == selectedMessage);

            if (selectedHistory == null)
            {
                MessageBox.Show("Message not found.");
                return null;
            }

            return selectedHistory;
        }

        private void dgvMessageHistory_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == dgvMessageHistory.Columns["btnHistoryView"].Index && e.RowIndex >= 0)
            {
                pnlHistory.BringToFront();
                // The lookup runs before the grid is touched, so if no entry matches, dgvCustdtls
                // keeps its rows and only the panel order and this column width have changed.
                tblResent.ColumnStyles[2].Width = 0;
                int SuccessCount = 0;
                int PendingCount = 0;

                var selectedHistory = GetSelectedMessage(e.RowIndex);

                if (selectedHistory == null)
                    return;

                txtMeassageHistory.Text = selectedHistory.Message;
                lblAttachmentHistoryPath.Text = selectedHistory.Attachments;
                dgvCustdtls.Rows.Clear();
                // Switches dgvCustdtls to the detail layout. The View button column is removed and
                // Status is appended, so the three values added per customer fill name, number and
                // status by column position.
                if (dgvCustdtls.Columns["btnCustHistView"] != null)
                {
                    dgvCustdtls.Columns.Remove("btnCustHistView");
                }

                if (dgvCustdtls.Columns["Status"] == null)
                {
                    DataGridViewTextBoxColumn statusColumn = new DataGridViewTextBoxColumn
                    {
                        Name = "Status",
                        HeaderText = "Status",
                    };
                    dgvCustdtls.Columns.Add(statusColumn);
                    // Height 35 shows the second row of tblHistory, which the summary layout
                    // collapses to 0.
                    tblHistory.RowStyles[1].Height = 35;
                    tblResent.ColumnStyles[2].Width = 0;
                }

                if (dgvCustdtls.Columns["HistoryCustName"] != null)
                {
                    dgvCustdtls.Columns["HistoryCustName"].HeaderText = "Customer Name";
                }

                if (dgvCustdtls.Columns["clnHistoryMobNo"] != null)
                {
                    dgvCustdtls.Columns["clnHistoryMobNo"].HeaderText = "Mobile Number";
                }

                // With no customers, the grid stays cleared and the success and pending labels
                // keep their previous counts.
                if (selectedHistory.Customers != null && selectedHistory.Customers.Count > 0)
                {
                    foreach (var customer in selectedHistory.Customers)
                    {
                        int rowIndex = dgvCustdtls.Rows.Add(customer.CustomerName, customer.MobileNum, customer.Status);

                        // Only the exact status "Success" counts as successful. Any other value,
                        // including null, is coloured red and counted as pending; for example,
                        // statuses Success, Failed and null give 1 successful and 2 pending.
                        if (customer.Status == "Success")
                        {
                            dgvCustdtls.Rows[rowIndex].DefaultCellStyle.ForeColor = Color.Green;
                            SuccessCount++;
                        }
                        else
                        {
                            dgvCustdtls.Rows[rowIndex].DefaultCellStyle.ForeColor = Color.Red;
                            PendingCount++;
                        }
                    }
                    // Clearing the selection keeps the first row from being highlighted over its
                    // status colour.
                    dgvCustdtls.ClearSelection();
                    lblSucces.Text = $"Successful Messages: {SuccessCount}";
                    lblPending.Text = $"Pending Messages: {PendingCount}";
                }
                else
                {
                    MessageBox.Show("No customers found for this message.");
                }
            }
        }

        // Search By CustName and MobNo.
        private void txtCustSearch_TextChanged(object sender, EventArgs e)
        {
            // The match is a case-insensitive substring test on both columns, and an empty filter
            // matches every row because Contains("") is true. Rows are hidden rather than removed,
            // so clearing the box shows them all again. In the summary layout, the same two
            // columns hold date and message text, so the search then matches those.
            string filterText = txtCustSearch.Text.ToLower();
            foreach (DataGridViewRow row in dgvCustdtls.Rows)
            {
                string custName = row.Cells["HistoryCustName"].Value?.ToString().ToLower() ?? "";
                string mobNo = row.Cells["clnHistoryMobNo"].Value?.ToString().ToLower() ?? "";

                if (custName.Contains(filterText) || mobNo.Contains(filterText))
                {
                    row.Visible = true;
                }
                else
                {
                    row.Visible = false;
                }
            }
        }
        /// <summary>
        /// days is a negative offset from now; for example, -7 keeps entries dated at or after this
        /// time seven days ago. After filling, column 0, which holds the sent dates in this layout,
        /// is sorted descending so the newest entries come first.
        /// </summary>
        private void LoadCustomerHistory(int days)
        {
            txtMeassageHistory.Text = "";
            lblAttachmentHistoryPath.Text = "";

            if (File.Exists(jsonFilePath))
            {
                string jsonData = File.ReadAllText(jsonFilePath);
                messageHistories = JsonConvert.DeserializeObject<List<clsMessageHistory>>(jsonData) ?? new List<clsMessageHistory>();

                var filteredMessages = messageHistories
                    .Where(m => m.Date >= DateTime.Now.AddDays(days))
                    .ToList();

                FillCustHistoryDataGrid(filteredMessages);
                dgvCustdtls.Sort(dgvCustdtls.Columns[0], System.ComponentModel.ListSortDirection.Descending);
            }

            // The layout reset below runs even when the file is missing, so the grid returns to
            // the summary columns while keeping whatever rows it had.
            if (dgvCustdtls.Columns["btnCustHistView"] == null)
            {
                DataGridViewButtonColumn btnColumn = new DataGridViewButtonColumn
                {
                    Name = "btnCustHistView",
                    HeaderText = "Action",
                    Text = "View",
                    UseColumnTextForButtonValue = true
                };
                dgvCustdtls.Columns.Add(btnColumn);
            }

            // Removing Status and collapsing the tblHistory row undoes what the two View handlers
            // add for the detail layout.
            if (dgvCustdtls.Columns["Status"] != null)
            {
                dgvCustdtls.Columns.Remove("Status");
                tblHistory.RowStyles[1].Height = 0;
                tblResent.ColumnStyles[2].Width = 0;
            }

            // In the summary layout, the name and mobile columns are reused for the sent date and
            // message text, so only their headers change.
            if (dgvCustdtls.Columns["HistoryCustName"] != null)
            {
                dgvCustdtls.Columns["HistoryCustName"].HeaderText = "Message Sent Date";
            }

            if (dgvCustdtls.Columns["clnHistoryMobNo"] != null)
            {
                dgvCustdtls.Columns["clnHistoryMobNo"].HeaderText = "Send Messages";
            }
        }

        private void FillCustHistoryDataGrid(List<clsMessageHistory> messages)
        {
            dgvCustdtls.Rows.Clear();

            foreach (var message in messages)
            {
                // Values fill the first two columns by position: the date goes into the name
                // column and the text into the mobile column.
                dgvCustdtls.Rows.Add(message.Date, message.Message);
            }
        }
        private void tmnLastWeek_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(-7);
        }

        private void tmnLastMonth_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(-30);
        }


        /// <summary>
        /// Keeps only entries in the given calendar month and year. For example, month 2 shows
        /// everything from 1 February at midnight through the end of that February. The rest of the
        /// steps, including the summary layout reset, are the same as in the days overload.
        /// </summary>
        private void LoadCustomerHistory(int month, int year)
        {
            txtMeassageHistory.Text = "";
            lblAttachmentHistoryPath.Text = "";
            if (File.Exists(jsonFilePath))
            {
                string jsonData = File.ReadAllText(jsonFilePath);
                messageHistories = JsonConvert.DeserializeObject<List<clsMessageHistory>>(jsonData) ?? new List<clsMessageHistory>();
                var filteredMessages = messageHistories
                .Where(m => m.Date.Month == month && m.Date.Year == year)
                .ToList();
                FillCustHistoryDataGrid(filteredMessages);
                dgvCustdtls.Sort(dgvCustdtls.Columns[0], System.ComponentModel.ListSortDirection.Descending);
            }
            if (dgvCustdtls.Columns["btnCustHistView"] == null)
            {
                DataGridViewButtonColumn btnColumn = new DataGridViewButtonColumn
                {
                    Name = "btnCustHistView",
                    HeaderText = "Action",
                    Text = "View",
                    UseColumnTextForButtonValue = true
                };
                dgvCustdtls.Columns.Add(btnColumn);
            }
            if (dgvCustdtls.Columns["Status"] != null)
            {
                dgvCustdtls.Columns.Remove("Status");
                tblHistory.RowStyles[1].Height = 0;
                tblResent.ColumnStyles[2].Width = 0;
            }
            if (dgvCustdtls.Columns["HistoryCustName"] != null)
            {
                dgvCustdtls.Columns["HistoryCustName"].HeaderText = "Message Sent Date";
            }
            if (dgvCustdtls.Columns["clnHistoryMobNo"] != null)
            {
                dgvCustdtls.Columns["clnHistoryMobNo"].HeaderText = "Send Messages";
            }
        }

        private void tmnJan_Click(object sender, EventArgs e)
        {
            // Every month item passes the current year, so choosing December in January shows the
            // current year's December, not the previous one.
            LoadCustomerHistory(1, DateTime.Now.Year);
        }
        private void tmnfeb_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(2, DateTime.Now.Year);
        }

        private void tmnMarch_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(3, DateTime.Now.Year);
        }

        private void tmnApril_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(4, DateTime.Now.Year);
        }

        private void mayToolStripMenuItem_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(5, DateTime.Now.Year);
        }

        private void tmnJune_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(6, DateTime.Now.Year);
        }

        private void tmnjuly_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(7, DateTime.Now.Year);
        }

        private void tmnAugust_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(8, DateTime.Now.Year);
        }

        private void tmnSeptember_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(9, DateTime.Now.Year);
        }

        private void tmnOctober_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(10, DateTime.Now.Year);
        }

        private void tmnNovember_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(11, DateTime.Now.Year);
        }

        private void tmnDecember_Click(object sender, EventArgs e)
        {
            LoadCustomerHistory(12, DateTime.Now.Year);
        }
        private void dgvCustdtls_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {

                // The null-conditional index turns into a false comparison when the View button
                // column is absent, as it is in the detail layout, so clicks on detail rows do
                // nothing.
                if (e.ColumnIndex == dgvCustdtls.Columns["btnCustHistView"]?.Index && e.RowIndex >= 0)
                {
                    int SuccessCount = 0;
                    int PendingCount = 0;
                    // The Status column is added before the lookup, so it is already present when
                    // the detail rows are added. If the lookup fails, it remains alongside the
                    // summary rows.
                    if (dgvCustdtls.Columns["Status"] == null)
                    {
                        DataGridViewTextBoxColumn statusColumn = new DataGridViewTextBoxColumn
                        {
                            Name = "Status",
                            HeaderText = "Status",
                        };
                        dgvCustdtls.Columns.Add(statusColumn);
                        tblHistory.RowStyles[1].Height = 35;
                        tblResent.ColumnStyles[2].Width = 0;
                    }
                    var CusttSelectedHistory = GetSelectedCustomer(e.RowIndex);

                    if (CusttSelectedHistory == null)
                        return;
                    txtMeassageHistory.Text = CusttSelectedHistory.Message ?? "No message available";
                    lblAttachmentHistoryPath.Text = CusttSelectedHistory.Attachments ?? "No attachments available";
                    // The summary rows are cleared only after a customer list is confirmed, so an
                    // entry with no customers leaves the summary visible behind the message.
                    if (CusttSelectedHistory.Customers != null && CusttSelectedHistory.Customers.Count > 0)
                    {

                        dgvCustdtls.Rows.Clear();
                        if (dgvCustdtls.Columns.Contains("btnCustHistView"))
                        {
                            dgvCustdtls.Columns.Remove("btnCustHistView");
                        }

                        if (dgvCustdtls.Columns["HistoryCustName"] != null)
                        {
                            dgvCustdtls.Columns["HistoryCustName"].HeaderText = "Customer Name";
                        }

                        if (dgvCustdtls.Columns["clnHistoryMobNo"] != null)
                        {
                            dgvCustdtls.Columns["clnHistoryMobNo"].HeaderText = "Mobile Number";
                        }
                        foreach (var customer in CusttSelectedHistory.Customers)
                        {
                            // Null customer entries are skipped and not counted. Missing name or
                            // number fields are shown as placeholder text. The colour test reads
                            // the original Status, so a null status is shown red and counted as
                            // pending.
                            if (customer != null)
                            {
                                string customerName = customer.CustomerName ?? "Unknown";
                                string mobileNumber = customer.MobileNum ?? "No Mobile Number";
                                string status = customer.Status ?? "";

                                int rowIndex = dgvCustdtls.Rows.Add(customerName, mobileNumber, status);

                                if (customer.Status == "Success")
                                {
                                    dgvCustdtls.Rows[rowIndex].DefaultCellStyle.ForeColor = Color.Green;
                                    SuccessCount++;
                                }
                                else
                                {
                                    dgvCustdtls.Rows[rowIndex].DefaultCellStyle.ForeColor = Color.Red;
                                    PendingCount++;
                                }
                            }
                        }
                        lblSucces.Text = $"Successful Messages: {SuccessCount}";
                        lblPending.Text = $"Pending Messages: {PendingCount}";
                    }
                    else
                    {
                        MessageBox.Show("No customers found for this message.");
                    }
                }
            }
            catch (NullReferenceException ex)
            {
                MessageBox.Show("An unexpected error occurred: " + ex.Message);
            }
        }

        private void btnTxtMessageClear_Click(object sender, EventArgs e)
        {
            txtMessage.Clear();
        }

        private void txtMobileNo_TextChanged(object sender, EventArgs e)
        {
            // Keeps only the digits of whatever was typed or pasted. Reassigning Text can raise
            // this handler again, but the second pass sees only digits and makes no further
            // change.
            string numericString = string.Empty;
            foreach (char c in txtMobileNo.Text)
            {
                if (char.IsDigit(c))
                {
                    numericString += c;
                }
            }

            // Update TextBox with the numeric string
            txtMobileNo.Text = numericString;

            // Move caret to the end of the text
            txtMobileNo.SelectionStart = txtMobileNo.Text.Length;
            // For India, the digits are cut to the first 10. For example, pasting "98765-432101"
            // becomes "98765432101" and then "9876543210".
            if (cmbCountryCode.SelectedItem != null && cmbCountryCode.SelectedItem.ToString() == "India")
            {
                if (txtMobileNo.Text.Length > 10)
                {
                    txtMobileNo.Text = txtMobileNo.Text.Substring(0, 10);
                    txtMobileNo.SelectionStart = txtMobileNo.Text.Length;
                }

            }
        }

        private void btnShow_Click(object sender, EventArgs e)
        {
            // The path is whatever the label shows. An empty label or a placeholder such as "No
            // attachments available" matches neither a folder nor a file, so the error box is
            // shown.
            string filePath = lblAttachmentHistoryPath.Text;
            if (Directory.Exists(filePath))
            {

                // With UseShellExecute and the "open" verb, the shell opens a folder in the file
                // browser and a file in its associated application. Both branches use the same
                // settings.
                ProcessStartInfo psi = new ProcessStartInfo
                {
                    FileName = filePath,
                    UseShellExecute = true,
                    Verb = "open"
                };
                Process.Start(psi);
            }
            else if (File.Exists(filePath))
            {
                ProcessStartInfo psi = new ProcessStartInfo
                {
                    FileName = filePath,
                    UseShellExecute = true,
                    Verb = "open"
                };
                Process.Start(psi);
            }
            else
            {
                MessageBox.Show("The specified path does not exist.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private List<(string ContactNo, string CurrentBalance)> GetContactsAndBalancesFromDataGridView()
        {
            // Values are returned as the grid displays them, without parsing, in grid row order.
            // An empty grid gives an empty list.
            var contactBalances = new List<(string ContactNo, string CurrentBalance)>();

            // The DataGridView holds the contact numbers in the second column and the current balance in the third column
            foreach (DataGridViewRow row in dgvCustomers.Rows)
            {
                // The placeholder row for new entries is skipped because its cells hold no data.
                if (!row.IsNewRow)
                {
                    string contactNo = row.Cells[1].Value?.ToString();
                    string currentBalance = row.Cells[2].Value?.ToString();

                    // Rows missing either a number (column 1) or a balance (column 2) are left
                    // out.
                    if (!string.IsNullOrEmpty(contactNo) && !string.IsNullOrEmpty(currentBalance))
                    {
                        contactBalances.Add((ContactNo: contactNo, CurrentBalance: currentBalance));
                    }
                }
            }

            return contactBalances;
        }

        private void countryCodeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Like the history panel, the country panel is shown and hidden by changing its
            // z-order, not its visibility.
            pnlCountry.BringToFront();
        }

        private void picCountryClose_Click(object sender, EventArgs e)
        {
            pnlCountry.SendToBack();
        }
    }
}
