/*
 * Tests of the main message window that need no database: start-up through Program.Main, Excel
 * import and export, list editing, text formatting, attachment pickers, the API-mode switch and
 * the history view. xUnit creates a FormTests per test, so each test gets its own temp folder. The
 * history file path is read from frmMessage's private jsonFilePath. History tests write that file
 * with WriteHistory, using entries built by Entry, before opening the window. Dispose deletes the
 * temp folder and the history file's folder, so no history carries into the next test.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using MessagingApp.Classes;
using Newtonsoft.Json;
using OfficeOpenXml;
using Xunit;

namespace MessagingApp.Tests
{
    public class FormTests : IDisposable
    {
        /// <summary>
        /// A GUID in N format gives 32 hex digits, so each test's folder name is new.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), "ma" + Guid.NewGuid().ToString("N"));
        private readonly string historyFile;

        public FormTests()
        {
            Directory.CreateDirectory(folder);
            // A throwaway form is built only to read the private path its constructor sets, and it
            // is disposed straight away.
            using (var probe = new frmMessage())
                historyFile = (string)typeof(frmMessage).GetField("jsonFilePath", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(probe);
        }

        public void Dispose()
        {
            Directory.Delete(folder, true);
            // Checked first because Directory.Delete throws on a missing folder, and a test that
            // wrote no history may leave none.
            if (Directory.Exists(Path.GetDirectoryName(historyFile)))
                Directory.Delete(Path.GetDirectoryName(historyFile), true);
        }

        /// <summary>
        /// Recipients come in triples of name, mobile and status. Six strings give two customers
        /// and none gives an empty list; a count not divisible by three runs past the array and
        /// throws.
        /// </summary>
        private static clsMessageHistory Entry(DateTime date, string message, string attachment, params string[] nameMobileStatus)
        {
            var entry = new clsMessageHistory { Date = date, Message = message, Attachments = attachment, Customers = new List<clsCustomerHistory>() };
            for (int i = 0; i < nameMobileStatus.Length; i += 3)
                entry.Customers.Add(new clsCustomerHistory { CustomerName = nameMobileStatus[i], MobileNum = nameMobileStatus[i + 1], Status = nameMobileStatus[i + 2] });
            return entry;
        }

        private void WriteHistory(params clsMessageHistory[] entries)
        {
            // The history folder may not exist yet. The file is then overwritten with the entries
            // as one JSON array, in the order given.
            Directory.CreateDirectory(Path.GetDirectoryName(historyFile));
            File.WriteAllText(historyFile, JsonConvert.SerializeObject(entries));
        }

        [Fact]
        public void StartOpensTheWindowWithAndWithoutArguments()
        {
            // Main is private and static, so it is found by reflection on the application's
            // assembly.
            MethodInfo main = typeof(frmMessage).Assembly.GetType("MessagingApp.Program").GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static);
            foreach (string[] args in new[] { new string[0], new[] { "127.0.0.1,14330", "COMPANY1", "INST1" } })
            {
                var seen = new List<string>();
                // A Windows Forms timer ticks on the message loop, every 300 ms.
                using (var closer = new Timer { Interval = 300 })
                {
                    // Reads the three private start values from the first open form and closes it.
                    // The break ends the foreach at once, since closing changes
                    // Application.OpenForms.
                    closer.Tick += (s, e) =>
                    {
                        foreach (Form f in Application.OpenForms)
                        {
                            foreach (string field in new[] { "SqlServerName", "CompanyCode", "InstanceId" })
                                seen.Add((string)typeof(frmMessage).GetField(field, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                            f.Close();
                            break;
                        }
                    };
                    closer.Start();
                    main.Invoke(null, new object[] { args });
                }
                // With no arguments all three values are expected empty; with three, they are
                // expected in order as server, company and instance id.
                Assert.Equal(args.Length == 0 ? new[] { "", "", "" } : args, seen);
            }
        }

        [Fact]
        public void ImportReadsTheFirstSheetAndExportWritesCustomerData()
        {
            string workbook = Path.Combine(folder, "contacts.xlsx");
            using (var package = new ExcelPackage())
            {
                ExcelWorksheet sheet = package.Workbook.Worksheets.Add("Contacts");
                // There is no header row: the first row is expected to come in as data, and the
                // second sheet is expected to be ignored.
                sheet.Cells[1, 1].Value = "Asha";
                sheet.Cells[1, 2].Value = "+919876543210";
                sheet.Cells[2, 1].Value = "Ravi";
                sheet.Cells[2, 2].Value = "+919123456789";
                package.Workbook.Worksheets.Add("Other").Cells[1, 1].Value = "not read";
                package.SaveAs(new FileInfo(workbook));
            }
            // Export goes to the user's Downloads folder. It is created if absent, and removed
            // afterwards only when this test made it.
            string downloads = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads");
            bool madeDownloads = !Directory.Exists(downloads);
            Directory.CreateDirectory(downloads);
            try
            {
                using (var ui = new Ui())
                {
                    // A balance column is added first so the import can be shown to remove it.
                    ui.Customers.Columns.Insert(2, new DataGridViewTextBoxColumn { Name = "clnCurrentBalance" });
                    ui.FileToPick = workbook;
                    ui.Invoke("btnImport_Click");
                    Assert.Equal(new[] { "Asha", "Ravi" }, Ui.Column(ui.Customers, 0));
                    Assert.Equal(new[] { "+919876543210", "+919123456789" }, Ui.Column(ui.Customers, 1));
                    Assert.Null(ui.Customers.Columns["clnCurrentBalance"]);

                    // A legacy .xls (an OLE compound document) is refused with a box and leaves the list as it was.
                    ui.FileToPick = Path.Combine(folder, "legacy.xls");
                    File.WriteAllBytes(ui.FileToPick, new byte[] { 0xD0, 0xCF, 0x11, 0xE0, 0xA1, 0xB1, 0x1A, 0xE1 });
                    ui.Invoke("btnImport_Click");
                    Assert.Equal(new[] { "Asha", "Ravi" }, Ui.Column(ui.Customers, 0));
                    // The refusal box is expected to carry an empty caption.
                    Assert.Equal("", ui.Captions.Last());

                    ui.Invoke("btnExport_Click");
                    using (var package = new ExcelPackage(new FileInfo(Path.Combine(downloads, "CustomerData.xlsx"))))
                    {
                        ExcelWorksheet sheet = package.Workbook.Worksheets["Customer Data"];
                        // Rows 1 to 3 of columns 1 and 2, joined with |, give a header row and
                        // then the two imported contacts.
                        Assert.Equal("Customer Name|Mobile No|Asha|+919876543210|Ravi|+919123456789",
                            string.Join("|", new[] { 1, 2, 3 }.SelectMany(r => new[] { sheet.Cells[r, 1].Text, sheet.Cells[r, 2].Text })));
                    }
                }
            }
            finally
            {
                // Runs even when an assertion fails; File.Delete does not throw if the export was
                // never written.
                File.Delete(Path.Combine(downloads, "CustomerData.xlsx"));
                if (madeDownloads)
                    Directory.Delete(downloads);
            }
        }

        [Fact]
        public void WithoutServerNameTheDatabaseLoadsSayServerDoesNotExist()
        {
            using (var ui = new Ui())
            {
                // Without arguments the server name is empty, so each database load is expected to
                // end in an Error box and leave this row in place.
                ui.AddCustomers("Kept", "111");
                ui.Invoke("customerToolStripMenuItem_Click");
                ui.Invoke("tmnOutstandingCust_Click");
                Assert.Equal(new[] { "Error", "Error" }, ui.Captions);
                Assert.Equal(new[] { "Kept" }, Ui.Column(ui.Customers, 0));
            }
        }

        [Fact]
        public void EditListRewritesCountryCodeRemovesDuplicatesAndDeletesAll()
        {
            using (var ui = new Ui())
            {
                // With code +91 and 10 digits, the 10-digit number gains the prefix and the
                // 5-digit one stays as it is and turns red. The 11-digit one with a leading 0 is
                // expected to become the same +919876543210.
                ui.AddCustomers("A", "9876543210", "B", "98765", "C", "09876543210");
                ui.Invoke("countryCodeToolStripMenuItem_Click");
                ui.Get<TextBox>("txtCountryCode").Text = "+91";
                ui.Get<TextBox>("txtMobileNoDigit").Text = "10";
                ui.Invoke("btnCountryCodeEnter_Click");
                Assert.Equal(new[] { "+919876543210", "98765", "+919876543210" }, Ui.Column(ui.Customers, 1));
                Assert.Equal(Color.Red, ui.Customers.Rows[1].DefaultCellStyle.BackColor);

                ui.Invoke("removeDuplicateToolStripMenuItem_Click");
                // Rows 0 and 2 now share a number, and the lower one, C, is kept.
                Assert.Equal(new[] { "B", "C" }, Ui.Column(ui.Customers, 0));

                // Answer is set to Yes before delete-all, after which every row is expected to be
                // gone.
                ui.Answer = DialogResult.Yes;
                ui.Invoke("btnAlldelete_Click");
                Assert.Empty(Ui.Column(ui.Customers, 0));
            }
        }

        [Fact]
        public void CountryCodeKeepsNumbersOfExactlyTheDigitsAndMarksShorterOnesRed()
        {
            using (var ui = new Ui())
            {
                ui.AddCustomers("Exact", "9876543210", "Short", "987654321");
                // A red mark left on an exact-length number is expected to be reset to white.
                ui.Customers.Rows[0].DefaultCellStyle.BackColor = Color.Red;
                ui.Get<TextBox>("txtCountryCode").Text = "+91";
                ui.Get<TextBox>("txtMobileNoDigit").Text = "10";
                ui.Invoke("btnCountryCodeEnter_Click");
                Assert.Equal(new[] { "+919876543210", "987654321" }, Ui.Column(ui.Customers, 1));
                Assert.Equal(Color.White, ui.Customers.Rows[0].DefaultCellStyle.BackColor);
                Assert.Equal(Color.Red, ui.Customers.Rows[1].DefaultCellStyle.BackColor);
            }
        }

        [Fact]
        public void RemoveDuplicateKeepsTheLowestRowAndEmptyNumbers()
        {
            using (var ui = new Ui())
            {
                // Number 111 is in rows 0 and 2 and only row 2 is expected to stay; both rows with
                // an empty number are expected to stay too.
                ui.AddCustomers("First", "111", "Other", "222", "Last", "111", "NoNumber1", "", "NoNumber2", "");
                ui.Invoke("removeDuplicateToolStripMenuItem_Click");
                Assert.Equal(new[] { "Other", "Last", "NoNumber1", "NoNumber2" }, Ui.Column(ui.Customers, 0));
            }
        }

        [Fact]
        public void MessageToolsMarkBoldAndItalicClearAndOpenTheEmojiWindow()
        {
            using (var ui = new Ui())
            {
                RichTextBox text = ui.Get<RichTextBox>("txtMessage");
                text.Text = "Hello world";
                text.Select(6, 5);
                // Bold wraps the selection in asterisks and italic in underscores. A second italic
                // on the wrapped text is expected to remove the underscores again.
                ui.Invoke("btnBold_Click");
                Assert.Equal("Hello *world*", text.Text);
                ui.Invoke("btnItalic_Click");
                Assert.Equal("Hello _*world*_", text.Text);
                ui.Invoke("btnItalic_Click");
                Assert.Equal("Hello *world*", text.Text);
                text.Text = "a * _ b";
                // Selecting the lone * at index 2 and bolding gives "a *** _ b", which moves the
                // underscore to index 6 for the italic step.
                text.Select(2, 1);
                ui.Invoke("btnBold_Click");
                text.Select(6, 1);
                ui.Invoke("btnItalic_Click");
                Assert.Equal("a *** ___ b", text.Text);

                ui.Invoke("btnImoji_Click");
                // The caption Emoji matches the title frmWeb sets, so one emoji window is expected
                // to open.
                Assert.Equal(new[] { "Emoji" }, ui.Captions);

                ui.Invoke("btnTxtMessageClear_Click");
                Assert.Equal("", text.Text);
            }
        }

        [Fact]
        public void AttachmentPickersSetThePathAndTheMobileBoxKeepsTenDigitsForIndia()
        {
            using (var ui = new Ui())
            {
                // Each picker is expected to put the chosen path both in the label and in the
                // private selectedFilePath field.
                foreach (string picker in new[] { "btnPdf_Click", "btnImageVideo_Click", "btnAttachments_Click" })
                {
                    ui.FileToPick = Path.Combine(folder, picker + (picker == "btnPdf_Click" ? ".pdf" : ".jpg"));
                    File.WriteAllText(ui.FileToPick, "x");
                    ui.Invoke(picker);
                    Assert.Equal(ui.FileToPick, ui.Get<Label>("lblAttachmentPath").Text);
                    Assert.Equal(ui.FileToPick, ui.Get<string>("selectedFilePath"));
                }

                ui.Get<ComboBox>("cmbCountryCode").SelectedItem = "India";
                ui.Get<TextBox>("txtMobileNo").Text = "+91 98765-432101";
                // With India chosen, "+91 98765-432101" is expected to keep its 13 digits
                // "9198765432101" and then be cut to the first ten.
                Assert.Equal("9198765432", ui.Get<TextBox>("txtMobileNo").Text);
            }
        }

        [Fact]
        public void ApiModeIsRefusedWithoutInstanceIdAndOnWithOne()
        {
            using (var ui = new Ui())
            {
                // Without an instance id, turning API mode on is expected to raise a Warning and
                // switch itself back off.
                ui.Get<CheckBox>("tglApiMode").Checked = true;
                Assert.Equal(new[] { "Warning" }, ui.Captions);
                Assert.False(ui.Get<CheckBox>("tglApiMode").Checked);
                Assert.Equal("Api Mode Disable", ui.Get<Label>("lblApiMode").Text);
            }
            using (var ui = new Ui("", "", "INST1"))
            {
                ui.Get<CheckBox>("tglApiMode").Checked = true;
                Assert.Empty(ui.Captions);
                Assert.Equal("Api Mode Enable", ui.Get<Label>("lblApiMode").Text);
                // With an instance id the switch stays on and the browser Connect button is
                // expected to be disabled.
                Assert.False(ui.Get<Sipaa.Framework.SButton>("btnConnect").Enabled);
            }
        }

        [Fact]
        public void HistoryShowsSendsWithTheirRecipientsCountsFiltersAndSearch()
        {
            DateTime now = DateTime.Now;
            // Three sends, 2 hours, 3 days and 20 days old; the window is expected to open showing
            // only the first.
            WriteHistory(
                Entry(now.AddHours(-2), "Today", "", "Asha", "911", "Success", "Ravi", "922", "Pending", "Kiran", "933", "Not a WhatsApp Number"),
                Entry(now.AddDays(-3), "This week", "", "Asha", "911", "Success"),
                Entry(now.AddDays(-20), "This month", "", "Ravi", "922", "Success"));
            using (var ui = new Ui())
            {
                DataGridView sends = ui.Get<DataGridView>("dgvMessageHistory");
                DataGridView details = ui.Get<DataGridView>("dgvCustdtls");
                Assert.Equal(new[] { "Today" }, Ui.Column(sends, 1));

                ui.Invoke("dgvMessageHistory_CellContentClick", new DataGridViewCellEventArgs(sends.Columns["btnHistoryView"].Index, 0));
                Assert.Equal(new[] { "Asha", "Ravi", "Kiran" }, Ui.Column(details, 0));
                // A Not a WhatsApp Number status is expected to count as pending, giving one
                // success and two pending.
                Assert.Equal("Successful Messages: 1", ui.Get<Label>("lblSucces").Text);
                Assert.Equal("Pending Messages: 2", ui.Get<Label>("lblPending").Text);
                ui.Invoke("lblPending_Click");
                Assert.Equal(new[] { "Ravi", "Kiran" }, details.Rows.Cast<DataGridViewRow>().Where(r => r.Visible).Select(r => r.Cells[0].Value));
                ui.Invoke("lblSucces_Click");
                Assert.Equal(new[] { "Asha" }, details.Rows.Cast<DataGridViewRow>().Where(r => r.Visible).Select(r => r.Cells[0].Value));
                // The search is expected to match without regard to case and to override the
                // status filter, since the success filter had hidden this row.
                ui.Get<TextBox>("txtCustSearch").Text = "KIR";
                Assert.Equal(new[] { "Kiran" }, details.Rows.Cast<DataGridViewRow>().Where(r => r.Visible).Select(r => r.Cells[0].Value));

                ui.Invoke("btnMessageHistory_Click");
                // btnMessageHistory is expected to list the 2-hour and 3-day sends in dgvCustdtls,
                // and tmnLastMonth to list all three.
                Assert.Equal(new[] { "Today", "This week" }, Ui.Column(details, 1));
                ui.Invoke("tmnLastMonth_Click");
                Assert.Equal(new[] { "Today", "This week", "This month" }, Ui.Column(details, 1));
                // Viewing row 1, the 3-day send, is expected to show its one recipient and put its
                // text in the message box.
                ui.Invoke("dgvCustdtls_CellContentClick", new DataGridViewCellEventArgs(details.Columns["btnCustHistView"].Index, 1));
                Assert.Equal(new[] { "Asha" }, Ui.Column(details, 0));
                Assert.Equal("This week", ui.Get<TextBox>("txtMeassageHistory").Text);
            }
        }

        [Fact]
        public void HistoryFiltersByLastDayAndByMonthOfThisYear()
        {
            DateTime now = DateTime.Now;
            // Entries 23 and 25 hours old sit either side of the one-day limit. A January entry
            // this year and one last year test the month filter by year.
            WriteHistory(
                Entry(now.AddHours(-23), "Within a day", ""),
                Entry(now.AddHours(-25), "Over a day", ""),
                Entry(new DateTime(now.Year, 1, 5), "January", ""),
                Entry(new DateTime(now.Year - 1, 1, 5), "January last year", ""));
            using (var ui = new Ui())
            {
                // January entries are left out of this check, because this year's one can fall
                // within the last day when the tests run early in January.
                Assert.Equal(new[] { "Within a day" }, Ui.Column(ui.Get<DataGridView>("dgvMessageHistory"), 1).Where(m => !m.StartsWith("January")));
                ui.Invoke("tmnJan_Click");
                Assert.Equal(new[] { "January" }, Ui.Column(ui.Get<DataGridView>("dgvCustdtls"), 1));
            }
        }

        [Fact]
        public void ResendLoadsPendingRowsAndMarksOthersRedForDeletion()
        {
            // One send with an attachment and one recipient each of Success, Pending and Not a
            // WhatsApp Number.
            WriteHistory(Entry(DateTime.Now.AddHours(-1), "Offer", Path.Combine(folder, "offer.pdf"),
                "Asha", "911", "Success", "Ravi", "922", "Pending", "Kiran", "933", "Not a WhatsApp Number"));
            using (var ui = new Ui())
            {
                ui.Invoke("dgvMessageHistory_CellContentClick", new DataGridViewCellEventArgs(ui.Get<DataGridView>("dgvMessageHistory").Columns["btnHistoryView"].Index, 0));
                ui.Invoke("lblPending_Click");
                // Resend is expected to load the two pending recipients, with the Not a WhatsApp
                // Number one marked red, and to restore the text and attachment.
                ui.Invoke("btnResend_Click");
                Assert.Equal(new[] { "Ravi", "Kiran" }, Ui.Column(ui.Customers, 0));
                Assert.Equal(Color.White, ui.Customers.Rows[0].DefaultCellStyle.BackColor);
                Assert.Equal(Color.Red, ui.Customers.Rows[1].DefaultCellStyle.BackColor);
                Assert.Equal("Offer", ui.Get<RichTextBox>("txtMessage").Text);
                Assert.Equal(Path.Combine(folder, "offer.pdf"), ui.Get<Label>("lblAttachmentPath").Text);

                // No Answer is set here. With red rows present, delete-all is expected to remove
                // only those rows, without a confirmation box.
                ui.Invoke("btnAlldelete_Click");
                Assert.Equal(new[] { "Ravi" }, Ui.Column(ui.Customers, 0));
                Assert.Empty(ui.Captions);
            }
        }

        [Fact]
        public void ShowOpensTheAttachmentAndSaysWhenItIsMissing()
        {
            // Mono's shell open runs an executable file itself and opens no other document (mono 6.8), so the
            // attachment here is a script that leaves a mark when it is opened.
            string attachment = Path.Combine(folder, "attachment.sh");
            // touch "$0.opened" makes a marker beside the script, showing it was run.
            File.WriteAllText(attachment, "#!/bin/sh\ntouch \"$0.opened\"\n");
            // chmod makes the script executable; without it the shell open could not run the
            // script.
            Process.Start(new ProcessStartInfo("chmod", "+x \"" + attachment + "\"") { UseShellExecute = false }).WaitForExit();
            WriteHistory(Entry(DateTime.Now.AddHours(-1), "With file", attachment, "Asha", "911", "Success"),
                Entry(DateTime.Now.AddHours(-2), "Missing file", Path.Combine(folder, "gone.pdf"), "Asha", "911", "Success"));
            using (var ui = new Ui())
            {
                DataGridView sends = ui.Get<DataGridView>("dgvMessageHistory");
                ui.Invoke("dgvMessageHistory_CellContentClick", new DataGridViewCellEventArgs(sends.Columns["btnHistoryView"].Index, 0));
                ui.Invoke("btnShow_Click");
                // Opening runs apart from the test, so the marker is polled up to 50 times at 100
                // ms each, five seconds in all.
                for (int i = 0; i < 50 && !File.Exists(attachment + ".opened"); i++)
                    System.Threading.Thread.Sleep(100);
                Assert.True(File.Exists(attachment + ".opened"));

                // Row 1 holds the send whose attachment file was never created.
                ui.Invoke("dgvMessageHistory_CellContentClick", new DataGridViewCellEventArgs(sends.Columns["btnHistoryView"].Index, 1));
                ui.Invoke("btnShow_Click");
                Assert.Equal(new[] { "Error" }, ui.Captions);
            }
        }
    }
}
