namespace MessagingApp
{
    partial class frmMessage
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.tmnContacts = new System.Windows.Forms.ToolStripMenuItem();
            this.customerToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.supplierToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.oneTimeCustomerToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.allToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnOutstandingCust = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnEditList = new System.Windows.Forms.ToolStripMenuItem();
            this.countryCodeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.removeDuplicateToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.pnlMain = new System.Windows.Forms.Panel();
            this.lblNumbersToSend = new System.Windows.Forms.Label();
            this.dgvCustomers = new System.Windows.Forms.DataGridView();
            this.clnCustName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnMobileNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btnImport = new System.Windows.Forms.Button();
            this.btnExport = new System.Windows.Forms.Button();
            this.btnAlldelete = new System.Windows.Forms.Button();
            this.cmbCountryCode = new System.Windows.Forms.ComboBox();
            this.txtMobileNo = new System.Windows.Forms.TextBox();
            this.btnConnect = new Sipaa.Framework.SButton();
            this.btnDisconnect = new System.Windows.Forms.Button();
            this.tglApiMode = new System.Windows.Forms.CheckBox();
            this.lblApiMode = new System.Windows.Forms.Label();
            this.txtMessage = new System.Windows.Forms.RichTextBox();
            this.btnBold = new System.Windows.Forms.Button();
            this.btnItalic = new System.Windows.Forms.Button();
            this.btnImoji = new System.Windows.Forms.Button();
            this.btnTxtMessageClear = new System.Windows.Forms.Button();
            this.btnAttachments = new System.Windows.Forms.Button();
            this.btnPdf = new Sipaa.Framework.SButton();
            this.btnImageVideo = new Sipaa.Framework.SButton();
            this.lblAttachmentPath = new System.Windows.Forms.Label();
            this.btnSend = new System.Windows.Forms.Button();
            this.lblExpectedTime = new System.Windows.Forms.Label();
            this.btnMessageHistory = new System.Windows.Forms.Button();
            this.btnClose = new System.Windows.Forms.Button();
            this.dgvMessageHistory = new System.Windows.Forms.DataGridView();
            this.clnHistoryDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnHistoryMessage = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btnHistoryView = new System.Windows.Forms.DataGridViewButtonColumn();
            this.pnlStatus = new System.Windows.Forms.Panel();
            this.dgvStatus = new System.Windows.Forms.DataGridView();
            this.columnCustname = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnMobile = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ColumnStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlHistory = new System.Windows.Forms.Panel();
            this.menuStrip2 = new System.Windows.Forms.MenuStrip();
            this.tmnLastWeek = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnLastMonth = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnMonth = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnJan = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnfeb = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnMarch = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnApril = new System.Windows.Forms.ToolStripMenuItem();
            this.mayToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnJune = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnjuly = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnAugust = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnSeptember = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnOctober = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnNovember = new System.Windows.Forms.ToolStripMenuItem();
            this.tmnDecember = new System.Windows.Forms.ToolStripMenuItem();
            this.txtCustSearch = new System.Windows.Forms.TextBox();
            this.btnHistoryClose = new System.Windows.Forms.Button();
            this.tblHistory = new System.Windows.Forms.TableLayoutPanel();
            this.dgvCustdtls = new System.Windows.Forms.DataGridView();
            this.HistoryCustName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnHistoryMobNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblSucces = new System.Windows.Forms.Label();
            this.lblPending = new System.Windows.Forms.Label();
            this.txtMeassageHistory = new System.Windows.Forms.TextBox();
            this.tblResent = new System.Windows.Forms.TableLayoutPanel();
            this.lblAttachmentHistoryPath = new System.Windows.Forms.Label();
            this.btnShow = new System.Windows.Forms.Button();
            this.btnResend = new System.Windows.Forms.Button();
            this.pnlCountry = new System.Windows.Forms.Panel();
            this.txtCountryCode = new System.Windows.Forms.TextBox();
            this.txtMobileNoDigit = new System.Windows.Forms.TextBox();
            this.btnCountryCodeEnter = new System.Windows.Forms.Button();
            this.picCountryClose = new System.Windows.Forms.PictureBox();
            this.panelProgress = new System.Windows.Forms.Panel();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.menuStrip1.SuspendLayout();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvCustomers)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMessageHistory)).BeginInit();
            this.pnlStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvStatus)).BeginInit();
            this.pnlHistory.SuspendLayout();
            this.menuStrip2.SuspendLayout();
            this.tblHistory.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvCustdtls)).BeginInit();
            this.tblResent.SuspendLayout();
            this.pnlCountry.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picCountryClose)).BeginInit();
            this.panelProgress.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tmnContacts,
            this.tmnEditList});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(1000, 24);
            this.menuStrip1.TabIndex = 0;
            // 
            // tmnContacts
            // 
            this.tmnContacts.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.customerToolStripMenuItem,
            this.supplierToolStripMenuItem,
            this.oneTimeCustomerToolStripMenuItem,
            this.allToolStripMenuItem,
            this.tmnOutstandingCust});
            this.tmnContacts.Name = "tmnContacts";
            this.tmnContacts.Text = "Contacts";
            // 
            // customerToolStripMenuItem
            // 
            this.customerToolStripMenuItem.Name = "customerToolStripMenuItem";
            this.customerToolStripMenuItem.Text = "Customer";
            this.customerToolStripMenuItem.Click += new System.EventHandler(this.customerToolStripMenuItem_Click);
            // 
            // supplierToolStripMenuItem
            // 
            this.supplierToolStripMenuItem.Name = "supplierToolStripMenuItem";
            this.supplierToolStripMenuItem.Text = "Supplier";
            this.supplierToolStripMenuItem.Click += new System.EventHandler(this.supplierToolStripMenuItem_Click);
            // 
            // oneTimeCustomerToolStripMenuItem
            // 
            this.oneTimeCustomerToolStripMenuItem.Name = "oneTimeCustomerToolStripMenuItem";
            this.oneTimeCustomerToolStripMenuItem.Text = "One Time Customer";
            this.oneTimeCustomerToolStripMenuItem.Click += new System.EventHandler(this.oneTimeCustomerToolStripMenuItem_Click);
            // 
            // allToolStripMenuItem
            // 
            this.allToolStripMenuItem.Name = "allToolStripMenuItem";
            this.allToolStripMenuItem.Text = "All";
            this.allToolStripMenuItem.Click += new System.EventHandler(this.allToolStripMenuItem_Click);
            // 
            // tmnOutstandingCust
            // 
            this.tmnOutstandingCust.Name = "tmnOutstandingCust";
            this.tmnOutstandingCust.Text = "Outstanding Customers";
            this.tmnOutstandingCust.Click += new System.EventHandler(this.tmnOutstandingCust_Click);
            // 
            // tmnEditList
            // 
            this.tmnEditList.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.countryCodeToolStripMenuItem,
            this.removeDuplicateToolStripMenuItem});
            this.tmnEditList.Name = "tmnEditList";
            this.tmnEditList.Text = "Edit List";
            // 
            // countryCodeToolStripMenuItem
            // 
            this.countryCodeToolStripMenuItem.Name = "countryCodeToolStripMenuItem";
            this.countryCodeToolStripMenuItem.Text = "Country Code";
            this.countryCodeToolStripMenuItem.Click += new System.EventHandler(this.countryCodeToolStripMenuItem_Click);
            // 
            // removeDuplicateToolStripMenuItem
            // 
            this.removeDuplicateToolStripMenuItem.Name = "removeDuplicateToolStripMenuItem";
            this.removeDuplicateToolStripMenuItem.Text = "Remove Duplicate";
            this.removeDuplicateToolStripMenuItem.Click += new System.EventHandler(this.removeDuplicateToolStripMenuItem_Click);
            // 
            // pnlMain
            // 
            this.pnlMain.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlMain.BackColor = System.Drawing.Color.White;
            this.pnlMain.Controls.Add(this.lblNumbersToSend);
            this.pnlMain.Controls.Add(this.dgvCustomers);
            this.pnlMain.Controls.Add(this.btnImport);
            this.pnlMain.Controls.Add(this.btnExport);
            this.pnlMain.Controls.Add(this.btnAlldelete);
            this.pnlMain.Controls.Add(this.cmbCountryCode);
            this.pnlMain.Controls.Add(this.txtMobileNo);
            this.pnlMain.Controls.Add(this.btnConnect);
            this.pnlMain.Controls.Add(this.btnDisconnect);
            this.pnlMain.Controls.Add(this.tglApiMode);
            this.pnlMain.Controls.Add(this.lblApiMode);
            this.pnlMain.Controls.Add(this.txtMessage);
            this.pnlMain.Controls.Add(this.btnBold);
            this.pnlMain.Controls.Add(this.btnItalic);
            this.pnlMain.Controls.Add(this.btnImoji);
            this.pnlMain.Controls.Add(this.btnTxtMessageClear);
            this.pnlMain.Controls.Add(this.btnAttachments);
            this.pnlMain.Controls.Add(this.btnPdf);
            this.pnlMain.Controls.Add(this.btnImageVideo);
            this.pnlMain.Controls.Add(this.lblAttachmentPath);
            this.pnlMain.Controls.Add(this.btnSend);
            this.pnlMain.Controls.Add(this.lblExpectedTime);
            this.pnlMain.Controls.Add(this.btnMessageHistory);
            this.pnlMain.Controls.Add(this.btnClose);
            this.pnlMain.Controls.Add(this.dgvMessageHistory);
            this.pnlMain.Location = new System.Drawing.Point(0, 24);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(1000, 616);
            this.pnlMain.TabIndex = 1;
            // 
            // lblNumbersToSend
            // 
            this.lblNumbersToSend.AutoSize = true;
            this.lblNumbersToSend.Location = new System.Drawing.Point(12, 10);
            this.lblNumbersToSend.Name = "lblNumbersToSend";
            this.lblNumbersToSend.Text = "Numbers to Send";
            // 
            // dgvCustomers
            // 
            this.dgvCustomers.BackgroundColor = System.Drawing.Color.White;
            this.dgvCustomers.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clnCustName,
            this.clnMobileNo});
            this.dgvCustomers.Location = new System.Drawing.Point(12, 32);
            this.dgvCustomers.Name = "dgvCustomers";
            this.dgvCustomers.Size = new System.Drawing.Size(440, 470);
            this.dgvCustomers.TabIndex = 1;
            // 
            // clnCustName
            // 
            this.clnCustName.HeaderText = "Customer Name";
            this.clnCustName.Name = "clnCustName";
            this.clnCustName.Width = 200;
            // 
            // clnMobileNo
            // 
            this.clnMobileNo.HeaderText = "Mobile No";
            this.clnMobileNo.Name = "clnMobileNo";
            this.clnMobileNo.Width = 150;
            // 
            // btnImport
            // 
            this.btnImport.Location = new System.Drawing.Point(12, 512);
            this.btnImport.Name = "btnImport";
            this.btnImport.Size = new System.Drawing.Size(100, 30);
            this.btnImport.TabIndex = 2;
            this.btnImport.Text = "Import";
            this.btnImport.Click += new System.EventHandler(this.btnImport_Click);
            // 
            // btnExport
            // 
            this.btnExport.Location = new System.Drawing.Point(122, 512);
            this.btnExport.Name = "btnExport";
            this.btnExport.Size = new System.Drawing.Size(100, 30);
            this.btnExport.TabIndex = 3;
            this.btnExport.Text = "Export";
            this.btnExport.Click += new System.EventHandler(this.btnExport_Click);
            // 
            // btnAlldelete
            // 
            this.btnAlldelete.BackColor = System.Drawing.Color.White;
            this.btnAlldelete.Location = new System.Drawing.Point(232, 512);
            this.btnAlldelete.Name = "btnAlldelete";
            this.btnAlldelete.Size = new System.Drawing.Size(100, 30);
            this.btnAlldelete.TabIndex = 4;
            this.btnAlldelete.Text = "Delete";
            this.btnAlldelete.UseVisualStyleBackColor = false;
            this.btnAlldelete.Click += new System.EventHandler(this.btnAlldelete_Click);
            // 
            // cmbCountryCode
            // 
            this.cmbCountryCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbCountryCode.Items.AddRange(new object[] {
            "India",
            "United Arab Emirates",
            "United Kingdom",
            "United States"});
            this.cmbCountryCode.Location = new System.Drawing.Point(12, 556);
            this.cmbCountryCode.Name = "cmbCountryCode";
            this.cmbCountryCode.Size = new System.Drawing.Size(160, 21);
            this.cmbCountryCode.TabIndex = 5;
            // 
            // txtMobileNo
            // 
            this.txtMobileNo.Location = new System.Drawing.Point(182, 556);
            this.txtMobileNo.Name = "txtMobileNo";
            this.txtMobileNo.Size = new System.Drawing.Size(150, 20);
            this.txtMobileNo.TabIndex = 6;
            this.txtMobileNo.TextChanged += new System.EventHandler(this.txtMobileNo_TextChanged);
            // 
            // btnConnect
            // 
            this.btnConnect.BackColor = System.Drawing.Color.White;
            this.btnConnect.BorderColor = System.Drawing.Color.Red;
            this.btnConnect.ForeColor = System.Drawing.Color.Red;
            this.btnConnect.Location = new System.Drawing.Point(470, 10);
            this.btnConnect.Name = "btnConnect";
            this.btnConnect.Size = new System.Drawing.Size(150, 30);
            this.btnConnect.TabIndex = 7;
            this.btnConnect.Text = "Connect WhatsApp";
            this.btnConnect.UseVisualStyleBackColor = false;
            this.btnConnect.Click += new System.EventHandler(this.btnConnect_Click);
            // 
            // btnDisconnect
            // 
            this.btnDisconnect.Location = new System.Drawing.Point(630, 10);
            this.btnDisconnect.Name = "btnDisconnect";
            this.btnDisconnect.Size = new System.Drawing.Size(100, 30);
            this.btnDisconnect.TabIndex = 8;
            this.btnDisconnect.Text = "Disconnect";
            this.btnDisconnect.Click += new System.EventHandler(this.btnDisconnect_Click);
            this.btnDisconnect.MouseHover += new System.EventHandler(this.btnDisconnect_MouseHover);
            // 
            // tglApiMode
            // 
            this.tglApiMode.AutoSize = true;
            this.tglApiMode.Location = new System.Drawing.Point(750, 16);
            this.tglApiMode.Name = "tglApiMode";
            this.tglApiMode.TabIndex = 9;
            this.tglApiMode.Text = "API Mode";
            this.tglApiMode.CheckedChanged += new System.EventHandler(this.tglApiMode_CheckedChanged);
            // 
            // lblApiMode
            // 
            this.lblApiMode.AutoSize = true;
            this.lblApiMode.ForeColor = System.Drawing.Color.DarkGray;
            this.lblApiMode.Location = new System.Drawing.Point(850, 18);
            this.lblApiMode.Name = "lblApiMode";
            this.lblApiMode.Text = "Api Mode Disable";
            // 
            // txtMessage
            // 
            this.txtMessage.Location = new System.Drawing.Point(470, 52);
            this.txtMessage.Name = "txtMessage";
            this.txtMessage.Size = new System.Drawing.Size(510, 200);
            this.txtMessage.TabIndex = 10;
            this.txtMessage.Text = "";
            // 
            // btnBold
            // 
            this.btnBold.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.btnBold.Location = new System.Drawing.Point(470, 258);
            this.btnBold.Name = "btnBold";
            this.btnBold.Size = new System.Drawing.Size(40, 28);
            this.btnBold.TabIndex = 11;
            this.btnBold.Text = "B";
            this.btnBold.Click += new System.EventHandler(this.btnBold_Click);
            // 
            // btnItalic
            // 
            this.btnItalic.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Italic);
            this.btnItalic.Location = new System.Drawing.Point(516, 258);
            this.btnItalic.Name = "btnItalic";
            this.btnItalic.Size = new System.Drawing.Size(40, 28);
            this.btnItalic.TabIndex = 12;
            this.btnItalic.Text = "I";
            this.btnItalic.Click += new System.EventHandler(this.btnItalic_Click);
            // 
            // btnImoji
            // 
            this.btnImoji.Location = new System.Drawing.Point(562, 258);
            this.btnImoji.Name = "btnImoji";
            this.btnImoji.Size = new System.Drawing.Size(60, 28);
            this.btnImoji.TabIndex = 13;
            this.btnImoji.Text = "Emoji";
            this.btnImoji.Click += new System.EventHandler(this.btnImoji_Click);
            // 
            // btnTxtMessageClear
            // 
            this.btnTxtMessageClear.Location = new System.Drawing.Point(920, 258);
            this.btnTxtMessageClear.Name = "btnTxtMessageClear";
            this.btnTxtMessageClear.Size = new System.Drawing.Size(60, 28);
            this.btnTxtMessageClear.TabIndex = 14;
            this.btnTxtMessageClear.Text = "Clear";
            this.btnTxtMessageClear.Click += new System.EventHandler(this.btnTxtMessageClear_Click);
            // 
            // btnAttachments
            // 
            this.btnAttachments.Location = new System.Drawing.Point(470, 296);
            this.btnAttachments.Name = "btnAttachments";
            this.btnAttachments.Size = new System.Drawing.Size(100, 30);
            this.btnAttachments.TabIndex = 15;
            this.btnAttachments.Text = "Files";
            this.btnAttachments.Click += new System.EventHandler(this.btnAttachments_Click);
            this.btnAttachments.MouseHover += new System.EventHandler(this.btnAttachments_MouseHover);
            // 
            // btnPdf
            // 
            this.btnPdf.BackColor = System.Drawing.Color.White;
            this.btnPdf.BorderColor = System.Drawing.Color.DarkGray;
            this.btnPdf.Location = new System.Drawing.Point(580, 296);
            this.btnPdf.Name = "btnPdf";
            this.btnPdf.Size = new System.Drawing.Size(100, 30);
            this.btnPdf.TabIndex = 16;
            this.btnPdf.Text = "PDF";
            this.btnPdf.UseVisualStyleBackColor = false;
            this.btnPdf.Click += new System.EventHandler(this.btnPdf_Click);
            this.btnPdf.MouseEnter += new System.EventHandler(this.btnPdf_MouseEnter);
            // 
            // btnImageVideo
            // 
            this.btnImageVideo.BackColor = System.Drawing.Color.White;
            this.btnImageVideo.BorderColor = System.Drawing.Color.DarkGray;
            this.btnImageVideo.Location = new System.Drawing.Point(690, 296);
            this.btnImageVideo.Name = "btnImageVideo";
            this.btnImageVideo.Size = new System.Drawing.Size(100, 30);
            this.btnImageVideo.TabIndex = 17;
            this.btnImageVideo.Text = "Image / Video";
            this.btnImageVideo.UseVisualStyleBackColor = false;
            this.btnImageVideo.Click += new System.EventHandler(this.btnImageVideo_Click);
            this.btnImageVideo.MouseEnter += new System.EventHandler(this.btnImageVideo_MouseEnter);
            // 
            // lblAttachmentPath
            // 
            this.lblAttachmentPath.AutoSize = true;
            this.lblAttachmentPath.Location = new System.Drawing.Point(470, 334);
            this.lblAttachmentPath.Name = "lblAttachmentPath";
            this.lblAttachmentPath.Text = "";
            // 
            // btnSend
            // 
            this.btnSend.Location = new System.Drawing.Point(880, 296);
            this.btnSend.Name = "btnSend";
            this.btnSend.Size = new System.Drawing.Size(100, 30);
            this.btnSend.TabIndex = 18;
            this.btnSend.Text = "Send";
            this.btnSend.Click += new System.EventHandler(this.btnSend_ClickAsync);
            // 
            // lblExpectedTime
            // 
            this.lblExpectedTime.AutoSize = true;
            this.lblExpectedTime.Location = new System.Drawing.Point(800, 334);
            this.lblExpectedTime.Name = "lblExpectedTime";
            this.lblExpectedTime.Text = "Expected Time = 00:00:00";
            this.lblExpectedTime.Visible = false;
            // 
            // btnMessageHistory
            // 
            this.btnMessageHistory.Location = new System.Drawing.Point(470, 360);
            this.btnMessageHistory.Name = "btnMessageHistory";
            this.btnMessageHistory.Size = new System.Drawing.Size(100, 30);
            this.btnMessageHistory.TabIndex = 19;
            this.btnMessageHistory.Text = "History";
            this.btnMessageHistory.Click += new System.EventHandler(this.btnMessageHistory_Click);
            // 
            // btnClose
            // 
            this.btnClose.Location = new System.Drawing.Point(880, 360);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(100, 30);
            this.btnClose.TabIndex = 20;
            this.btnClose.Text = "Close";
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // dgvMessageHistory
            // 
            this.dgvMessageHistory.AllowUserToAddRows = false;
            this.dgvMessageHistory.BackgroundColor = System.Drawing.Color.White;
            this.dgvMessageHistory.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clnHistoryDate,
            this.clnHistoryMessage,
            this.btnHistoryView});
            this.dgvMessageHistory.Location = new System.Drawing.Point(470, 400);
            this.dgvMessageHistory.Name = "dgvMessageHistory";
            this.dgvMessageHistory.ReadOnly = true;
            this.dgvMessageHistory.Size = new System.Drawing.Size(510, 200);
            this.dgvMessageHistory.TabIndex = 21;
            this.dgvMessageHistory.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvMessageHistory_CellContentClick);
            this.dgvMessageHistory.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvMessageHistory_CellFormatting);
            // 
            // clnHistoryDate
            // 
            this.clnHistoryDate.HeaderText = "Date";
            this.clnHistoryDate.Name = "clnHistoryDate";
            this.clnHistoryDate.Width = 130;
            // 
            // clnHistoryMessage
            // 
            this.clnHistoryMessage.HeaderText = "Message";
            this.clnHistoryMessage.Name = "clnHistoryMessage";
            this.clnHistoryMessage.Width = 250;
            // 
            // btnHistoryView
            // 
            this.btnHistoryView.HeaderText = "Action";
            this.btnHistoryView.Name = "btnHistoryView";
            this.btnHistoryView.Width = 70;
            // 
            // pnlStatus
            // 
            this.pnlStatus.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlStatus.BackColor = System.Drawing.Color.White;
            this.pnlStatus.Controls.Add(this.dgvStatus);
            this.pnlStatus.Location = new System.Drawing.Point(0, 24);
            this.pnlStatus.Name = "pnlStatus";
            this.pnlStatus.Size = new System.Drawing.Size(1000, 616);
            this.pnlStatus.TabIndex = 2;
            // 
            // dgvStatus
            // 
            this.dgvStatus.AllowUserToAddRows = false;
            this.dgvStatus.BackgroundColor = System.Drawing.Color.White;
            this.dgvStatus.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.columnCustname,
            this.ColumnMobile,
            this.ColumnStatus});
            this.dgvStatus.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvStatus.Name = "dgvStatus";
            this.dgvStatus.ReadOnly = true;
            this.dgvStatus.TabIndex = 0;
            // 
            // columnCustname
            // 
            this.columnCustname.HeaderText = "Customer Name";
            this.columnCustname.Name = "columnCustname";
            this.columnCustname.Width = 300;
            // 
            // ColumnMobile
            // 
            this.ColumnMobile.HeaderText = "Mobile No";
            this.ColumnMobile.Name = "ColumnMobile";
            this.ColumnMobile.Width = 200;
            // 
            // ColumnStatus
            // 
            this.ColumnStatus.HeaderText = "Status";
            this.ColumnStatus.Name = "ColumnStatus";
            this.ColumnStatus.Width = 200;
            // 
            // pnlHistory
            // 
            this.pnlHistory.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlHistory.BackColor = System.Drawing.Color.White;
            this.pnlHistory.Controls.Add(this.tblHistory);
            this.pnlHistory.Controls.Add(this.txtMeassageHistory);
            this.pnlHistory.Controls.Add(this.tblResent);
            this.pnlHistory.Controls.Add(this.txtCustSearch);
            this.pnlHistory.Controls.Add(this.btnHistoryClose);
            this.pnlHistory.Controls.Add(this.menuStrip2);
            this.pnlHistory.Location = new System.Drawing.Point(0, 24);
            this.pnlHistory.Name = "pnlHistory";
            this.pnlHistory.Size = new System.Drawing.Size(1000, 616);
            this.pnlHistory.TabIndex = 3;
            // 
            // menuStrip2
            // 
            this.menuStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tmnLastWeek,
            this.tmnLastMonth,
            this.tmnMonth});
            this.menuStrip2.Location = new System.Drawing.Point(0, 0);
            this.menuStrip2.Name = "menuStrip2";
            this.menuStrip2.Size = new System.Drawing.Size(1000, 24);
            this.menuStrip2.TabIndex = 0;
            // 
            // tmnLastWeek
            // 
            this.tmnLastWeek.Name = "tmnLastWeek";
            this.tmnLastWeek.Text = "Last Week";
            this.tmnLastWeek.Click += new System.EventHandler(this.tmnLastWeek_Click);
            // 
            // tmnLastMonth
            // 
            this.tmnLastMonth.Name = "tmnLastMonth";
            this.tmnLastMonth.Text = "Last Month";
            this.tmnLastMonth.Click += new System.EventHandler(this.tmnLastMonth_Click);
            // 
            // tmnMonth
            // 
            this.tmnMonth.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tmnJan,
            this.tmnfeb,
            this.tmnMarch,
            this.tmnApril,
            this.mayToolStripMenuItem,
            this.tmnJune,
            this.tmnjuly,
            this.tmnAugust,
            this.tmnSeptember,
            this.tmnOctober,
            this.tmnNovember,
            this.tmnDecember});
            this.tmnMonth.Name = "tmnMonth";
            this.tmnMonth.Text = "Month";
            // 
            // tmnJan
            // 
            this.tmnJan.Name = "tmnJan";
            this.tmnJan.Text = "January";
            this.tmnJan.Click += new System.EventHandler(this.tmnJan_Click);
            // 
            // tmnfeb
            // 
            this.tmnfeb.Name = "tmnfeb";
            this.tmnfeb.Text = "February";
            this.tmnfeb.Click += new System.EventHandler(this.tmnfeb_Click);
            // 
            // tmnMarch
            // 
            this.tmnMarch.Name = "tmnMarch";
            this.tmnMarch.Text = "March";
            this.tmnMarch.Click += new System.EventHandler(this.tmnMarch_Click);
            // 
            // tmnApril
            // 
            this.tmnApril.Name = "tmnApril";
            this.tmnApril.Text = "April";
            this.tmnApril.Click += new System.EventHandler(this.tmnApril_Click);
            // 
            // mayToolStripMenuItem
            // 
            this.mayToolStripMenuItem.Name = "mayToolStripMenuItem";
            this.mayToolStripMenuItem.Text = "May";
            this.mayToolStripMenuItem.Click += new System.EventHandler(this.mayToolStripMenuItem_Click);
            // 
            // tmnJune
            // 
            this.tmnJune.Name = "tmnJune";
            this.tmnJune.Text = "June";
            this.tmnJune.Click += new System.EventHandler(this.tmnJune_Click);
            // 
            // tmnjuly
            // 
            this.tmnjuly.Name = "tmnjuly";
            this.tmnjuly.Text = "July";
            this.tmnjuly.Click += new System.EventHandler(this.tmnjuly_Click);
            // 
            // tmnAugust
            // 
            this.tmnAugust.Name = "tmnAugust";
            this.tmnAugust.Text = "August";
            this.tmnAugust.Click += new System.EventHandler(this.tmnAugust_Click);
            // 
            // tmnSeptember
            // 
            this.tmnSeptember.Name = "tmnSeptember";
            this.tmnSeptember.Text = "September";
            this.tmnSeptember.Click += new System.EventHandler(this.tmnSeptember_Click);
            // 
            // tmnOctober
            // 
            this.tmnOctober.Name = "tmnOctober";
            this.tmnOctober.Text = "October";
            this.tmnOctober.Click += new System.EventHandler(this.tmnOctober_Click);
            // 
            // tmnNovember
            // 
            this.tmnNovember.Name = "tmnNovember";
            this.tmnNovember.Text = "November";
            this.tmnNovember.Click += new System.EventHandler(this.tmnNovember_Click);
            // 
            // tmnDecember
            // 
            this.tmnDecember.Name = "tmnDecember";
            this.tmnDecember.Text = "December";
            this.tmnDecember.Click += new System.EventHandler(this.tmnDecember_Click);
            // 
            // txtCustSearch
            // 
            this.txtCustSearch.Location = new System.Drawing.Point(12, 36);
            this.txtCustSearch.Name = "txtCustSearch";
            this.txtCustSearch.Size = new System.Drawing.Size(300, 20);
            this.txtCustSearch.TabIndex = 1;
            this.txtCustSearch.TextChanged += new System.EventHandler(this.txtCustSearch_TextChanged);
            // 
            // btnHistoryClose
            // 
            this.btnHistoryClose.Location = new System.Drawing.Point(900, 32);
            this.btnHistoryClose.Name = "btnHistoryClose";
            this.btnHistoryClose.Size = new System.Drawing.Size(80, 28);
            this.btnHistoryClose.TabIndex = 2;
            this.btnHistoryClose.Text = "Close";
            this.btnHistoryClose.Click += new System.EventHandler(this.btnHistoryClose_Click);
            // 
            // tblHistory
            // 
            this.tblHistory.ColumnCount = 2;
            this.tblHistory.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblHistory.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tblHistory.Controls.Add(this.dgvCustdtls, 0, 0);
            this.tblHistory.Controls.Add(this.lblSucces, 0, 1);
            this.tblHistory.Controls.Add(this.lblPending, 1, 1);
            this.tblHistory.Location = new System.Drawing.Point(12, 66);
            this.tblHistory.Name = "tblHistory";
            this.tblHistory.RowCount = 2;
            this.tblHistory.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblHistory.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0F));
            this.tblHistory.Size = new System.Drawing.Size(560, 536);
            this.tblHistory.TabIndex = 3;
            // 
            // dgvCustdtls
            // 
            this.dgvCustdtls.AllowUserToAddRows = false;
            this.dgvCustdtls.BackgroundColor = System.Drawing.Color.White;
            this.dgvCustdtls.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.HistoryCustName,
            this.clnHistoryMobNo});
            this.tblHistory.SetColumnSpan(this.dgvCustdtls, 2);
            this.dgvCustdtls.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvCustdtls.Name = "dgvCustdtls";
            this.dgvCustdtls.ReadOnly = true;
            this.dgvCustdtls.TabIndex = 0;
            this.dgvCustdtls.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvCustdtls_CellContentClick);
            // 
            // HistoryCustName
            // 
            this.HistoryCustName.HeaderText = "Message Sent Date";
            this.HistoryCustName.Name = "HistoryCustName";
            this.HistoryCustName.Width = 180;
            // 
            // clnHistoryMobNo
            // 
            this.clnHistoryMobNo.HeaderText = "Send Messages";
            this.clnHistoryMobNo.Name = "clnHistoryMobNo";
            this.clnHistoryMobNo.Width = 200;
            // 
            // lblSucces
            // 
            this.lblSucces.AutoSize = true;
            this.lblSucces.Cursor = System.Windows.Forms.Cursors.Hand;
            this.lblSucces.ForeColor = System.Drawing.Color.Green;
            this.lblSucces.Name = "lblSucces";
            this.lblSucces.Text = "Successful Messages: 0";
            this.lblSucces.Click += new System.EventHandler(this.lblSucces_Click);
            // 
            // lblPending
            // 
            this.lblPending.AutoSize = true;
            this.lblPending.Cursor = System.Windows.Forms.Cursors.Hand;
            this.lblPending.ForeColor = System.Drawing.Color.Red;
            this.lblPending.Name = "lblPending";
            this.lblPending.Text = "Pending Messages: 0";
            this.lblPending.Click += new System.EventHandler(this.lblPending_Click);
            // 
            // txtMeassageHistory
            // 
            this.txtMeassageHistory.Location = new System.Drawing.Point(590, 66);
            this.txtMeassageHistory.Multiline = true;
            this.txtMeassageHistory.Name = "txtMeassageHistory";
            this.txtMeassageHistory.ReadOnly = true;
            this.txtMeassageHistory.Size = new System.Drawing.Size(390, 300);
            this.txtMeassageHistory.TabIndex = 4;
            // 
            // tblResent
            // 
            this.tblResent.ColumnCount = 3;
            this.tblResent.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblResent.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80F));
            this.tblResent.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0F));
            this.tblResent.Controls.Add(this.lblAttachmentHistoryPath, 0, 0);
            this.tblResent.Controls.Add(this.btnShow, 1, 0);
            this.tblResent.Controls.Add(this.btnResend, 2, 0);
            this.tblResent.Location = new System.Drawing.Point(590, 372);
            this.tblResent.Name = "tblResent";
            this.tblResent.RowCount = 1;
            this.tblResent.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tblResent.Size = new System.Drawing.Size(390, 36);
            this.tblResent.TabIndex = 5;
            // 
            // lblAttachmentHistoryPath
            // 
            this.lblAttachmentHistoryPath.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblAttachmentHistoryPath.Name = "lblAttachmentHistoryPath";
            this.lblAttachmentHistoryPath.Text = "";
            // 
            // btnShow
            // 
            this.btnShow.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnShow.Name = "btnShow";
            this.btnShow.TabIndex = 0;
            this.btnShow.Text = "Show";
            this.btnShow.Click += new System.EventHandler(this.btnShow_Click);
            // 
            // btnResend
            // 
            this.btnResend.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnResend.Name = "btnResend";
            this.btnResend.TabIndex = 1;
            this.btnResend.Text = "Resend";
            this.btnResend.Click += new System.EventHandler(this.btnResend_Click);
            // 
            // pnlCountry
            // 
            this.pnlCountry.BackColor = System.Drawing.Color.WhiteSmoke;
            this.pnlCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlCountry.Controls.Add(this.picCountryClose);
            this.pnlCountry.Controls.Add(this.txtCountryCode);
            this.pnlCountry.Controls.Add(this.txtMobileNoDigit);
            this.pnlCountry.Controls.Add(this.btnCountryCodeEnter);
            this.pnlCountry.Location = new System.Drawing.Point(350, 220);
            this.pnlCountry.Name = "pnlCountry";
            this.pnlCountry.Size = new System.Drawing.Size(300, 130);
            this.pnlCountry.TabIndex = 4;
            // 
            // picCountryClose
            // 
            this.picCountryClose.Cursor = System.Windows.Forms.Cursors.Hand;
            this.picCountryClose.Location = new System.Drawing.Point(272, 4);
            this.picCountryClose.Name = "picCountryClose";
            this.picCountryClose.Size = new System.Drawing.Size(20, 20);
            this.picCountryClose.TabStop = false;
            this.picCountryClose.Click += new System.EventHandler(this.picCountryClose_Click);
            // 
            // txtCountryCode
            // 
            this.txtCountryCode.Location = new System.Drawing.Point(16, 30);
            this.txtCountryCode.Name = "txtCountryCode";
            this.txtCountryCode.Size = new System.Drawing.Size(120, 20);
            this.txtCountryCode.TabIndex = 0;
            this.txtCountryCode.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtCountryCode_KeyPress);
            // 
            // txtMobileNoDigit
            // 
            this.txtMobileNoDigit.Location = new System.Drawing.Point(150, 30);
            this.txtMobileNoDigit.Name = "txtMobileNoDigit";
            this.txtMobileNoDigit.Size = new System.Drawing.Size(120, 20);
            this.txtMobileNoDigit.TabIndex = 1;
            this.txtMobileNoDigit.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtMobileNoDigit_KeyPress);
            // 
            // btnCountryCodeEnter
            // 
            this.btnCountryCodeEnter.Location = new System.Drawing.Point(100, 80);
            this.btnCountryCodeEnter.Name = "btnCountryCodeEnter";
            this.btnCountryCodeEnter.Size = new System.Drawing.Size(100, 30);
            this.btnCountryCodeEnter.TabIndex = 2;
            this.btnCountryCodeEnter.Text = "Enter";
            this.btnCountryCodeEnter.Click += new System.EventHandler(this.btnCountryCodeEnter_Click);
            // 
            // panelProgress
            // 
            this.panelProgress.BackColor = System.Drawing.Color.White;
            this.panelProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panelProgress.Controls.Add(this.progressBar1);
            this.panelProgress.Location = new System.Drawing.Point(300, 280);
            this.panelProgress.Name = "panelProgress";
            this.panelProgress.Size = new System.Drawing.Size(400, 60);
            this.panelProgress.TabIndex = 5;
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new System.Drawing.Point(20, 18);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(358, 23);
            this.progressBar1.TabIndex = 0;
            // 
            // frmMessage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1000, 640);
            this.Controls.Add(this.pnlMain);
            this.Controls.Add(this.pnlStatus);
            this.Controls.Add(this.pnlHistory);
            this.Controls.Add(this.pnlCountry);
            this.Controls.Add(this.panelProgress);
            this.Controls.Add(this.menuStrip1);
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmMessage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Messaging App";
            this.Load += new System.EventHandler(this.frmMessage_Load);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvCustomers)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMessageHistory)).EndInit();
            this.pnlStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvStatus)).EndInit();
            this.pnlHistory.ResumeLayout(false);
            this.pnlHistory.PerformLayout();
            this.menuStrip2.ResumeLayout(false);
            this.menuStrip2.PerformLayout();
            this.tblHistory.ResumeLayout(false);
            this.tblHistory.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvCustdtls)).EndInit();
            this.tblResent.ResumeLayout(false);
            this.pnlCountry.ResumeLayout(false);
            this.pnlCountry.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picCountryClose)).EndInit();
            this.panelProgress.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem tmnContacts;
        private System.Windows.Forms.ToolStripMenuItem customerToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem supplierToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem oneTimeCustomerToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem allToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem tmnOutstandingCust;
        private System.Windows.Forms.ToolStripMenuItem tmnEditList;
        private System.Windows.Forms.ToolStripMenuItem countryCodeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem removeDuplicateToolStripMenuItem;
        private System.Windows.Forms.Panel pnlMain;
        private System.Windows.Forms.Label lblNumbersToSend;
        private System.Windows.Forms.DataGridView dgvCustomers;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnCustName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnMobileNo;
        private System.Windows.Forms.Button btnImport;
        private System.Windows.Forms.Button btnExport;
        private System.Windows.Forms.Button btnAlldelete;
        private System.Windows.Forms.ComboBox cmbCountryCode;
        private System.Windows.Forms.TextBox txtMobileNo;
        private Sipaa.Framework.SButton btnConnect;
        private System.Windows.Forms.Button btnDisconnect;
        private System.Windows.Forms.CheckBox tglApiMode;
        private System.Windows.Forms.Label lblApiMode;
        private System.Windows.Forms.RichTextBox txtMessage;
        private System.Windows.Forms.Button btnBold;
        private System.Windows.Forms.Button btnItalic;
        private System.Windows.Forms.Button btnImoji;
        private System.Windows.Forms.Button btnTxtMessageClear;
        private System.Windows.Forms.Button btnAttachments;
        private Sipaa.Framework.SButton btnPdf;
        private Sipaa.Framework.SButton btnImageVideo;
        private System.Windows.Forms.Label lblAttachmentPath;
        private System.Windows.Forms.Button btnSend;
        private System.Windows.Forms.Label lblExpectedTime;
        private System.Windows.Forms.Button btnMessageHistory;
        private System.Windows.Forms.Button btnClose;
        private System.Windows.Forms.DataGridView dgvMessageHistory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnHistoryDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnHistoryMessage;
        private System.Windows.Forms.DataGridViewButtonColumn btnHistoryView;
        private System.Windows.Forms.Panel pnlStatus;
        private System.Windows.Forms.DataGridView dgvStatus;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnCustname;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnMobile;
        private System.Windows.Forms.DataGridViewTextBoxColumn ColumnStatus;
        private System.Windows.Forms.Panel pnlHistory;
        private System.Windows.Forms.MenuStrip menuStrip2;
        private System.Windows.Forms.ToolStripMenuItem tmnLastWeek;
        private System.Windows.Forms.ToolStripMenuItem tmnLastMonth;
        private System.Windows.Forms.ToolStripMenuItem tmnMonth;
        private System.Windows.Forms.ToolStripMenuItem tmnJan;
        private System.Windows.Forms.ToolStripMenuItem tmnfeb;
        private System.Windows.Forms.ToolStripMenuItem tmnMarch;
        private System.Windows.Forms.ToolStripMenuItem tmnApril;
        private System.Windows.Forms.ToolStripMenuItem mayToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem tmnJune;
        private System.Windows.Forms.ToolStripMenuItem tmnjuly;
        private System.Windows.Forms.ToolStripMenuItem tmnAugust;
        private System.Windows.Forms.ToolStripMenuItem tmnSeptember;
        private System.Windows.Forms.ToolStripMenuItem tmnOctober;
        private System.Windows.Forms.ToolStripMenuItem tmnNovember;
        private System.Windows.Forms.ToolStripMenuItem tmnDecember;
        private System.Windows.Forms.TextBox txtCustSearch;
        private System.Windows.Forms.Button btnHistoryClose;
        private System.Windows.Forms.TableLayoutPanel tblHistory;
        private System.Windows.Forms.DataGridView dgvCustdtls;
        private System.Windows.Forms.DataGridViewTextBoxColumn HistoryCustName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clnHistoryMobNo;
        private System.Windows.Forms.Label lblSucces;
        private System.Windows.Forms.Label lblPending;
        private System.Windows.Forms.TextBox txtMeassageHistory;
        private System.Windows.Forms.TableLayoutPanel tblResent;
        private System.Windows.Forms.Label lblAttachmentHistoryPath;
        private System.Windows.Forms.Button btnShow;
        private System.Windows.Forms.Button btnResend;
        private System.Windows.Forms.Panel pnlCountry;
        private System.Windows.Forms.TextBox txtCountryCode;
        private System.Windows.Forms.TextBox txtMobileNoDigit;
        private System.Windows.Forms.Button btnCountryCodeEnter;
        private System.Windows.Forms.PictureBox picCountryClose;
        private System.Windows.Forms.Panel panelProgress;
        private System.Windows.Forms.ProgressBar progressBar1;
    }
}
