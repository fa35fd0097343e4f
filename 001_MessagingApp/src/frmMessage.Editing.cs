using System.Windows.Forms;

namespace MessagingApp
{
    public partial class frmMessage : Form
    {
        /// <summary>
        /// Rewrites column 1 of every row as the country code followed by the last Digit characters
        /// of the current value. For example, code "+1", Digit 4 and "5551234" give "+11234". Digit
        /// 0 leaves only the country code. Rows with a null number are skipped and keep their
        /// colour.
        /// </summary>
        private void btnCountryCodeEnter_Click(object sender, EventArgs e)
        {
            var countryCode = txtCountryCode.Text.Trim();
            int Digit;

            // A negative Digit must be rejected here, because the Length >= Digit check below
            // would pass and Substring would then throw. Pasted text is not filtered by KeyPress,
            // so this parse is still needed.
            if (!int.TryParse(txtMobileNoDigit.Text.Trim(), out Digit) || Digit < 0)
            {
                MessageBox.Show("Please enter a valid Digit and ensure the text field is not empty.");
                return;
            }

            if (string.IsNullOrEmpty(countryCode))
            {
                MessageBox.Show("Please enter a valid country code.");
                return;
            }
            foreach (DataGridViewRow row in dgvCustomers.Rows)
            {
                // Check if the row has a value in the CellNumber column
                if (row.Cells[1].Value != null)
                {
                    var cellNumber = row.Cells[1].Value.ToString();

                    // Ensure the CellNumber is not empty and has at least the requested number of digits
                    if (!string.IsNullOrEmpty(cellNumber) && cellNumber.Length >= Digit)
                    {
                        // Get the requested number of trailing digits from the cell number
                        var phoneNumber = cellNumber.Substring(cellNumber.Length - Digit);
                        // Update the cell with the country code followed by the phone number
                        row.Cells[1].Value = countryCode + phoneNumber;
                        // Reset the row highlight
                        row.DefaultCellStyle.BackColor = System.Drawing.Color.White;
                    }
                    else
                    {
                        // Numbers shorter than Digit stay unchanged and are marked red. A later
                        // successful run resets them to white.
                        row.DefaultCellStyle.BackColor = System.Drawing.Color.Red;
                    }
                }
            }
            // Send the panel to the back
            pnlCountry.SendToBack();

        }

        private void txtMobileNoDigit_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Allow only numeric input
            if (!char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar))
            {
                // Control characters get through so Backspace and clipboard shortcuts still work.
                e.Handled = true;
            }
        }

        private void txtCountryCode_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Allow numeric input and the + or - sign
            if (!char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar) && e.KeyChar != '+' && e.KeyChar != '-')
            {
                // Plus and minus only pass the key filter. The country code is used exactly as
                // typed.
                e.Handled = true;
            }
        }

        private void btnImoji_Click(object sender, EventArgs e)
        {
            using (frmWeb frmWeb = new frmWeb())
            {
                frmWeb.ShowDialog();
            }
        }
        /// <summary>
        /// Toggles "*" around the selection. If the selection already starts and ends with "*", one
        /// character is removed from each end; a lone "*" is wrapped. With no selection nothing
        /// happens.
        /// </summary>
        private void btnBold_Click(object sender, EventArgs e)
        {

            // Get the current selection or cursor position
            int start = txtMessage.SelectionStart;
            int length = txtMessage.SelectionLength;

            if (length > 0)
            {
                // If text is selected, toggle "*" around the selected text
                string selectedText = txtMessage.SelectedText;
                if (selectedText.Length > 1 && selectedText.StartsWith("*") && selectedText.EndsWith("*"))
                {
                    // Remove the asterisks if they are already applied
                    string updatedText = selectedText.Substring(1, selectedText.Length - 2);
                    txtMessage.Text = txtMessage.Text.Remove(start, length).Insert(start, updatedText);
                    // Replacing Text clears the selection, so the changed span is selected again
                    // and a second click undoes the first. For example, selecting "*hi*" (4
                    // characters) leaves "hi" selected (2 characters).
                    txtMessage.Select(start, updatedText.Length);
                }
                else
                {
                    // Add asterisks around the selected text
                    string updatedText = "*" + selectedText + "*";
                    txtMessage.Text = txtMessage.Text.Remove(start, length).Insert(start, updatedText);
                    txtMessage.Select(start, updatedText.Length);
                }
            }
        }
        /// <summary>
        /// Same toggle as bold, using "_" as the marker.
        /// </summary>
        private void btnItalic_Click(object sender, EventArgs e)
        {
            // Get the current selection or cursor position
            int start = txtMessage.SelectionStart;
            int length = txtMessage.SelectionLength;

            if (length > 0)
            {
                // If text is selected, toggle "_" around the selected text
                string selectedText = txtMessage.SelectedText;
                if (selectedText.Length > 1 && selectedText.StartsWith("_") && selectedText.EndsWith("_"))
                {
                    // Remove the italic markers if they are already applied
                    string updatedText = selectedText.Substring(1, selectedText.Length - 2);
                    txtMessage.Text = txtMessage.Text.Remove(start, length).Insert(start, updatedText);
                    txtMessage.Select(start, updatedText.Length);
                }
                else
                {
                    // Add italic markers around the selected text
                    string updatedText = "_" + selectedText + "_";
                    txtMessage.Text = txtMessage.Text.Remove(start, length).Insert(start, updatedText);
                    txtMessage.Select(start, updatedText.Length);
                }
            }
        }
        /// <summary>
        /// Numbers are compared as exact strings, so the same number written differently is not a
        /// duplicate. Empty or null numbers are never removed.
        /// </summary>
        private void removeDuplicateToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Create a HashSet to track unique numbers
            HashSet<string> uniqueNumbers = new HashSet<string>();
            int duplicateRemoved = 0;

            // Loop through the rows in reverse to avoid issues while removing rows
            for (int i = dgvCustomers.Rows.Count - 1; i >= 0; i--)
            {
                // Walking from the bottom means RemoveAt(i) only shifts rows already checked. It
                // also means the lowest occurrence of each number is the one kept.
                var cellNumber = dgvCustomers.Rows[i].Cells[1].Value?.ToString(); // Assuming the second column contains the number

                if (!string.IsNullOrEmpty(cellNumber))
                {
                    if (uniqueNumbers.Contains(cellNumber))
                    {
                        // Remove the row if the number is a duplicate
                        dgvCustomers.Rows.RemoveAt(i);
                        duplicateRemoved++;
                    }
                    else
                    {
                        // Add the number to the HashSet if it's not already present
                        uniqueNumbers.Add(cellNumber);
                    }
                }
            }
            // Update the UI
            lblNumbersToSend.Text = "Numbers to Send = " + dgvCustomers.RowCount.ToString();

            // Inform the user that duplicates were removed
            MessageBox.Show($"Found and Remove {duplicateRemoved} duplicate mobile numbers.");

        }

        private void lblSucces_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dgvCustdtls.Rows)
            {
                // Rows not shown are only hidden, not removed. The resend step reads only visible
                // rows, so this filter decides what gets reloaded.
                row.Visible = row.DefaultCellStyle.ForeColor == System.Drawing.Color.Green;
            }
            // Delivered view collapses the third table column. The pending view restores it at
            // 170.
            tblResent.ColumnStyles[2].Width = 0;

        }

        private void lblPending_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dgvCustdtls.Rows)
            {
                row.Visible = row.DefaultCellStyle.ForeColor == System.Drawing.Color.Red;
            }
            tblResent.ColumnStyles[2].Width = 170;
        }

        private void btnResend_Click(object sender, EventArgs e)
        {
            // Loop through each row in the source DataGridView
            foreach (DataGridViewRow sourceRow in dgvCustdtls.Rows)
            {

                // The Visible check links resend to the last delivered/pending filter applied.
                if (!sourceRow.IsNewRow && sourceRow.Visible) // Skip the "new row" placeholder
                {
                    

                    // Check if the source DataGridView has the Status column
                    if (dgvCustdtls.Columns["Status"] != null)
                    {
                        // Extract status value (assuming the status column is named "Status")
                        string status = sourceRow.Cells["Status"].Value.ToString();

                        // Update destination DataGridView
                        int index = dgvCustomers.Rows.Add();
                        dgvCustomers.Rows[index].Cells[0].Value = sourceRow.Cells[0].Value; // Name column
                        dgvCustomers.Rows[index].Cells[1].Value = sourceRow.Cells[1].Value; // CellNumber column

                        // Pending rows load as normal. Any other status is marked red and also
                        // turns btnAlldelete red.
                        if (status.Equals("Pending", StringComparison.OrdinalIgnoreCase))
                        {
                            dgvCustomers.Rows[index].DefaultCellStyle.BackColor = System.Drawing.Color.White;                      
                        }
                        else
                        {                          
                            dgvCustomers.Rows[index].DefaultCellStyle.BackColor = System.Drawing.Color.Red;    
                            btnAlldelete.BackColor = System.Drawing.Color.Red;
                        }
                    }
                }
            }
            // Restores the message and attachment from the history being resent.
            txtMessage.Text = txtMeassageHistory.Text;
            lblAttachmentPath.Text = lblAttachmentHistoryPath.Text;           
            tblResent.ColumnStyles[2].Width = 0;
            pnlHistory.SendToBack();
            lblNumbersToSend.Text = "Numbers to Send = " + dgvCustomers.RowCount.ToString();
        }

        /// <summary>
        ///  Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

    }
}
