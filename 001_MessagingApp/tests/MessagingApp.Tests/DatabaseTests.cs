/*
 * Integration tests for the ledger-driven menus. StandIns runs the repository's stubs/start script
 * through bash, building catalog COMPANY1 from the company schema plus eight ledger rows.
 * DatabaseTests then calls the window's menu handlers against that catalog. xUnit builds one
 * StandIns per test class that asks for it, before that class's first test. After the last test it
 * disposes the fixture, which runs stubs/stop and deletes the data folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using Xunit;

namespace MessagingApp.Tests
{
    /// <summary>
    /// Starts the stand-ins (stubs/start) with catalog COMPANY1 made from the company schema and the ledger rows below.
    /// </summary>
    public class StandIns : IDisposable
    {
        public readonly string dataDir = Path.Combine(Path.GetTempPath(), "madb" + Guid.NewGuid().ToString("N"));
        private readonly string repo = AppDomain.CurrentDomain.BaseDirectory;

        /// <summary>
        /// The rows cover empty and NULL mobile numbers, zero balances, two spellings of the
        /// one-time group, and an EXPENSE row that no menu is expected to show.
        /// </summary>
        private const string Rows = @"
INSERT INTO tblledger (LName, MobileNo, GroupName, CurrentBalance) VALUES
  ('Asha Traders', '+919876543210', 'CUSTOMER', 1500.50),
  ('Ravi Stores', '+919123456789', 'CUSTOMER', 0),
  ('No Phone Co', '', 'CUSTOMER', 900),
  ('No Phone Ltd', NULL, 'CUSTOMER', 800),
  ('Kiran Supplies', '+919000000001', 'SUPPLIER', 250),
  ('Walk-in Meena', '+919000000002', 'ONE TIME CUSTOMER', 75),
  ('Walk-in Joseph', '+919000000003', 'ONETIME CUSTOMER', 0),
  ('Bank Charges', '+919000000004', 'EXPENSE', 10);";

        public StandIns()
        {
            // Climbs from the test binary's folder to the one holding BackEnd.slnx. At the
            // file-system root GetDirectoryName returns null and Path.Combine throws, so the
            // fixture fails.
            while (!File.Exists(Path.Combine(repo, "BackEnd.slnx")))
                repo = Path.GetDirectoryName(repo);
            Directory.CreateDirectory(dataDir);
            File.WriteAllText(Path.Combine(dataDir, "rows.sql"), Rows);
            // With repo /r and dataDir /d this runs "/r/stubs/start" "/d" --load
            // "COMPANY1=/r/database/CompanyDatabase.sql" --load "COMPANY1=/d/rows.sql", with the
            // schema listed before the rows.
            Bash(string.Format("\"{0}/stubs/start\" \"{1}\" --load \"COMPANY1={0}/database/CompanyDatabase.sql\" --load \"COMPANY1={1}/rows.sql\"", repo, dataDir));
        }

        public void Dispose()
        {
            Bash("\"" + repo + "/stubs/stop\"");
            Directory.Delete(dataDir, true);
        }

        private static void Bash(string arguments)
        {
            Process run = Process.Start(new ProcessStartInfo("bash", arguments) { UseShellExecute = false });
            run.WaitForExit();
            // Waits with no timeout; any nonzero exit throws with the full command.
            if (run.ExitCode != 0)
                throw new InvalidOperationException("bash " + arguments + " failed");
        }
    }

    public class DatabaseTests : IClassFixture<StandIns>
    {
        [Fact]
        public void GroupMenusLoadTheContactsOfTheirLedgerGroups()
        {
            using (var ui = new Ui("127.0.0.1,14330", "COMPANY1"))
            {
                ui.Invoke("customerToolStripMenuItem_Click");
                // Rows without a mobile number are expected to be left out, and the order follows
                // insertion.
                Assert.Equal(new[] { "Asha Traders", "Ravi Stores" }, Ui.Column(ui.Customers, 0));
                Assert.Equal(new[] { "+919876543210", "+919123456789" }, Ui.Column(ui.Customers, 1));
                ui.Invoke("supplierToolStripMenuItem_Click");
                Assert.Equal(new[] { "Kiran Supplies" }, Ui.Column(ui.Customers, 0));
                ui.Invoke("oneTimeCustomerToolStripMenuItem_Click");
                // Both spellings of the one-time group are expected here, and All below is
                // expected to leave out only the EXPENSE row besides the phone-less ones.
                Assert.Equal(new[] { "Walk-in Meena", "Walk-in Joseph" }, Ui.Column(ui.Customers, 0));
                ui.Invoke("allToolStripMenuItem_Click");
                Assert.Equal(new[] { "Asha Traders", "Ravi Stores", "Kiran Supplies", "Walk-in Meena", "Walk-in Joseph" }, Ui.Column(ui.Customers, 0));
                Assert.Empty(ui.Captions);
            }
        }

        [Fact]
        public void OutstandingLoadsCustomersWithABalanceAndTheBalanceTemplate()
        {
            using (var ui = new Ui("127.0.0.1,14330", "COMPANY1"))
            {
                ui.Invoke("tmnOutstandingCust_Click");
                // Only CUSTOMER-group rows qualify. The one-time and supplier rows with balances,
                // the zero balance and the phone-less rows are all expected to be absent.
                Assert.Equal(new[] { "Asha Traders" }, Ui.Column(ui.Customers, 0));
                Assert.Equal(2, ui.Customers.Columns["clnCurrentBalance"].Index);
                Assert.Equal("1500.50", ui.Customers.Rows[0].Cells[2].Value.ToString());
                RichTextBox text = ui.Get<RichTextBox>("txtMessage");
                Assert.Contains("Your current outstanding balance is <Current Balance>/-.", text.Text);
                // The placeholder is expected to be selected, so typing replaces it.
                Assert.Equal("<Current Balance>", text.SelectedText);
                Assert.Empty(ui.Captions);
            }
        }
    }
}
