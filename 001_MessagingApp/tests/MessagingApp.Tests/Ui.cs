/*
 * Builds a frmMessage with the given connection settings, shows it, and lets a test drive it by
 * reflection. Invoke calls a private handler with the form as sender, and Get reads a private
 * field. From before the form is built until Dispose, a timer looks every 200 ms for another open
 * form and answers it using FileToPick or Answer, logging each caption in Captions. A test sets
 * FileToPick or Answer before invoking a handler that opens a dialog.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

// The tests drive WinForms windows on the test thread: one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace MessagingApp.Tests
{
    /// <summary>
    /// frmMessage as Program builds it, shown, with its private handlers invoked as their events would, and a timer
    /// that answers the dialogs they open (message boxes, file dialogs, the emoji window) as a user would.
    /// </summary>
    public class Ui : IDisposable
    {
        public readonly frmMessage Form;
        public readonly List<string> Captions = new List<string>();
        public DialogResult Answer = DialogResult.None;
        public string FileToPick;
        /// <summary>
        /// A WinForms timer ticks only while the thread pumps messages, as it does inside a modal
        /// dialog, so AnswerDialog runs while an invoked handler waits in one.
        /// </summary>
        private readonly Timer closer = new Timer { Interval = 200 };

        public Ui(string sqlServerName = "", string companyCode = "", string instanceId = "")
        {
            closer.Tick += (s, e) => AnswerDialog();
            closer.Start();
            Form = new frmMessage(sqlServerName, companyCode, instanceId);
            Form.Show();
        }

        public void Dispose()
        {
            closer.Dispose();
            Form.Dispose();
        }

        public void Invoke(string handler, EventArgs e = null)
        {
            // A wrong handler name makes GetMethod return null, so this line throws
            // NullReferenceException. An exception thrown by the handler arrives wrapped in
            // TargetInvocationException.
            typeof(frmMessage).GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(Form, new object[] { Form, e ?? EventArgs.Empty });
        }

        public T Get<T>(string field)
        {
            return (T)typeof(frmMessage).GetField(field, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(Form);
        }

        public DataGridView Customers => Get<DataGridView>("dgvCustomers");

        public void AddCustomers(params string[] nameAndMobile)
        {
            // Takes the arguments in pairs, one row per pair: ("A", "1", "B", "2") adds two rows.
            // An odd count throws when it reads past the end.
            for (int i = 0; i < nameAndMobile.Length; i += 2)
                Customers.Rows.Add(nameAndMobile[i], nameAndMobile[i + 1]);
        }

        public static IEnumerable<string> Column(DataGridView grid, int column)
        {
            // Skips the grid's placeholder row for new entries, and empty cells give null.
            return grid.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow).Select(r => r.Cells[column].Value?.ToString());
        }

        private void AnswerDialog()
        {
            Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => !(f is frmMessage));
            if (dialog == null)
                return;
            Captions.Add(dialog.Text);
            // An editable (DropDown) combo box marks a file dialog: with FileToPick set, the name
            // is typed and Open is clicked. Otherwise, setting DialogResult to Answer closes a
            // modal dialog with that result, and with no Answer the dialog is simply closed.
            ComboBox fileName = All(dialog).OfType<ComboBox>().FirstOrDefault(c => c.DropDownStyle == ComboBoxStyle.DropDown);
            if (fileName != null && FileToPick != null)
            {
                fileName.Text = FileToPick;
                All(dialog).OfType<Button>().First(b => b.Text.Replace("&", "") == "Open").PerformClick();
            }
            else if (Answer != DialogResult.None)
                dialog.DialogResult = Answer;
            else
                dialog.Close();
        }

        private static IEnumerable<Control> All(Control parent)
        {
            foreach (Control child in parent.Controls)
            {
                yield return child;
                foreach (Control grandChild in All(child))
                    yield return grandChild;
            }
        }
    }
}
