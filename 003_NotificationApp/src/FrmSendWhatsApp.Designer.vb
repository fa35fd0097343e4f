Partial Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtNumber = New System.Windows.Forms.TextBox()
        Me.LblText = New System.Windows.Forms.Label()
        Me.TxtText = New System.Windows.Forms.TextBox()
        Me.BtnSendText = New System.Windows.Forms.Button()
        Me.BtnSendImage = New System.Windows.Forms.Button()
        Me.TxtNumber_Image = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtFile_Image = New System.Windows.Forms.TextBox()
        Me.LblImageFile = New System.Windows.Forms.Label()
        Me.BtnBrowse_Image = New System.Windows.Forms.Button()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TP_SendMessage = New System.Windows.Forms.TabPage()
        Me.PGText = New System.Windows.Forms.ProgressBar()
        Me.ComSendText = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LblTextCounter = New System.Windows.Forms.Label()
        Me.LblTextHint = New System.Windows.Forms.Label()
        Me.LblNoOfChar = New System.Windows.Forms.Label()
        Me.BtnBulkSendText_MobileNo = New System.Windows.Forms.Button()
        Me.BtnBulkSendText = New System.Windows.Forms.Button()
        Me.TP_SendFile = New System.Windows.Forms.TabPage()
        Me.PGFILE = New System.Windows.Forms.ProgressBar()
        Me.ComSendFile = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.LblFileCounter = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnBrowse_FILE = New System.Windows.Forms.Button()
        Me.TxtFile_FILE = New System.Windows.Forms.TextBox()
        Me.TxtNumber_FILE = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BtnBulkSendFile_MobileNo = New System.Windows.Forms.Button()
        Me.BtnSendFILE = New System.Windows.Forms.Button()
        Me.BtnBulkSendFile = New System.Windows.Forms.Button()
        Me.TP_SendFileWithText = New System.Windows.Forms.TabPage()
        Me.PGFileText = New System.Windows.Forms.ProgressBar()
        Me.ComSendFileWithText = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LblFileWithTextCounter = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtFileText = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BtnBrowse_FILEText = New System.Windows.Forms.Button()
        Me.TxtFile_FILEText = New System.Windows.Forms.TextBox()
        Me.TxtNumber_FILEText = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BtnBulkSendFileWithText_MobileNo = New System.Windows.Forms.Button()
        Me.BtnBulkSendFileWithText = New System.Windows.Forms.Button()
        Me.BtnSendFILEText = New System.Windows.Forms.Button()
        Me.TP_BulkSend = New System.Windows.Forms.TabPage()
        Me.TxtBulk_Search = New System.Windows.Forms.TextBox()
        Me.LblBulk_Search = New System.Windows.Forms.Label()
        Me.PnFiles = New System.Windows.Forms.Panel()
        Me.BtnBulkSend_FileColumn_Add = New System.Windows.Forms.Button()
        Me.ComBulkSend_FileColumn = New System.Windows.Forms.ComboBox()
        Me.BtnBulkSend_File_Add = New System.Windows.Forms.Button()
        Me.DGV_BulkSend_File = New System.Windows.Forms.DataGridView()
        Me.ChkDynamicFiles = New System.Windows.Forms.CheckBox()
        Me.LblFiles = New System.Windows.Forms.Label()
        Me.TxtBulkSend_Text = New System.Windows.Forms.TextBox()
        Me.ComTAGForText = New System.Windows.Forms.ComboBox()
        Me.BtnAddTagForText = New System.Windows.Forms.Button()
        Me.PnFooter = New System.Windows.Forms.Panel()
        Me.TxtFooter = New System.Windows.Forms.TextBox()
        Me.LblFooter = New System.Windows.Forms.Label()
        Me.BtnImportGroupContacts = New System.Windows.Forms.Button()
        Me.BtnImportGroups = New System.Windows.Forms.Button()
        Me.PnLocation = New System.Windows.Forms.Panel()
        Me.TxtBulk_Latitude = New System.Windows.Forms.TextBox()
        Me.TxtBulk_Longitude = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TxtBulk_LocationName = New System.Windows.Forms.TextBox()
        Me.LblLatitude = New System.Windows.Forms.Label()
        Me.LblLongitude = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.PnSubType = New System.Windows.Forms.Panel()
        Me.LblSubType = New System.Windows.Forms.Label()
        Me.RbCallToAction = New System.Windows.Forms.RadioButton()
        Me.RbQuickReply_OnlyButton = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblType = New System.Windows.Forms.Label()
        Me.RbList = New System.Windows.Forms.RadioButton()
        Me.RbLocation = New System.Windows.Forms.RadioButton()
        Me.RbQuickReply = New System.Windows.Forms.RadioButton()
        Me.RB_Normal = New System.Windows.Forms.RadioButton()
        Me.PnQuickReply = New System.Windows.Forms.Panel()
        Me.PnURLDetails = New System.Windows.Forms.Panel()
        Me.ComDynamicText_URLText = New System.Windows.Forms.ComboBox()
        Me.ComDynamicText_URL = New System.Windows.Forms.ComboBox()
        Me.ChkDynamicText_URLText = New System.Windows.Forms.CheckBox()
        Me.ChkDynamicText_URL = New System.Windows.Forms.CheckBox()
        Me.LblURLDetails = New System.Windows.Forms.Label()
        Me.LblURLText = New System.Windows.Forms.Label()
        Me.TxtURLText = New System.Windows.Forms.TextBox()
        Me.LblURL = New System.Windows.Forms.Label()
        Me.TxtURL = New System.Windows.Forms.TextBox()
        Me.PnCallDetails = New System.Windows.Forms.Panel()
        Me.ComDynamicText_CallText = New System.Windows.Forms.ComboBox()
        Me.ComDynamicText_CallNo = New System.Windows.Forms.ComboBox()
        Me.ChkDynamicText_CallText = New System.Windows.Forms.CheckBox()
        Me.ChkDynamicText_CallNo = New System.Windows.Forms.CheckBox()
        Me.LblCallText = New System.Windows.Forms.Label()
        Me.LblCallDetails = New System.Windows.Forms.Label()
        Me.TxtCallText = New System.Windows.Forms.TextBox()
        Me.LblCallNo = New System.Windows.Forms.Label()
        Me.TxtCallNo = New System.Windows.Forms.TextBox()
        Me.PnQuickReplyButton = New System.Windows.Forms.Panel()
        Me.ChkDynamicText_Btn3 = New System.Windows.Forms.CheckBox()
        Me.ChkDynamicText_Btn2 = New System.Windows.Forms.CheckBox()
        Me.ChkDynamicText_Btn1 = New System.Windows.Forms.CheckBox()
        Me.ComDynamicText_Btn3 = New System.Windows.Forms.ComboBox()
        Me.ComDynamicText_Btn2 = New System.Windows.Forms.ComboBox()
        Me.ComDynamicText_Btn1 = New System.Windows.Forms.ComboBox()
        Me.TxtButton1 = New System.Windows.Forms.TextBox()
        Me.LblButton3 = New System.Windows.Forms.Label()
        Me.TxtButton3 = New System.Windows.Forms.TextBox()
        Me.LblButton2 = New System.Windows.Forms.Label()
        Me.LblQuickReplyButton = New System.Windows.Forms.Label()
        Me.TxtButton2 = New System.Windows.Forms.TextBox()
        Me.LblButton = New System.Windows.Forms.Label()
        Me.PnList = New System.Windows.Forms.Panel()
        Me.TxtMenuButtonText = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TxtBulk_List_Description = New System.Windows.Forms.TextBox()
        Me.TxtBulk_List_Name = New System.Windows.Forms.TextBox()
        Me.TxtBulk_List_Group = New System.Windows.Forms.TextBox()
        Me.BtnBulk_List_Add = New System.Windows.Forms.Button()
        Me.LblList = New System.Windows.Forms.Label()
        Me.LblDescription = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.DGV_BulkSend_List = New System.Windows.Forms.DataGridView()
        Me.BtnBulkSend_Clear = New System.Windows.Forms.Button()
        Me.ChkSkipRepeat = New System.Windows.Forms.CheckBox()
        Me.TxtCountryCode = New System.Windows.Forms.TextBox()
        Me.LblCountryCode = New System.Windows.Forms.Label()
        Me.ChkBulkSend_CheckAll = New System.Windows.Forms.CheckBox()
        Me.LblBulkSend_Contact_Load_Counter = New System.Windows.Forms.Label()
        Me.BtnImportFromExcel = New System.Windows.Forms.Button()
        Me.BtnImportFromContact = New System.Windows.Forms.Button()
        Me.LblBulkSend_Counter = New System.Windows.Forms.Label()
        Me.DGV_BulkSend = New System.Windows.Forms.DataGridView()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.PG_BulkSend = New System.Windows.Forms.ProgressBar()
        Me.BtnBulkSend = New System.Windows.Forms.Button()
        Me.PnHeader = New System.Windows.Forms.Panel()
        Me.LblHeader = New System.Windows.Forms.Label()
        Me.TxtHeader = New System.Windows.Forms.TextBox()
        Me.TP_Contact = New System.Windows.Forms.TabPage()
        Me.PGContact = New System.Windows.Forms.ProgressBar()
        Me.ComContact = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LblContactNumber = New System.Windows.Forms.Label()
        Me.TxtContactNumber = New System.Windows.Forms.TextBox()
        Me.BtnBulkSendContact_Number = New System.Windows.Forms.Button()
        Me.LblContactCounter = New System.Windows.Forms.Label()
        Me.BtnBulkSendContact = New System.Windows.Forms.Button()
        Me.LblContactName = New System.Windows.Forms.Label()
        Me.TxtContactName = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.BtnSendContact = New System.Windows.Forms.Button()
        Me.TxtNumber_Contact = New System.Windows.Forms.TextBox()
        Me.TP_Location = New System.Windows.Forms.TabPage()
        Me.PGLocation = New System.Windows.Forms.ProgressBar()
        Me.ComLocation = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtLocationURL = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TxtLocationAddress = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtLocationName = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtLongitude = New System.Windows.Forms.TextBox()
        Me.LblLocationCounter = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtLatitude = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TxtNumber_Location = New System.Windows.Forms.TextBox()
        Me.BtnBulkSendLocation_Number = New System.Windows.Forms.Button()
        Me.BtnBulkSendLocation = New System.Windows.Forms.Button()
        Me.BtnSendLocation = New System.Windows.Forms.Button()
        Me.TP_DeliveryReport = New System.Windows.Forms.TabPage()
        Me.PGDeliveryReport = New System.Windows.Forms.ProgressBar()
        Me.BtnCopy_DeliveryReport = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DTP_DeliveryToDate = New System.Windows.Forms.DateTimePicker()
        Me.DTP_DeliveryFromDate = New System.Windows.Forms.DateTimePicker()
        Me.BtnGetDeliveryReport = New System.Windows.Forms.Button()
        Me.DGV_DeliveryReport = New System.Windows.Forms.DataGridView()
        Me.TP_Inbox = New System.Windows.Forms.TabPage()
        Me.PGInbox = New System.Windows.Forms.ProgressBar()
        Me.BtnCopy_ReadInbox = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ChkOnlyNewMesage = New System.Windows.Forms.CheckBox()
        Me.DTP_ToDate = New System.Windows.Forms.DateTimePicker()
        Me.DTP_FromDate = New System.Windows.Forms.DateTimePicker()
        Me.BtnReadInbox = New System.Windows.Forms.Button()
        Me.Dgv_Inbox = New System.Windows.Forms.DataGridView()
        Me.TP_GroupList = New System.Windows.Forms.TabPage()
        Me.TxtGroupSearch = New System.Windows.Forms.TextBox()
        Me.LblSearch = New System.Windows.Forms.Label()
        Me.PGGroupList = New System.Windows.Forms.ProgressBar()
        Me.BtnCopySelectedGroupId = New System.Windows.Forms.Button()
        Me.BtnCopyAllGroupId = New System.Windows.Forms.Button()
        Me.BtnLoadGroupList = New System.Windows.Forms.Button()
        Me.DGV_GroupList = New System.Windows.Forms.DataGridView()
        Me.TP_QRCode = New System.Windows.Forms.TabPage()
        Me.BtnLogout = New System.Windows.Forms.Button()
        Me.BtnGetQRCode = New System.Windows.Forms.Button()
        Me.LblQRCode_Status = New System.Windows.Forms.Label()
        Me.PB_QRCode = New System.Windows.Forms.PictureBox()
        Me.TP_Image = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PGImage = New System.Windows.Forms.ProgressBar()
        Me.TP_PDF = New System.Windows.Forms.TabPage()
        Me.TxtNumber_PDF = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PGPDF = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnBrowse_PDF = New System.Windows.Forms.Button()
        Me.BtnSendPDF = New System.Windows.Forms.Button()
        Me.TxtFile_PDF = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TP_Excel = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PGExcel = New System.Windows.Forms.ProgressBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnBrowse_Excel = New System.Windows.Forms.Button()
        Me.BtnSendExcel = New System.Windows.Forms.Button()
        Me.TxtFile_Excel = New System.Windows.Forms.TextBox()
        Me.TxtNumber_Excel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TP_Settings = New System.Windows.Forms.TabPage()
        Me.LblGetBalance = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LblBalanceCount = New System.Windows.Forms.Label()
        Me.BtnLoadBalance = New System.Windows.Forms.Button()
        Me.BtnUpdateWebhookURL = New System.Windows.Forms.Button()
        Me.TxtWebhookURL = New System.Windows.Forms.TextBox()
        Me.BtnLoadWebhookURL = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.BtnCancelQueue = New System.Windows.Forms.Button()
        Me.LblQueueCount = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.BtnGetQueueCount = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BGText = New System.ComponentModel.BackgroundWorker()
        Me.BGImage = New System.ComponentModel.BackgroundWorker()
        Me.BGPDF = New System.ComponentModel.BackgroundWorker()
        Me.BGExcel = New System.ComponentModel.BackgroundWorker()
        Me.BtnMenu_Logout = New System.Windows.Forms.Button()
        Me.BGFILE = New System.ComponentModel.BackgroundWorker()
        Me.BGFileText = New System.ComponentModel.BackgroundWorker()
        Me.TM_QRCode = New System.Windows.Forms.Timer(Me.components)
        Me.BGContact = New System.ComponentModel.BackgroundWorker()
        Me.BGLocation = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblLoading = New System.Windows.Forms.Label()
        Me.TabControl.SuspendLayout()
        Me.TP_SendMessage.SuspendLayout()
        Me.TP_SendFile.SuspendLayout()
        Me.TP_SendFileWithText.SuspendLayout()
        Me.TP_BulkSend.SuspendLayout()
        Me.PnFiles.SuspendLayout()
        CType(Me.DGV_BulkSend_File, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnFooter.SuspendLayout()
        Me.PnLocation.SuspendLayout()
        Me.PnSubType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PnQuickReply.SuspendLayout()
        Me.PnURLDetails.SuspendLayout()
        Me.PnCallDetails.SuspendLayout()
        Me.PnQuickReplyButton.SuspendLayout()
        Me.PnList.SuspendLayout()
        CType(Me.DGV_BulkSend_List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_BulkSend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnHeader.SuspendLayout()
        Me.TP_Contact.SuspendLayout()
        Me.TP_Location.SuspendLayout()
        Me.TP_DeliveryReport.SuspendLayout()
        CType(Me.DGV_DeliveryReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_Inbox.SuspendLayout()
        CType(Me.Dgv_Inbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_GroupList.SuspendLayout()
        CType(Me.DGV_GroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_QRCode.SuspendLayout()
        CType(Me.PB_QRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_Image.SuspendLayout()
        Me.TP_PDF.SuspendLayout()
        Me.TP_Excel.SuspendLayout()
        Me.TP_Settings.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(148, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Number"
        '
        'TxtNumber
        '
        Me.TxtNumber.Location = New System.Drawing.Point(206, 65)
        Me.TxtNumber.Name = "TxtNumber"
        Me.TxtNumber.Size = New System.Drawing.Size(230, 23)
        Me.TxtNumber.TabIndex = 3
        '
        'LblText
        '
        Me.LblText.AutoSize = True
        Me.LblText.Location = New System.Drawing.Point(148, 94)
        Me.LblText.Name = "LblText"
        Me.LblText.Size = New System.Drawing.Size(30, 15)
        Me.LblText.TabIndex = 5
        Me.LblText.Text = "Text"
        '
        'TxtText
        '
        Me.TxtText.Location = New System.Drawing.Point(206, 94)
        Me.TxtText.Multiline = True
        Me.TxtText.Name = "TxtText"
        Me.TxtText.Size = New System.Drawing.Size(423, 124)
        Me.TxtText.TabIndex = 6
        '
        'BtnSendText
        '
        Me.BtnSendText.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendText.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnSendText.ForeColor = System.Drawing.Color.Black
        Me.BtnSendText.Location = New System.Drawing.Point(206, 224)
        Me.BtnSendText.Name = "BtnSendText"
        Me.BtnSendText.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendText.TabIndex = 8
        Me.BtnSendText.Text = "Send Text"
        Me.BtnSendText.UseVisualStyleBackColor = False
        '
        'BtnSendImage
        '
        Me.BtnSendImage.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendImage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendImage.Font = New System.Drawing.Font("Cambria", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSendImage.ForeColor = System.Drawing.Color.Black
        Me.BtnSendImage.Location = New System.Drawing.Point(86, 114)
        Me.BtnSendImage.Name = "BtnSendImage"
        Me.BtnSendImage.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendImage.TabIndex = 10
        Me.BtnSendImage.Text = "Send Image"
        Me.BtnSendImage.UseVisualStyleBackColor = False
        '
        'TxtNumber_Image
        '
        Me.TxtNumber_Image.Location = New System.Drawing.Point(144, 56)
        Me.TxtNumber_Image.Name = "TxtNumber_Image"
        Me.TxtNumber_Image.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_Image.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(86, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Number"
        '
        'TxtFile_Image
        '
        Me.TxtFile_Image.Location = New System.Drawing.Point(144, 85)
        Me.TxtFile_Image.Name = "TxtFile_Image"
        Me.TxtFile_Image.Size = New System.Drawing.Size(256, 23)
        Me.TxtFile_Image.TabIndex = 14
        '
        'LblImageFile
        '
        Me.LblImageFile.AutoSize = True
        Me.LblImageFile.Location = New System.Drawing.Point(86, 88)
        Me.LblImageFile.Name = "LblImageFile"
        Me.LblImageFile.Size = New System.Drawing.Size(28, 15)
        Me.LblImageFile.TabIndex = 13
        Me.LblImageFile.Text = "File"
        '
        'BtnBrowse_Image
        '
        Me.BtnBrowse_Image.BackColor = System.Drawing.Color.White
        Me.BtnBrowse_Image.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse_Image.Location = New System.Drawing.Point(406, 85)
        Me.BtnBrowse_Image.Name = "BtnBrowse_Image"
        Me.BtnBrowse_Image.Size = New System.Drawing.Size(28, 23)
        Me.BtnBrowse_Image.TabIndex = 15
        Me.BtnBrowse_Image.Text = "..."
        Me.BtnBrowse_Image.UseVisualStyleBackColor = False
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TP_SendMessage)
        Me.TabControl.Controls.Add(Me.TP_SendFile)
        Me.TabControl.Controls.Add(Me.TP_SendFileWithText)
        Me.TabControl.Controls.Add(Me.TP_BulkSend)
        Me.TabControl.Controls.Add(Me.TP_Contact)
        Me.TabControl.Controls.Add(Me.TP_Location)
        Me.TabControl.Controls.Add(Me.TP_DeliveryReport)
        Me.TabControl.Controls.Add(Me.TP_Inbox)
        Me.TabControl.Controls.Add(Me.TP_GroupList)
        Me.TabControl.Controls.Add(Me.TP_QRCode)
        Me.TabControl.Controls.Add(Me.TP_Image)
        Me.TabControl.Controls.Add(Me.TP_PDF)
        Me.TabControl.Controls.Add(Me.TP_Excel)
        Me.TabControl.Controls.Add(Me.TP_Settings)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(1112, 469)
        Me.TabControl.TabIndex = 16
        '
        'TP_SendMessage
        '
        Me.TP_SendMessage.BackColor = System.Drawing.Color.White
        Me.TP_SendMessage.Controls.Add(Me.PGText)
        Me.TP_SendMessage.Controls.Add(Me.ComSendText)
        Me.TP_SendMessage.Controls.Add(Me.Label24)
        Me.TP_SendMessage.Controls.Add(Me.LblTextCounter)
        Me.TP_SendMessage.Controls.Add(Me.LblTextHint)
        Me.TP_SendMessage.Controls.Add(Me.LblNoOfChar)
        Me.TP_SendMessage.Controls.Add(Me.Label1)
        Me.TP_SendMessage.Controls.Add(Me.LblText)
        Me.TP_SendMessage.Controls.Add(Me.TxtText)
        Me.TP_SendMessage.Controls.Add(Me.TxtNumber)
        Me.TP_SendMessage.Controls.Add(Me.BtnSendText)
        Me.TP_SendMessage.Controls.Add(Me.BtnBulkSendText_MobileNo)
        Me.TP_SendMessage.Controls.Add(Me.BtnBulkSendText)
        Me.TP_SendMessage.Location = New System.Drawing.Point(4, 24)
        Me.TP_SendMessage.Name = "TP_SendMessage"
        Me.TP_SendMessage.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_SendMessage.Size = New System.Drawing.Size(1104, 441)
        Me.TP_SendMessage.TabIndex = 0
        Me.TP_SendMessage.Text = "Send Message"
        Me.TP_SendMessage.UseVisualStyleBackColor = True
        '
        'PGText
        '
        Me.PGText.Location = New System.Drawing.Point(206, 224)
        Me.PGText.MarqueeAnimationSpeed = 10
        Me.PGText.Name = "PGText"
        Me.PGText.Size = New System.Drawing.Size(348, 35)
        Me.PGText.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGText.TabIndex = 11
        Me.PGText.Visible = False
        '
        'ComSendText
        '
        Me.ComSendText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComSendText.FormattingEnabled = True
        Me.ComSendText.Items.AddRange(New Object() {"Single Send", "Bulk Send From File", "Bulk Send Common Msg"})
        Me.ComSendText.Location = New System.Drawing.Point(206, 33)
        Me.ComSendText.Name = "ComSendText"
        Me.ComSendText.Size = New System.Drawing.Size(230, 23)
        Me.ComSendText.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(149, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 15)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Type"
        '
        'LblTextCounter
        '
        Me.LblTextCounter.AutoSize = True
        Me.LblTextCounter.Location = New System.Drawing.Point(560, 244)
        Me.LblTextCounter.Name = "LblTextCounter"
        Me.LblTextCounter.Size = New System.Drawing.Size(27, 15)
        Me.LblTextCounter.TabIndex = 12
        Me.LblTextCounter.Text = "0/0"
        Me.LblTextCounter.Visible = False
        '
        'LblTextHint
        '
        Me.LblTextHint.AutoSize = True
        Me.LblTextHint.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTextHint.ForeColor = System.Drawing.Color.Black
        Me.LblTextHint.Location = New System.Drawing.Point(437, 72)
        Me.LblTextHint.Name = "LblTextHint"
        Me.LblTextHint.Size = New System.Drawing.Size(107, 12)
        Me.LblTextHint.TabIndex = 4
        Me.LblTextHint.Text = "ie. 919876543210"
        '
        'LblNoOfChar
        '
        Me.LblNoOfChar.AutoSize = True
        Me.LblNoOfChar.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNoOfChar.Location = New System.Drawing.Point(178, 200)
        Me.LblNoOfChar.Name = "LblNoOfChar"
        Me.LblNoOfChar.Size = New System.Drawing.Size(22, 15)
        Me.LblNoOfChar.TabIndex = 7
        Me.LblNoOfChar.Text = "(0)"
        '
        'BtnBulkSendText_MobileNo
        '
        Me.BtnBulkSendText_MobileNo.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendText_MobileNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendText_MobileNo.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendText_MobileNo.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendText_MobileNo.Location = New System.Drawing.Point(206, 224)
        Me.BtnBulkSendText_MobileNo.Name = "BtnBulkSendText_MobileNo"
        Me.BtnBulkSendText_MobileNo.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendText_MobileNo.TabIndex = 9
        Me.BtnBulkSendText_MobileNo.Text = "Bulk Send (Upload MobileNo From <csv>)"
        Me.BtnBulkSendText_MobileNo.UseVisualStyleBackColor = False
        '
        'BtnBulkSendText
        '
        Me.BtnBulkSendText.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendText.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendText.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendText.Location = New System.Drawing.Point(206, 224)
        Me.BtnBulkSendText.Name = "BtnBulkSendText"
        Me.BtnBulkSendText.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendText.TabIndex = 10
        Me.BtnBulkSendText.Text = "Bulk Send Text From <csv> File"
        Me.BtnBulkSendText.UseVisualStyleBackColor = False
        '
        'TP_SendFile
        '
        Me.TP_SendFile.BackColor = System.Drawing.Color.White
        Me.TP_SendFile.Controls.Add(Me.PGFILE)
        Me.TP_SendFile.Controls.Add(Me.ComSendFile)
        Me.TP_SendFile.Controls.Add(Me.Label30)
        Me.TP_SendFile.Controls.Add(Me.LblFileCounter)
        Me.TP_SendFile.Controls.Add(Me.Label12)
        Me.TP_SendFile.Controls.Add(Me.Label13)
        Me.TP_SendFile.Controls.Add(Me.BtnBrowse_FILE)
        Me.TP_SendFile.Controls.Add(Me.TxtFile_FILE)
        Me.TP_SendFile.Controls.Add(Me.TxtNumber_FILE)
        Me.TP_SendFile.Controls.Add(Me.Label14)
        Me.TP_SendFile.Controls.Add(Me.BtnBulkSendFile_MobileNo)
        Me.TP_SendFile.Controls.Add(Me.BtnSendFILE)
        Me.TP_SendFile.Controls.Add(Me.BtnBulkSendFile)
        Me.TP_SendFile.Location = New System.Drawing.Point(4, 24)
        Me.TP_SendFile.Name = "TP_SendFile"
        Me.TP_SendFile.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_SendFile.Size = New System.Drawing.Size(1104, 441)
        Me.TP_SendFile.TabIndex = 6
        Me.TP_SendFile.Text = "Send File"
        Me.TP_SendFile.UseVisualStyleBackColor = True
        '
        'PGFILE
        '
        Me.PGFILE.Location = New System.Drawing.Point(207, 177)
        Me.PGFILE.MarqueeAnimationSpeed = 10
        Me.PGFILE.Name = "PGFILE"
        Me.PGFILE.Size = New System.Drawing.Size(348, 35)
        Me.PGFILE.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGFILE.TabIndex = 11
        Me.PGFILE.Visible = False
        '
        'ComSendFile
        '
        Me.ComSendFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComSendFile.FormattingEnabled = True
        Me.ComSendFile.Items.AddRange(New Object() {"Single Send", "Bulk Send From File", "Bulk Send Common Msg"})
        Me.ComSendFile.Location = New System.Drawing.Point(265, 72)
        Me.ComSendFile.Name = "ComSendFile"
        Me.ComSendFile.Size = New System.Drawing.Size(230, 23)
        Me.ComSendFile.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(208, 75)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(35, 15)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Type"
        '
        'LblFileCounter
        '
        Me.LblFileCounter.AutoSize = True
        Me.LblFileCounter.Location = New System.Drawing.Point(561, 195)
        Me.LblFileCounter.Name = "LblFileCounter"
        Me.LblFileCounter.Size = New System.Drawing.Size(27, 15)
        Me.LblFileCounter.TabIndex = 12
        Me.LblFileCounter.Text = "0/0"
        Me.LblFileCounter.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(428, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 12)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "ie. 919876543210"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(207, 111)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 15)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Number"
        '
        'BtnBrowse_FILE
        '
        Me.BtnBrowse_FILE.BackColor = System.Drawing.Color.White
        Me.BtnBrowse_FILE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse_FILE.Location = New System.Drawing.Point(527, 144)
        Me.BtnBrowse_FILE.Name = "BtnBrowse_FILE"
        Me.BtnBrowse_FILE.Size = New System.Drawing.Size(28, 23)
        Me.BtnBrowse_FILE.TabIndex = 7
        Me.BtnBrowse_FILE.Text = "..."
        Me.BtnBrowse_FILE.UseVisualStyleBackColor = False
        '
        'TxtFile_FILE
        '
        Me.TxtFile_FILE.Location = New System.Drawing.Point(265, 144)
        Me.TxtFile_FILE.Name = "TxtFile_FILE"
        Me.TxtFile_FILE.Size = New System.Drawing.Size(256, 23)
        Me.TxtFile_FILE.TabIndex = 6
        '
        'TxtNumber_FILE
        '
        Me.TxtNumber_FILE.Location = New System.Drawing.Point(265, 108)
        Me.TxtNumber_FILE.Name = "TxtNumber_FILE"
        Me.TxtNumber_FILE.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_FILE.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(207, 147)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(28, 15)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "File"
        '
        'BtnBulkSendFile_MobileNo
        '
        Me.BtnBulkSendFile_MobileNo.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendFile_MobileNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendFile_MobileNo.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendFile_MobileNo.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendFile_MobileNo.Location = New System.Drawing.Point(207, 177)
        Me.BtnBulkSendFile_MobileNo.Name = "BtnBulkSendFile_MobileNo"
        Me.BtnBulkSendFile_MobileNo.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendFile_MobileNo.TabIndex = 10
        Me.BtnBulkSendFile_MobileNo.Text = "Bulk Send (Upload MobileNo From <csv>)"
        Me.BtnBulkSendFile_MobileNo.UseVisualStyleBackColor = False
        '
        'BtnSendFILE
        '
        Me.BtnSendFILE.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendFILE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendFILE.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnSendFILE.ForeColor = System.Drawing.Color.Black
        Me.BtnSendFILE.Location = New System.Drawing.Point(207, 177)
        Me.BtnSendFILE.Name = "BtnSendFILE"
        Me.BtnSendFILE.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendFILE.TabIndex = 8
        Me.BtnSendFILE.Text = "Send FILE"
        Me.BtnSendFILE.UseVisualStyleBackColor = False
        '
        'BtnBulkSendFile
        '
        Me.BtnBulkSendFile.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendFile.Font = New System.Drawing.Font("Cambria", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBulkSendFile.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendFile.Location = New System.Drawing.Point(207, 177)
        Me.BtnBulkSendFile.Name = "BtnBulkSendFile"
        Me.BtnBulkSendFile.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendFile.TabIndex = 9
        Me.BtnBulkSendFile.Text = "Bulk Send File From <csv> File"
        Me.BtnBulkSendFile.UseVisualStyleBackColor = False
        '
        'TP_SendFileWithText
        '
        Me.TP_SendFileWithText.BackColor = System.Drawing.Color.White
        Me.TP_SendFileWithText.Controls.Add(Me.PGFileText)
        Me.TP_SendFileWithText.Controls.Add(Me.ComSendFileWithText)
        Me.TP_SendFileWithText.Controls.Add(Me.Label31)
        Me.TP_SendFileWithText.Controls.Add(Me.LblFileWithTextCounter)
        Me.TP_SendFileWithText.Controls.Add(Me.Label18)
        Me.TP_SendFileWithText.Controls.Add(Me.TxtFileText)
        Me.TP_SendFileWithText.Controls.Add(Me.Label15)
        Me.TP_SendFileWithText.Controls.Add(Me.Label16)
        Me.TP_SendFileWithText.Controls.Add(Me.BtnBrowse_FILEText)
        Me.TP_SendFileWithText.Controls.Add(Me.TxtFile_FILEText)
        Me.TP_SendFileWithText.Controls.Add(Me.TxtNumber_FILEText)
        Me.TP_SendFileWithText.Controls.Add(Me.Label17)
        Me.TP_SendFileWithText.Controls.Add(Me.BtnBulkSendFileWithText_MobileNo)
        Me.TP_SendFileWithText.Controls.Add(Me.BtnBulkSendFileWithText)
        Me.TP_SendFileWithText.Controls.Add(Me.BtnSendFILEText)
        Me.TP_SendFileWithText.Location = New System.Drawing.Point(4, 24)
        Me.TP_SendFileWithText.Name = "TP_SendFileWithText"
        Me.TP_SendFileWithText.Size = New System.Drawing.Size(1104, 441)
        Me.TP_SendFileWithText.TabIndex = 7
        Me.TP_SendFileWithText.Text = "SendFileWithText"
        Me.TP_SendFileWithText.UseVisualStyleBackColor = True
        '
        'PGFileText
        '
        Me.PGFileText.Location = New System.Drawing.Point(184, 200)
        Me.PGFileText.MarqueeAnimationSpeed = 10
        Me.PGFileText.Name = "PGFileText"
        Me.PGFileText.Size = New System.Drawing.Size(348, 35)
        Me.PGFileText.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGFileText.TabIndex = 13
        Me.PGFileText.Visible = False
        '
        'ComSendFileWithText
        '
        Me.ComSendFileWithText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComSendFileWithText.FormattingEnabled = True
        Me.ComSendFileWithText.Items.AddRange(New Object() {"Single Send", "Bulk Send From File", "Bulk Send Common Msg"})
        Me.ComSendFileWithText.Location = New System.Drawing.Point(242, 39)
        Me.ComSendFileWithText.Name = "ComSendFileWithText"
        Me.ComSendFileWithText.Size = New System.Drawing.Size(230, 23)
        Me.ComSendFileWithText.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(185, 42)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 15)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Type"
        '
        'LblFileWithTextCounter
        '
        Me.LblFileWithTextCounter.AutoSize = True
        Me.LblFileWithTextCounter.Location = New System.Drawing.Point(538, 220)
        Me.LblFileWithTextCounter.Name = "LblFileWithTextCounter"
        Me.LblFileWithTextCounter.Size = New System.Drawing.Size(27, 15)
        Me.LblFileWithTextCounter.TabIndex = 14
        Me.LblFileWithTextCounter.Text = "0/0"
        Me.LblFileWithTextCounter.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(184, 97)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 15)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Text"
        '
        'TxtFileText
        '
        Me.TxtFileText.Location = New System.Drawing.Point(242, 97)
        Me.TxtFileText.Multiline = True
        Me.TxtFileText.Name = "TxtFileText"
        Me.TxtFileText.Size = New System.Drawing.Size(290, 68)
        Me.TxtFileText.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(405, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(107, 12)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "ie. 919876543210"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(184, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 15)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Number"
        '
        'BtnBrowse_FILEText
        '
        Me.BtnBrowse_FILEText.BackColor = System.Drawing.Color.White
        Me.BtnBrowse_FILEText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse_FILEText.Location = New System.Drawing.Point(504, 171)
        Me.BtnBrowse_FILEText.Name = "BtnBrowse_FILEText"
        Me.BtnBrowse_FILEText.Size = New System.Drawing.Size(28, 23)
        Me.BtnBrowse_FILEText.TabIndex = 9
        Me.BtnBrowse_FILEText.Text = "..."
        Me.BtnBrowse_FILEText.UseVisualStyleBackColor = False
        '
        'TxtFile_FILEText
        '
        Me.TxtFile_FILEText.Location = New System.Drawing.Point(242, 171)
        Me.TxtFile_FILEText.Name = "TxtFile_FILEText"
        Me.TxtFile_FILEText.Size = New System.Drawing.Size(256, 23)
        Me.TxtFile_FILEText.TabIndex = 8
        '
        'TxtNumber_FILEText
        '
        Me.TxtNumber_FILEText.Location = New System.Drawing.Point(242, 68)
        Me.TxtNumber_FILEText.Name = "TxtNumber_FILEText"
        Me.TxtNumber_FILEText.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_FILEText.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(184, 174)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(28, 15)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "File"
        '
        'BtnBulkSendFileWithText_MobileNo
        '
        Me.BtnBulkSendFileWithText_MobileNo.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendFileWithText_MobileNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendFileWithText_MobileNo.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendFileWithText_MobileNo.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendFileWithText_MobileNo.Location = New System.Drawing.Point(184, 200)
        Me.BtnBulkSendFileWithText_MobileNo.Name = "BtnBulkSendFileWithText_MobileNo"
        Me.BtnBulkSendFileWithText_MobileNo.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendFileWithText_MobileNo.TabIndex = 12
        Me.BtnBulkSendFileWithText_MobileNo.Text = "Bulk Send (Upload MobileNo From <csv>)"
        Me.BtnBulkSendFileWithText_MobileNo.UseVisualStyleBackColor = False
        '
        'BtnBulkSendFileWithText
        '
        Me.BtnBulkSendFileWithText.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendFileWithText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendFileWithText.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendFileWithText.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendFileWithText.Location = New System.Drawing.Point(184, 200)
        Me.BtnBulkSendFileWithText.Name = "BtnBulkSendFileWithText"
        Me.BtnBulkSendFileWithText.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendFileWithText.TabIndex = 11
        Me.BtnBulkSendFileWithText.Text = "Bulk Send File+Text From <csv> File"
        Me.BtnBulkSendFileWithText.UseVisualStyleBackColor = False
        '
        'BtnSendFILEText
        '
        Me.BtnSendFILEText.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendFILEText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendFILEText.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnSendFILEText.ForeColor = System.Drawing.Color.Black
        Me.BtnSendFILEText.Location = New System.Drawing.Point(184, 200)
        Me.BtnSendFILEText.Name = "BtnSendFILEText"
        Me.BtnSendFILEText.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendFILEText.TabIndex = 10
        Me.BtnSendFILEText.Text = "Send File With Text"
        Me.BtnSendFILEText.UseVisualStyleBackColor = False
        '
        'TP_BulkSend
        '
        Me.TP_BulkSend.Controls.Add(Me.TxtBulk_Search)
        Me.TP_BulkSend.Controls.Add(Me.LblBulk_Search)
        Me.TP_BulkSend.Controls.Add(Me.PnFiles)
        Me.TP_BulkSend.Controls.Add(Me.TxtBulkSend_Text)
        Me.TP_BulkSend.Controls.Add(Me.ComTAGForText)
        Me.TP_BulkSend.Controls.Add(Me.BtnAddTagForText)
        Me.TP_BulkSend.Controls.Add(Me.PnFooter)
        Me.TP_BulkSend.Controls.Add(Me.BtnImportGroupContacts)
        Me.TP_BulkSend.Controls.Add(Me.BtnImportGroups)
        Me.TP_BulkSend.Controls.Add(Me.PnLocation)
        Me.TP_BulkSend.Controls.Add(Me.PnSubType)
        Me.TP_BulkSend.Controls.Add(Me.Panel1)
        Me.TP_BulkSend.Controls.Add(Me.PnQuickReply)
        Me.TP_BulkSend.Controls.Add(Me.BtnBulkSend_Clear)
        Me.TP_BulkSend.Controls.Add(Me.ChkSkipRepeat)
        Me.TP_BulkSend.Controls.Add(Me.TxtCountryCode)
        Me.TP_BulkSend.Controls.Add(Me.LblCountryCode)
        Me.TP_BulkSend.Controls.Add(Me.ChkBulkSend_CheckAll)
        Me.TP_BulkSend.Controls.Add(Me.LblBulkSend_Contact_Load_Counter)
        Me.TP_BulkSend.Controls.Add(Me.BtnImportFromExcel)
        Me.TP_BulkSend.Controls.Add(Me.BtnImportFromContact)
        Me.TP_BulkSend.Controls.Add(Me.LblBulkSend_Counter)
        Me.TP_BulkSend.Controls.Add(Me.DGV_BulkSend)
        Me.TP_BulkSend.Controls.Add(Me.Label34)
        Me.TP_BulkSend.Controls.Add(Me.PG_BulkSend)
        Me.TP_BulkSend.Controls.Add(Me.BtnBulkSend)
        Me.TP_BulkSend.Controls.Add(Me.PnHeader)
        Me.TP_BulkSend.Location = New System.Drawing.Point(4, 24)
        Me.TP_BulkSend.Name = "TP_BulkSend"
        Me.TP_BulkSend.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_BulkSend.Size = New System.Drawing.Size(1104, 441)
        Me.TP_BulkSend.TabIndex = 12
        Me.TP_BulkSend.Text = "Bulk Send"
        Me.TP_BulkSend.UseVisualStyleBackColor = True
        '
        'TxtBulk_Search
        '
        Me.TxtBulk_Search.Location = New System.Drawing.Point(57, 66)
        Me.TxtBulk_Search.MaxLength = 20
        Me.TxtBulk_Search.Name = "TxtBulk_Search"
        Me.TxtBulk_Search.Size = New System.Drawing.Size(315, 23)
        Me.TxtBulk_Search.TabIndex = 64
        '
        'LblBulk_Search
        '
        Me.LblBulk_Search.AutoSize = True
        Me.LblBulk_Search.Location = New System.Drawing.Point(8, 69)
        Me.LblBulk_Search.Name = "LblBulk_Search"
        Me.LblBulk_Search.Size = New System.Drawing.Size(43, 15)
        Me.LblBulk_Search.TabIndex = 63
        Me.LblBulk_Search.Text = "Search"
        '
        'PnFiles
        '
        Me.PnFiles.Controls.Add(Me.BtnBulkSend_FileColumn_Add)
        Me.PnFiles.Controls.Add(Me.ComBulkSend_FileColumn)
        Me.PnFiles.Controls.Add(Me.BtnBulkSend_File_Add)
        Me.PnFiles.Controls.Add(Me.DGV_BulkSend_File)
        Me.PnFiles.Controls.Add(Me.ChkDynamicFiles)
        Me.PnFiles.Controls.Add(Me.LblFiles)
        Me.PnFiles.Location = New System.Drawing.Point(377, 173)
        Me.PnFiles.Name = "PnFiles"
        Me.PnFiles.Size = New System.Drawing.Size(371, 118)
        Me.PnFiles.TabIndex = 37
        '
        'BtnBulkSend_FileColumn_Add
        '
        Me.BtnBulkSend_FileColumn_Add.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSend_FileColumn_Add.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSend_FileColumn_Add.Font = New System.Drawing.Font("Calibri", 8.0!)
        Me.BtnBulkSend_FileColumn_Add.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSend_FileColumn_Add.Location = New System.Drawing.Point(297, 2)
        Me.BtnBulkSend_FileColumn_Add.Name = "BtnBulkSend_FileColumn_Add"
        Me.BtnBulkSend_FileColumn_Add.Size = New System.Drawing.Size(71, 20)
        Me.BtnBulkSend_FileColumn_Add.TabIndex = 27
        Me.BtnBulkSend_FileColumn_Add.Text = "Add Column"
        Me.ToolTip1.SetToolTip(Me.BtnBulkSend_FileColumn_Add, "Add Column")
        Me.BtnBulkSend_FileColumn_Add.UseVisualStyleBackColor = False
        Me.BtnBulkSend_FileColumn_Add.Visible = False
        '
        'ComBulkSend_FileColumn
        '
        Me.ComBulkSend_FileColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComBulkSend_FileColumn.FormattingEnabled = True
        Me.ComBulkSend_FileColumn.Location = New System.Drawing.Point(175, 0)
        Me.ComBulkSend_FileColumn.Name = "ComBulkSend_FileColumn"
        Me.ComBulkSend_FileColumn.Size = New System.Drawing.Size(111, 23)
        Me.ComBulkSend_FileColumn.TabIndex = 26
        Me.ComBulkSend_FileColumn.Visible = False
        '
        'BtnBulkSend_File_Add
        '
        Me.BtnBulkSend_File_Add.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSend_File_Add.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSend_File_Add.Font = New System.Drawing.Font("Calibri", 8.0!)
        Me.BtnBulkSend_File_Add.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSend_File_Add.Location = New System.Drawing.Point(155, 2)
        Me.BtnBulkSend_File_Add.Name = "BtnBulkSend_File_Add"
        Me.BtnBulkSend_File_Add.Size = New System.Drawing.Size(213, 20)
        Me.BtnBulkSend_File_Add.TabIndex = 20
        Me.BtnBulkSend_File_Add.Text = "Add Files"
        Me.ToolTip1.SetToolTip(Me.BtnBulkSend_File_Add, "Add Files To Send")
        Me.BtnBulkSend_File_Add.UseVisualStyleBackColor = False
        '
        'DGV_BulkSend_File
        '
        Me.DGV_BulkSend_File.AllowUserToAddRows = False
        Me.DGV_BulkSend_File.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_BulkSend_File.Location = New System.Drawing.Point(46, 23)
        Me.DGV_BulkSend_File.Name = "DGV_BulkSend_File"
        Me.DGV_BulkSend_File.ReadOnly = True
        Me.DGV_BulkSend_File.RowHeadersVisible = False
        Me.DGV_BulkSend_File.Size = New System.Drawing.Size(322, 88)
        Me.DGV_BulkSend_File.TabIndex = 19
        '
        'ChkDynamicFiles
        '
        Me.ChkDynamicFiles.AutoSize = True
        Me.ChkDynamicFiles.Location = New System.Drawing.Point(46, 3)
        Me.ChkDynamicFiles.Name = "ChkDynamicFiles"
        Me.ChkDynamicFiles.Size = New System.Drawing.Size(112, 19)
        Me.ChkDynamicFiles.TabIndex = 25
        Me.ChkDynamicFiles.Text = "File From Excel"
        Me.ToolTip1.SetToolTip(Me.ChkDynamicFiles, "Exclude Repeat MobileNos")
        Me.ChkDynamicFiles.UseVisualStyleBackColor = True
        '
        'LblFiles
        '
        Me.LblFiles.AutoSize = True
        Me.LblFiles.Location = New System.Drawing.Point(4, 5)
        Me.LblFiles.Name = "LblFiles"
        Me.LblFiles.Size = New System.Drawing.Size(43, 15)
        Me.LblFiles.TabIndex = 9
        Me.LblFiles.Text = "Files *"
        '
        'TxtBulkSend_Text
        '
        Me.TxtBulkSend_Text.Location = New System.Drawing.Point(430, 37)
        Me.TxtBulkSend_Text.Multiline = True
        Me.TxtBulkSend_Text.Name = "TxtBulkSend_Text"
        Me.TxtBulkSend_Text.Size = New System.Drawing.Size(315, 132)
        Me.TxtBulkSend_Text.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TxtBulkSend_Text, "Message To Send" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You Can Also Add Para Tag, It Will Replace It From Excel Column.")
        '
        'ComTAGForText
        '
        Me.ComTAGForText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComTAGForText.DropDownWidth = 100
        Me.ComTAGForText.FormattingEnabled = True
        Me.ComTAGForText.Location = New System.Drawing.Point(377, 88)
        Me.ComTAGForText.Name = "ComTAGForText"
        Me.ComTAGForText.Size = New System.Drawing.Size(54, 23)
        Me.ComTAGForText.TabIndex = 62
        '
        'BtnAddTagForText
        '
        Me.BtnAddTagForText.Location = New System.Drawing.Point(377, 114)
        Me.BtnAddTagForText.Name = "BtnAddTagForText"
        Me.BtnAddTagForText.Size = New System.Drawing.Size(54, 42)
        Me.BtnAddTagForText.TabIndex = 61
        Me.BtnAddTagForText.Text = "Add" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TAG"
        Me.BtnAddTagForText.UseVisualStyleBackColor = True
        '
        'PnFooter
        '
        Me.PnFooter.Controls.Add(Me.TxtFooter)
        Me.PnFooter.Controls.Add(Me.LblFooter)
        Me.PnFooter.Location = New System.Drawing.Point(377, 295)
        Me.PnFooter.Name = "PnFooter"
        Me.PnFooter.Size = New System.Drawing.Size(374, 100)
        Me.PnFooter.TabIndex = 41
        Me.PnFooter.Visible = False
        '
        'TxtFooter
        '
        Me.TxtFooter.Location = New System.Drawing.Point(53, 2)
        Me.TxtFooter.MaxLength = 60
        Me.TxtFooter.Multiline = True
        Me.TxtFooter.Name = "TxtFooter"
        Me.TxtFooter.Size = New System.Drawing.Size(315, 87)
        Me.TxtFooter.TabIndex = 34
        '
        'LblFooter
        '
        Me.LblFooter.AutoSize = True
        Me.LblFooter.Location = New System.Drawing.Point(12, 5)
        Me.LblFooter.Name = "LblFooter"
        Me.LblFooter.Size = New System.Drawing.Size(42, 15)
        Me.LblFooter.TabIndex = 35
        Me.LblFooter.Text = "Footer"
        '
        'BtnImportGroupContacts
        '
        Me.BtnImportGroupContacts.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnImportGroupContacts.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnImportGroupContacts.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.BtnImportGroupContacts.ForeColor = System.Drawing.Color.Black
        Me.BtnImportGroupContacts.Location = New System.Drawing.Point(142, 35)
        Me.BtnImportGroupContacts.Name = "BtnImportGroupContacts"
        Me.BtnImportGroupContacts.Size = New System.Drawing.Size(137, 25)
        Me.BtnImportGroupContacts.TabIndex = 40
        Me.BtnImportGroupContacts.Text = "Import Group Contacts"
        Me.ToolTip1.SetToolTip(Me.BtnImportGroupContacts, "Import Data From WhatsApp Contacts")
        Me.BtnImportGroupContacts.UseVisualStyleBackColor = False
        '
        'BtnImportGroups
        '
        Me.BtnImportGroups.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnImportGroups.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnImportGroups.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.BtnImportGroups.ForeColor = System.Drawing.Color.Black
        Me.BtnImportGroups.Location = New System.Drawing.Point(6, 35)
        Me.BtnImportGroups.Name = "BtnImportGroups"
        Me.BtnImportGroups.Size = New System.Drawing.Size(131, 25)
        Me.BtnImportGroups.TabIndex = 39
        Me.BtnImportGroups.Text = "Import Groups"
        Me.ToolTip1.SetToolTip(Me.BtnImportGroups, "Import Data From WhatsApp Contacts")
        Me.BtnImportGroups.UseVisualStyleBackColor = False
        '
        'PnLocation
        '
        Me.PnLocation.BackColor = System.Drawing.Color.Azure
        Me.PnLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnLocation.Controls.Add(Me.TxtBulk_Latitude)
        Me.PnLocation.Controls.Add(Me.TxtBulk_Longitude)
        Me.PnLocation.Controls.Add(Me.Label36)
        Me.PnLocation.Controls.Add(Me.TxtBulk_LocationName)
        Me.PnLocation.Controls.Add(Me.LblLatitude)
        Me.PnLocation.Controls.Add(Me.LblLongitude)
        Me.PnLocation.Controls.Add(Me.Label37)
        Me.PnLocation.Location = New System.Drawing.Point(430, 173)
        Me.PnLocation.Name = "PnLocation"
        Me.PnLocation.Size = New System.Drawing.Size(315, 118)
        Me.PnLocation.TabIndex = 60
        '
        'TxtBulk_Latitude
        '
        Me.TxtBulk_Latitude.Location = New System.Drawing.Point(65, 79)
        Me.TxtBulk_Latitude.Name = "TxtBulk_Latitude"
        Me.TxtBulk_Latitude.Size = New System.Drawing.Size(245, 23)
        Me.TxtBulk_Latitude.TabIndex = 48
        '
        'TxtBulk_Longitude
        '
        Me.TxtBulk_Longitude.Location = New System.Drawing.Point(65, 53)
        Me.TxtBulk_Longitude.Name = "TxtBulk_Longitude"
        Me.TxtBulk_Longitude.Size = New System.Drawing.Size(245, 23)
        Me.TxtBulk_Longitude.TabIndex = 46
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Location = New System.Drawing.Point(0, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(313, 23)
        Me.Label36.TabIndex = 61
        Me.Label36.Text = "Location Details"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtBulk_LocationName
        '
        Me.TxtBulk_LocationName.Location = New System.Drawing.Point(65, 27)
        Me.TxtBulk_LocationName.Name = "TxtBulk_LocationName"
        Me.TxtBulk_LocationName.Size = New System.Drawing.Size(245, 23)
        Me.TxtBulk_LocationName.TabIndex = 44
        '
        'LblLatitude
        '
        Me.LblLatitude.AutoSize = True
        Me.LblLatitude.Location = New System.Drawing.Point(5, 83)
        Me.LblLatitude.Name = "LblLatitude"
        Me.LblLatitude.Size = New System.Drawing.Size(61, 15)
        Me.LblLatitude.TabIndex = 49
        Me.LblLatitude.Text = "Latitude *"
        '
        'LblLongitude
        '
        Me.LblLongitude.AutoSize = True
        Me.LblLongitude.Location = New System.Drawing.Point(-5, 57)
        Me.LblLongitude.Name = "LblLongitude"
        Me.LblLongitude.Size = New System.Drawing.Size(71, 15)
        Me.LblLongitude.TabIndex = 47
        Me.LblLongitude.Text = "Longitude *"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(18, 30)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(48, 15)
        Me.Label37.TabIndex = 45
        Me.Label37.Text = "Name *"
        '
        'PnSubType
        '
        Me.PnSubType.BackColor = System.Drawing.Color.Azure
        Me.PnSubType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnSubType.Controls.Add(Me.LblSubType)
        Me.PnSubType.Controls.Add(Me.RbCallToAction)
        Me.PnSubType.Controls.Add(Me.RbQuickReply_OnlyButton)
        Me.PnSubType.Location = New System.Drawing.Point(722, 7)
        Me.PnSubType.Name = "PnSubType"
        Me.PnSubType.Size = New System.Drawing.Size(283, 29)
        Me.PnSubType.TabIndex = 36
        '
        'LblSubType
        '
        Me.LblSubType.AutoSize = True
        Me.LblSubType.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSubType.Location = New System.Drawing.Point(3, 2)
        Me.LblSubType.Name = "LblSubType"
        Me.LblSubType.Size = New System.Drawing.Size(70, 18)
        Me.LblSubType.TabIndex = 36
        Me.LblSubType.Text = "Sub Type :"
        '
        'RbCallToAction
        '
        Me.RbCallToAction.AutoSize = True
        Me.RbCallToAction.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbCallToAction.Location = New System.Drawing.Point(172, 2)
        Me.RbCallToAction.Name = "RbCallToAction"
        Me.RbCallToAction.Size = New System.Drawing.Size(99, 19)
        Me.RbCallToAction.TabIndex = 29
        Me.RbCallToAction.Text = "Call To Action"
        Me.RbCallToAction.UseVisualStyleBackColor = True
        '
        'RbQuickReply_OnlyButton
        '
        Me.RbQuickReply_OnlyButton.AutoSize = True
        Me.RbQuickReply_OnlyButton.Checked = True
        Me.RbQuickReply_OnlyButton.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbQuickReply_OnlyButton.Location = New System.Drawing.Point(73, 2)
        Me.RbQuickReply_OnlyButton.Name = "RbQuickReply_OnlyButton"
        Me.RbQuickReply_OnlyButton.Size = New System.Drawing.Size(90, 19)
        Me.RbQuickReply_OnlyButton.TabIndex = 28
        Me.RbQuickReply_OnlyButton.TabStop = True
        Me.RbQuickReply_OnlyButton.Text = "Quick Reply"
        Me.RbQuickReply_OnlyButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Azure
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.LblType)
        Me.Panel1.Controls.Add(Me.RbList)
        Me.Panel1.Controls.Add(Me.RbLocation)
        Me.Panel1.Controls.Add(Me.RbQuickReply)
        Me.Panel1.Controls.Add(Me.RB_Normal)
        Me.Panel1.Location = New System.Drawing.Point(389, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(327, 29)
        Me.Panel1.TabIndex = 35
        '
        'LblType
        '
        Me.LblType.AutoSize = True
        Me.LblType.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblType.Location = New System.Drawing.Point(7, 2)
        Me.LblType.Name = "LblType"
        Me.LblType.Size = New System.Drawing.Size(44, 18)
        Me.LblType.TabIndex = 35
        Me.LblType.Text = "Type :"
        '
        'RbList
        '
        Me.RbList.AutoSize = True
        Me.RbList.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbList.Location = New System.Drawing.Point(274, 2)
        Me.RbList.Name = "RbList"
        Me.RbList.Size = New System.Drawing.Size(44, 19)
        Me.RbList.TabIndex = 34
        Me.RbList.Text = "List"
        Me.RbList.UseVisualStyleBackColor = True
        '
        'RbLocation
        '
        Me.RbLocation.AutoSize = True
        Me.RbLocation.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbLocation.Location = New System.Drawing.Point(195, 2)
        Me.RbLocation.Name = "RbLocation"
        Me.RbLocation.Size = New System.Drawing.Size(71, 19)
        Me.RbLocation.TabIndex = 33
        Me.RbLocation.Text = "Location"
        Me.RbLocation.UseVisualStyleBackColor = True
        '
        'RbQuickReply
        '
        Me.RbQuickReply.AutoSize = True
        Me.RbQuickReply.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RbQuickReply.Location = New System.Drawing.Point(128, 2)
        Me.RbQuickReply.Name = "RbQuickReply"
        Me.RbQuickReply.Size = New System.Drawing.Size(61, 19)
        Me.RbQuickReply.TabIndex = 27
        Me.RbQuickReply.Text = "Button"
        Me.RbQuickReply.UseVisualStyleBackColor = True
        '
        'RB_Normal
        '
        Me.RB_Normal.AutoSize = True
        Me.RB_Normal.Checked = True
        Me.RB_Normal.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Normal.Location = New System.Drawing.Point(55, 2)
        Me.RB_Normal.Name = "RB_Normal"
        Me.RB_Normal.Size = New System.Drawing.Size(66, 19)
        Me.RB_Normal.TabIndex = 26
        Me.RB_Normal.TabStop = True
        Me.RB_Normal.Text = "Normal"
        Me.RB_Normal.UseVisualStyleBackColor = True
        '
        'PnQuickReply
        '
        Me.PnQuickReply.Controls.Add(Me.PnURLDetails)
        Me.PnQuickReply.Controls.Add(Me.PnCallDetails)
        Me.PnQuickReply.Controls.Add(Me.PnQuickReplyButton)
        Me.PnQuickReply.Controls.Add(Me.PnList)
        Me.PnQuickReply.Location = New System.Drawing.Point(751, 35)
        Me.PnQuickReply.Name = "PnQuickReply"
        Me.PnQuickReply.Size = New System.Drawing.Size(333, 360)
        Me.PnQuickReply.TabIndex = 32
        '
        'PnURLDetails
        '
        Me.PnURLDetails.BackColor = System.Drawing.Color.Azure
        Me.PnURLDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnURLDetails.Controls.Add(Me.ComDynamicText_URLText)
        Me.PnURLDetails.Controls.Add(Me.ComDynamicText_URL)
        Me.PnURLDetails.Controls.Add(Me.ChkDynamicText_URLText)
        Me.PnURLDetails.Controls.Add(Me.ChkDynamicText_URL)
        Me.PnURLDetails.Controls.Add(Me.LblURLDetails)
        Me.PnURLDetails.Controls.Add(Me.LblURLText)
        Me.PnURLDetails.Controls.Add(Me.TxtURLText)
        Me.PnURLDetails.Controls.Add(Me.LblURL)
        Me.PnURLDetails.Controls.Add(Me.TxtURL)
        Me.PnURLDetails.Location = New System.Drawing.Point(3, 113)
        Me.PnURLDetails.Name = "PnURLDetails"
        Me.PnURLDetails.Size = New System.Drawing.Size(244, 81)
        Me.PnURLDetails.TabIndex = 66
        '
        'ComDynamicText_URLText
        '
        Me.ComDynamicText_URLText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_URLText.DropDownWidth = 100
        Me.ComDynamicText_URLText.FormattingEnabled = True
        Me.ComDynamicText_URLText.Location = New System.Drawing.Point(65, 53)
        Me.ComDynamicText_URLText.Name = "ComDynamicText_URLText"
        Me.ComDynamicText_URLText.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_URLText.TabIndex = 71
        Me.ComDynamicText_URLText.Visible = False
        '
        'ComDynamicText_URL
        '
        Me.ComDynamicText_URL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_URL.DropDownWidth = 100
        Me.ComDynamicText_URL.FormattingEnabled = True
        Me.ComDynamicText_URL.Location = New System.Drawing.Point(65, 28)
        Me.ComDynamicText_URL.Name = "ComDynamicText_URL"
        Me.ComDynamicText_URL.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_URL.TabIndex = 70
        Me.ComDynamicText_URL.Visible = False
        '
        'ChkDynamicText_URLText
        '
        Me.ChkDynamicText_URLText.AutoSize = True
        Me.ChkDynamicText_URLText.Location = New System.Drawing.Point(215, 56)
        Me.ChkDynamicText_URLText.Name = "ChkDynamicText_URLText"
        Me.ChkDynamicText_URLText.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_URLText.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_URLText, "Dynamic Text")
        Me.ChkDynamicText_URLText.UseVisualStyleBackColor = True
        '
        'ChkDynamicText_URL
        '
        Me.ChkDynamicText_URL.AutoSize = True
        Me.ChkDynamicText_URL.Location = New System.Drawing.Point(215, 32)
        Me.ChkDynamicText_URL.Name = "ChkDynamicText_URL"
        Me.ChkDynamicText_URL.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_URL.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_URL, "Dynamic Text")
        Me.ChkDynamicText_URL.UseVisualStyleBackColor = True
        '
        'LblURLDetails
        '
        Me.LblURLDetails.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblURLDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblURLDetails.Location = New System.Drawing.Point(0, 0)
        Me.LblURLDetails.Name = "LblURLDetails"
        Me.LblURLDetails.Size = New System.Drawing.Size(242, 23)
        Me.LblURLDetails.TabIndex = 67
        Me.LblURLDetails.Text = "URL Details"
        Me.LblURLDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblURLText
        '
        Me.LblURLText.AutoSize = True
        Me.LblURLText.Location = New System.Drawing.Point(1, 56)
        Me.LblURLText.Name = "LblURLText"
        Me.LblURLText.Size = New System.Drawing.Size(56, 15)
        Me.LblURLText.TabIndex = 43
        Me.LblURLText.Text = "URL Text"
        '
        'TxtURLText
        '
        Me.TxtURLText.Location = New System.Drawing.Point(65, 53)
        Me.TxtURLText.MaxLength = 20
        Me.TxtURLText.Name = "TxtURLText"
        Me.TxtURLText.Size = New System.Drawing.Size(139, 23)
        Me.TxtURLText.TabIndex = 42
        '
        'LblURL
        '
        Me.LblURL.AutoSize = True
        Me.LblURL.Location = New System.Drawing.Point(1, 31)
        Me.LblURL.Name = "LblURL"
        Me.LblURL.Size = New System.Drawing.Size(39, 15)
        Me.LblURL.TabIndex = 41
        Me.LblURL.Text = "URL *"
        '
        'TxtURL
        '
        Me.TxtURL.Location = New System.Drawing.Point(65, 28)
        Me.TxtURL.Name = "TxtURL"
        Me.TxtURL.Size = New System.Drawing.Size(139, 23)
        Me.TxtURL.TabIndex = 40
        '
        'PnCallDetails
        '
        Me.PnCallDetails.BackColor = System.Drawing.Color.Azure
        Me.PnCallDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnCallDetails.Controls.Add(Me.ComDynamicText_CallText)
        Me.PnCallDetails.Controls.Add(Me.ComDynamicText_CallNo)
        Me.PnCallDetails.Controls.Add(Me.ChkDynamicText_CallText)
        Me.PnCallDetails.Controls.Add(Me.ChkDynamicText_CallNo)
        Me.PnCallDetails.Controls.Add(Me.LblCallText)
        Me.PnCallDetails.Controls.Add(Me.LblCallDetails)
        Me.PnCallDetails.Controls.Add(Me.TxtCallText)
        Me.PnCallDetails.Controls.Add(Me.LblCallNo)
        Me.PnCallDetails.Controls.Add(Me.TxtCallNo)
        Me.PnCallDetails.Location = New System.Drawing.Point(4, 199)
        Me.PnCallDetails.Name = "PnCallDetails"
        Me.PnCallDetails.Size = New System.Drawing.Size(242, 81)
        Me.PnCallDetails.TabIndex = 64
        '
        'ComDynamicText_CallText
        '
        Me.ComDynamicText_CallText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_CallText.DropDownWidth = 100
        Me.ComDynamicText_CallText.FormattingEnabled = True
        Me.ComDynamicText_CallText.Location = New System.Drawing.Point(65, 52)
        Me.ComDynamicText_CallText.Name = "ComDynamicText_CallText"
        Me.ComDynamicText_CallText.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_CallText.TabIndex = 73
        Me.ComDynamicText_CallText.Visible = False
        '
        'ComDynamicText_CallNo
        '
        Me.ComDynamicText_CallNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_CallNo.DropDownWidth = 100
        Me.ComDynamicText_CallNo.FormattingEnabled = True
        Me.ComDynamicText_CallNo.Location = New System.Drawing.Point(65, 27)
        Me.ComDynamicText_CallNo.Name = "ComDynamicText_CallNo"
        Me.ComDynamicText_CallNo.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_CallNo.TabIndex = 72
        Me.ComDynamicText_CallNo.Visible = False
        '
        'ChkDynamicText_CallText
        '
        Me.ChkDynamicText_CallText.AutoSize = True
        Me.ChkDynamicText_CallText.Location = New System.Drawing.Point(214, 56)
        Me.ChkDynamicText_CallText.Name = "ChkDynamicText_CallText"
        Me.ChkDynamicText_CallText.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_CallText.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_CallText, "Dynamic Text")
        Me.ChkDynamicText_CallText.UseVisualStyleBackColor = True
        '
        'ChkDynamicText_CallNo
        '
        Me.ChkDynamicText_CallNo.AutoSize = True
        Me.ChkDynamicText_CallNo.Location = New System.Drawing.Point(214, 31)
        Me.ChkDynamicText_CallNo.Name = "ChkDynamicText_CallNo"
        Me.ChkDynamicText_CallNo.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_CallNo.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_CallNo, "Dynamic Text")
        Me.ChkDynamicText_CallNo.UseVisualStyleBackColor = True
        '
        'LblCallText
        '
        Me.LblCallText.AutoSize = True
        Me.LblCallText.Location = New System.Drawing.Point(1, 55)
        Me.LblCallText.Name = "LblCallText"
        Me.LblCallText.Size = New System.Drawing.Size(54, 15)
        Me.LblCallText.TabIndex = 39
        Me.LblCallText.Text = "Call Text"
        '
        'LblCallDetails
        '
        Me.LblCallDetails.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblCallDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCallDetails.Location = New System.Drawing.Point(0, 0)
        Me.LblCallDetails.Name = "LblCallDetails"
        Me.LblCallDetails.Size = New System.Drawing.Size(242, 23)
        Me.LblCallDetails.TabIndex = 65
        Me.LblCallDetails.Text = "Call Details"
        Me.LblCallDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCallText
        '
        Me.TxtCallText.Location = New System.Drawing.Point(65, 52)
        Me.TxtCallText.MaxLength = 20
        Me.TxtCallText.Name = "TxtCallText"
        Me.TxtCallText.Size = New System.Drawing.Size(139, 23)
        Me.TxtCallText.TabIndex = 38
        '
        'LblCallNo
        '
        Me.LblCallNo.AutoSize = True
        Me.LblCallNo.Location = New System.Drawing.Point(1, 30)
        Me.LblCallNo.Name = "LblCallNo"
        Me.LblCallNo.Size = New System.Drawing.Size(56, 15)
        Me.LblCallNo.TabIndex = 37
        Me.LblCallNo.Text = "Call No *"
        '
        'TxtCallNo
        '
        Me.TxtCallNo.Location = New System.Drawing.Point(65, 27)
        Me.TxtCallNo.Name = "TxtCallNo"
        Me.TxtCallNo.Size = New System.Drawing.Size(139, 23)
        Me.TxtCallNo.TabIndex = 36
        '
        'PnQuickReplyButton
        '
        Me.PnQuickReplyButton.BackColor = System.Drawing.Color.Azure
        Me.PnQuickReplyButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnQuickReplyButton.Controls.Add(Me.ChkDynamicText_Btn3)
        Me.PnQuickReplyButton.Controls.Add(Me.ChkDynamicText_Btn2)
        Me.PnQuickReplyButton.Controls.Add(Me.ChkDynamicText_Btn1)
        Me.PnQuickReplyButton.Controls.Add(Me.ComDynamicText_Btn3)
        Me.PnQuickReplyButton.Controls.Add(Me.ComDynamicText_Btn2)
        Me.PnQuickReplyButton.Controls.Add(Me.ComDynamicText_Btn1)
        Me.PnQuickReplyButton.Controls.Add(Me.TxtButton1)
        Me.PnQuickReplyButton.Controls.Add(Me.LblButton3)
        Me.PnQuickReplyButton.Controls.Add(Me.TxtButton3)
        Me.PnQuickReplyButton.Controls.Add(Me.LblButton2)
        Me.PnQuickReplyButton.Controls.Add(Me.LblQuickReplyButton)
        Me.PnQuickReplyButton.Controls.Add(Me.TxtButton2)
        Me.PnQuickReplyButton.Controls.Add(Me.LblButton)
        Me.PnQuickReplyButton.Location = New System.Drawing.Point(3, 3)
        Me.PnQuickReplyButton.Name = "PnQuickReplyButton"
        Me.PnQuickReplyButton.Size = New System.Drawing.Size(244, 106)
        Me.PnQuickReplyButton.TabIndex = 62
        '
        'ChkDynamicText_Btn3
        '
        Me.ChkDynamicText_Btn3.AutoSize = True
        Me.ChkDynamicText_Btn3.Location = New System.Drawing.Point(215, 84)
        Me.ChkDynamicText_Btn3.Name = "ChkDynamicText_Btn3"
        Me.ChkDynamicText_Btn3.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_Btn3.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_Btn3, "Dynamic Text")
        Me.ChkDynamicText_Btn3.UseVisualStyleBackColor = True
        '
        'ChkDynamicText_Btn2
        '
        Me.ChkDynamicText_Btn2.AutoSize = True
        Me.ChkDynamicText_Btn2.Location = New System.Drawing.Point(215, 60)
        Me.ChkDynamicText_Btn2.Name = "ChkDynamicText_Btn2"
        Me.ChkDynamicText_Btn2.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_Btn2.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_Btn2, "Dynamic Text")
        Me.ChkDynamicText_Btn2.UseVisualStyleBackColor = True
        '
        'ChkDynamicText_Btn1
        '
        Me.ChkDynamicText_Btn1.AutoSize = True
        Me.ChkDynamicText_Btn1.Location = New System.Drawing.Point(215, 33)
        Me.ChkDynamicText_Btn1.Name = "ChkDynamicText_Btn1"
        Me.ChkDynamicText_Btn1.Size = New System.Drawing.Size(15, 14)
        Me.ChkDynamicText_Btn1.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.ChkDynamicText_Btn1, "Dynamic Text")
        Me.ChkDynamicText_Btn1.UseVisualStyleBackColor = True
        '
        'ComDynamicText_Btn3
        '
        Me.ComDynamicText_Btn3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_Btn3.DropDownWidth = 100
        Me.ComDynamicText_Btn3.FormattingEnabled = True
        Me.ComDynamicText_Btn3.Location = New System.Drawing.Point(65, 80)
        Me.ComDynamicText_Btn3.Name = "ComDynamicText_Btn3"
        Me.ComDynamicText_Btn3.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_Btn3.TabIndex = 66
        Me.ComDynamicText_Btn3.Visible = False
        '
        'ComDynamicText_Btn2
        '
        Me.ComDynamicText_Btn2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_Btn2.DropDownWidth = 100
        Me.ComDynamicText_Btn2.FormattingEnabled = True
        Me.ComDynamicText_Btn2.Location = New System.Drawing.Point(65, 54)
        Me.ComDynamicText_Btn2.Name = "ComDynamicText_Btn2"
        Me.ComDynamicText_Btn2.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_Btn2.TabIndex = 65
        Me.ComDynamicText_Btn2.Visible = False
        '
        'ComDynamicText_Btn1
        '
        Me.ComDynamicText_Btn1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComDynamicText_Btn1.DropDownWidth = 100
        Me.ComDynamicText_Btn1.FormattingEnabled = True
        Me.ComDynamicText_Btn1.Location = New System.Drawing.Point(65, 28)
        Me.ComDynamicText_Btn1.Name = "ComDynamicText_Btn1"
        Me.ComDynamicText_Btn1.Size = New System.Drawing.Size(139, 23)
        Me.ComDynamicText_Btn1.TabIndex = 64
        Me.ComDynamicText_Btn1.Visible = False
        '
        'TxtButton1
        '
        Me.TxtButton1.Location = New System.Drawing.Point(65, 28)
        Me.TxtButton1.MaxLength = 20
        Me.TxtButton1.Name = "TxtButton1"
        Me.TxtButton1.Size = New System.Drawing.Size(139, 23)
        Me.TxtButton1.TabIndex = 28
        '
        'LblButton3
        '
        Me.LblButton3.AutoSize = True
        Me.LblButton3.Location = New System.Drawing.Point(3, 83)
        Me.LblButton3.Name = "LblButton3"
        Me.LblButton3.Size = New System.Drawing.Size(54, 15)
        Me.LblButton3.TabIndex = 33
        Me.LblButton3.Text = "Button 3"
        '
        'TxtButton3
        '
        Me.TxtButton3.Location = New System.Drawing.Point(65, 80)
        Me.TxtButton3.MaxLength = 20
        Me.TxtButton3.Name = "TxtButton3"
        Me.TxtButton3.Size = New System.Drawing.Size(139, 23)
        Me.TxtButton3.TabIndex = 32
        '
        'LblButton2
        '
        Me.LblButton2.AutoSize = True
        Me.LblButton2.Location = New System.Drawing.Point(3, 57)
        Me.LblButton2.Name = "LblButton2"
        Me.LblButton2.Size = New System.Drawing.Size(54, 15)
        Me.LblButton2.TabIndex = 31
        Me.LblButton2.Text = "Button 2"
        '
        'LblQuickReplyButton
        '
        Me.LblQuickReplyButton.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblQuickReplyButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblQuickReplyButton.Location = New System.Drawing.Point(0, 0)
        Me.LblQuickReplyButton.Name = "LblQuickReplyButton"
        Me.LblQuickReplyButton.Size = New System.Drawing.Size(242, 23)
        Me.LblQuickReplyButton.TabIndex = 63
        Me.LblQuickReplyButton.Text = "Quick Reply Button Text"
        Me.LblQuickReplyButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtButton2
        '
        Me.TxtButton2.Location = New System.Drawing.Point(65, 54)
        Me.TxtButton2.MaxLength = 20
        Me.TxtButton2.Name = "TxtButton2"
        Me.TxtButton2.Size = New System.Drawing.Size(139, 23)
        Me.TxtButton2.TabIndex = 30
        '
        'LblButton
        '
        Me.LblButton.AutoSize = True
        Me.LblButton.Location = New System.Drawing.Point(3, 31)
        Me.LblButton.Name = "LblButton"
        Me.LblButton.Size = New System.Drawing.Size(63, 15)
        Me.LblButton.TabIndex = 29
        Me.LblButton.Text = "Button 1 *"
        '
        'PnList
        '
        Me.PnList.BackColor = System.Drawing.Color.Azure
        Me.PnList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnList.Controls.Add(Me.TxtMenuButtonText)
        Me.PnList.Controls.Add(Me.Label38)
        Me.PnList.Controls.Add(Me.TxtBulk_List_Description)
        Me.PnList.Controls.Add(Me.TxtBulk_List_Name)
        Me.PnList.Controls.Add(Me.TxtBulk_List_Group)
        Me.PnList.Controls.Add(Me.BtnBulk_List_Add)
        Me.PnList.Controls.Add(Me.LblList)
        Me.PnList.Controls.Add(Me.LblDescription)
        Me.PnList.Controls.Add(Me.LblName)
        Me.PnList.Controls.Add(Me.Label35)
        Me.PnList.Controls.Add(Me.DGV_BulkSend_List)
        Me.PnList.Location = New System.Drawing.Point(3, 3)
        Me.PnList.Name = "PnList"
        Me.PnList.Size = New System.Drawing.Size(325, 226)
        Me.PnList.TabIndex = 58
        '
        'TxtMenuButtonText
        '
        Me.TxtMenuButtonText.Location = New System.Drawing.Point(126, 33)
        Me.TxtMenuButtonText.MaxLength = 20
        Me.TxtMenuButtonText.Name = "TxtMenuButtonText"
        Me.TxtMenuButtonText.Size = New System.Drawing.Size(194, 23)
        Me.TxtMenuButtonText.TabIndex = 1
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(16, 36)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(113, 15)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Menu Button Text *"
        '
        'TxtBulk_List_Description
        '
        Me.TxtBulk_List_Description.Location = New System.Drawing.Point(158, 77)
        Me.TxtBulk_List_Description.MaxLength = 30
        Me.TxtBulk_List_Description.Name = "TxtBulk_List_Description"
        Me.TxtBulk_List_Description.Size = New System.Drawing.Size(111, 23)
        Me.TxtBulk_List_Description.TabIndex = 7
        '
        'TxtBulk_List_Name
        '
        Me.TxtBulk_List_Name.Location = New System.Drawing.Point(74, 77)
        Me.TxtBulk_List_Name.MaxLength = 30
        Me.TxtBulk_List_Name.Name = "TxtBulk_List_Name"
        Me.TxtBulk_List_Name.Size = New System.Drawing.Size(83, 23)
        Me.TxtBulk_List_Name.TabIndex = 5
        '
        'TxtBulk_List_Group
        '
        Me.TxtBulk_List_Group.Location = New System.Drawing.Point(4, 77)
        Me.TxtBulk_List_Group.MaxLength = 30
        Me.TxtBulk_List_Group.Name = "TxtBulk_List_Group"
        Me.TxtBulk_List_Group.Size = New System.Drawing.Size(69, 23)
        Me.TxtBulk_List_Group.TabIndex = 3
        '
        'BtnBulk_List_Add
        '
        Me.BtnBulk_List_Add.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulk_List_Add.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulk_List_Add.Font = New System.Drawing.Font("Calibri", 8.0!)
        Me.BtnBulk_List_Add.ForeColor = System.Drawing.Color.Black
        Me.BtnBulk_List_Add.Location = New System.Drawing.Point(271, 77)
        Me.BtnBulk_List_Add.Name = "BtnBulk_List_Add"
        Me.BtnBulk_List_Add.Size = New System.Drawing.Size(49, 23)
        Me.BtnBulk_List_Add.TabIndex = 8
        Me.BtnBulk_List_Add.Text = "ADD"
        Me.ToolTip1.SetToolTip(Me.BtnBulk_List_Add, "Add Files To Send")
        Me.BtnBulk_List_Add.UseVisualStyleBackColor = False
        '
        'LblList
        '
        Me.LblList.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblList.Location = New System.Drawing.Point(0, 0)
        Me.LblList.Name = "LblList"
        Me.LblList.Size = New System.Drawing.Size(323, 23)
        Me.LblList.TabIndex = 59
        Me.LblList.Text = "List Details"
        Me.LblList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDescription
        '
        Me.LblDescription.AutoSize = True
        Me.LblDescription.Location = New System.Drawing.Point(175, 59)
        Me.LblDescription.Name = "LblDescription"
        Me.LblDescription.Size = New System.Drawing.Size(72, 15)
        Me.LblDescription.TabIndex = 6
        Me.LblDescription.Text = "Description"
        '
        'LblName
        '
        Me.LblName.AutoSize = True
        Me.LblName.Location = New System.Drawing.Point(91, 59)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(48, 15)
        Me.LblName.TabIndex = 4
        Me.LblName.Text = "Name *"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(16, 59)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(41, 15)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "Group"
        '
        'DGV_BulkSend_List
        '
        Me.DGV_BulkSend_List.AllowUserToAddRows = False
        Me.DGV_BulkSend_List.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_BulkSend_List.Location = New System.Drawing.Point(4, 102)
        Me.DGV_BulkSend_List.MultiSelect = False
        Me.DGV_BulkSend_List.Name = "DGV_BulkSend_List"
        Me.DGV_BulkSend_List.ReadOnly = True
        Me.DGV_BulkSend_List.RowHeadersVisible = False
        Me.DGV_BulkSend_List.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_BulkSend_List.Size = New System.Drawing.Size(316, 118)
        Me.DGV_BulkSend_List.TabIndex = 9
        '
        'BtnBulkSend_Clear
        '
        Me.BtnBulkSend_Clear.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSend_Clear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSend_Clear.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.BtnBulkSend_Clear.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSend_Clear.Location = New System.Drawing.Point(251, 407)
        Me.BtnBulkSend_Clear.Name = "BtnBulkSend_Clear"
        Me.BtnBulkSend_Clear.Size = New System.Drawing.Size(121, 25)
        Me.BtnBulkSend_Clear.TabIndex = 25
        Me.BtnBulkSend_Clear.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.BtnBulkSend_Clear, "Import Data From <csv> Excel File")
        Me.BtnBulkSend_Clear.UseVisualStyleBackColor = False
        '
        'ChkSkipRepeat
        '
        Me.ChkSkipRepeat.AutoSize = True
        Me.ChkSkipRepeat.Checked = True
        Me.ChkSkipRepeat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSkipRepeat.Location = New System.Drawing.Point(269, 12)
        Me.ChkSkipRepeat.Name = "ChkSkipRepeat"
        Me.ChkSkipRepeat.Size = New System.Drawing.Size(109, 19)
        Me.ChkSkipRepeat.TabIndex = 24
        Me.ChkSkipRepeat.Text = "Exclude Repeat"
        Me.ToolTip1.SetToolTip(Me.ChkSkipRepeat, "Exclude Repeat MobileNos")
        Me.ChkSkipRepeat.UseVisualStyleBackColor = True
        '
        'TxtCountryCode
        '
        Me.TxtCountryCode.Location = New System.Drawing.Point(161, 408)
        Me.TxtCountryCode.Name = "TxtCountryCode"
        Me.TxtCountryCode.Size = New System.Drawing.Size(64, 23)
        Me.TxtCountryCode.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.TxtCountryCode, "Add Country Code " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If You Have Not Added In List")
        '
        'LblCountryCode
        '
        Me.LblCountryCode.AutoSize = True
        Me.LblCountryCode.Location = New System.Drawing.Point(53, 412)
        Me.LblCountryCode.Name = "LblCountryCode"
        Me.LblCountryCode.Size = New System.Drawing.Size(106, 15)
        Me.LblCountryCode.TabIndex = 22
        Me.LblCountryCode.Text = "Add Country Code"
        '
        'ChkBulkSend_CheckAll
        '
        Me.ChkBulkSend_CheckAll.AutoSize = True
        Me.ChkBulkSend_CheckAll.Location = New System.Drawing.Point(5, 410)
        Me.ChkBulkSend_CheckAll.Name = "ChkBulkSend_CheckAll"
        Me.ChkBulkSend_CheckAll.Size = New System.Drawing.Size(42, 19)
        Me.ChkBulkSend_CheckAll.TabIndex = 21
        Me.ChkBulkSend_CheckAll.Text = "All"
        Me.ToolTip1.SetToolTip(Me.ChkBulkSend_CheckAll, "Tik/UnTik All")
        Me.ChkBulkSend_CheckAll.UseVisualStyleBackColor = True
        '
        'LblBulkSend_Contact_Load_Counter
        '
        Me.LblBulkSend_Contact_Load_Counter.BackColor = System.Drawing.Color.LightYellow
        Me.LblBulkSend_Contact_Load_Counter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBulkSend_Contact_Load_Counter.Location = New System.Drawing.Point(20, 99)
        Me.LblBulkSend_Contact_Load_Counter.Name = "LblBulkSend_Contact_Load_Counter"
        Me.LblBulkSend_Contact_Load_Counter.Size = New System.Drawing.Size(339, 285)
        Me.LblBulkSend_Contact_Load_Counter.TabIndex = 18
        Me.LblBulkSend_Contact_Load_Counter.Text = "0/0"
        Me.LblBulkSend_Contact_Load_Counter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblBulkSend_Contact_Load_Counter.Visible = False
        '
        'BtnImportFromExcel
        '
        Me.BtnImportFromExcel.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnImportFromExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnImportFromExcel.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.BtnImportFromExcel.ForeColor = System.Drawing.Color.Black
        Me.BtnImportFromExcel.Location = New System.Drawing.Point(142, 6)
        Me.BtnImportFromExcel.Name = "BtnImportFromExcel"
        Me.BtnImportFromExcel.Size = New System.Drawing.Size(121, 25)
        Me.BtnImportFromExcel.TabIndex = 17
        Me.BtnImportFromExcel.Text = "Import Excel"
        Me.ToolTip1.SetToolTip(Me.BtnImportFromExcel, "Import Data From <csv> Excel File")
        Me.BtnImportFromExcel.UseVisualStyleBackColor = False
        '
        'BtnImportFromContact
        '
        Me.BtnImportFromContact.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnImportFromContact.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnImportFromContact.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.BtnImportFromContact.ForeColor = System.Drawing.Color.Black
        Me.BtnImportFromContact.Location = New System.Drawing.Point(5, 6)
        Me.BtnImportFromContact.Name = "BtnImportFromContact"
        Me.BtnImportFromContact.Size = New System.Drawing.Size(131, 25)
        Me.BtnImportFromContact.TabIndex = 16
        Me.BtnImportFromContact.Text = "Import Contacts"
        Me.ToolTip1.SetToolTip(Me.BtnImportFromContact, "Import Data From WhatsApp Contacts")
        Me.BtnImportFromContact.UseVisualStyleBackColor = False
        '
        'LblBulkSend_Counter
        '
        Me.LblBulkSend_Counter.AutoSize = True
        Me.LblBulkSend_Counter.Location = New System.Drawing.Point(809, 414)
        Me.LblBulkSend_Counter.Name = "LblBulkSend_Counter"
        Me.LblBulkSend_Counter.Size = New System.Drawing.Size(27, 15)
        Me.LblBulkSend_Counter.TabIndex = 15
        Me.LblBulkSend_Counter.Text = "0/0"
        Me.LblBulkSend_Counter.Visible = False
        '
        'DGV_BulkSend
        '
        Me.DGV_BulkSend.AllowUserToAddRows = False
        Me.DGV_BulkSend.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_BulkSend.Location = New System.Drawing.Point(5, 90)
        Me.DGV_BulkSend.Name = "DGV_BulkSend"
        Me.DGV_BulkSend.RowHeadersVisible = False
        Me.DGV_BulkSend.Size = New System.Drawing.Size(367, 309)
        Me.DGV_BulkSend.TabIndex = 11
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(386, 40)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(39, 15)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Text *"
        '
        'PG_BulkSend
        '
        Me.PG_BulkSend.Location = New System.Drawing.Point(562, 407)
        Me.PG_BulkSend.MarqueeAnimationSpeed = 10
        Me.PG_BulkSend.Name = "PG_BulkSend"
        Me.PG_BulkSend.Size = New System.Drawing.Size(241, 25)
        Me.PG_BulkSend.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PG_BulkSend.TabIndex = 14
        Me.PG_BulkSend.Visible = False
        '
        'BtnBulkSend
        '
        Me.BtnBulkSend.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSend.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSend.Font = New System.Drawing.Font("Calibri", 9.0!)
        Me.BtnBulkSend.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSend.Location = New System.Drawing.Point(435, 407)
        Me.BtnBulkSend.Name = "BtnBulkSend"
        Me.BtnBulkSend.Size = New System.Drawing.Size(121, 25)
        Me.BtnBulkSend.TabIndex = 13
        Me.BtnBulkSend.Text = "Bulk Send"
        Me.BtnBulkSend.UseVisualStyleBackColor = False
        '
        'PnHeader
        '
        Me.PnHeader.Controls.Add(Me.LblHeader)
        Me.PnHeader.Controls.Add(Me.TxtHeader)
        Me.PnHeader.Location = New System.Drawing.Point(377, 173)
        Me.PnHeader.Name = "PnHeader"
        Me.PnHeader.Size = New System.Drawing.Size(371, 118)
        Me.PnHeader.TabIndex = 38
        Me.PnHeader.Visible = False
        '
        'LblHeader
        '
        Me.LblHeader.AutoSize = True
        Me.LblHeader.Location = New System.Drawing.Point(3, 5)
        Me.LblHeader.Name = "LblHeader"
        Me.LblHeader.Size = New System.Drawing.Size(46, 15)
        Me.LblHeader.TabIndex = 9
        Me.LblHeader.Text = "Header"
        '
        'TxtHeader
        '
        Me.TxtHeader.Location = New System.Drawing.Point(53, 2)
        Me.TxtHeader.MaxLength = 60
        Me.TxtHeader.Multiline = True
        Me.TxtHeader.Name = "TxtHeader"
        Me.TxtHeader.Size = New System.Drawing.Size(315, 112)
        Me.TxtHeader.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.TxtHeader, "Message To Send" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You Can Also Add Para Tag, It Will Replace It From Excel Column.")
        '
        'TP_Contact
        '
        Me.TP_Contact.BackColor = System.Drawing.Color.White
        Me.TP_Contact.Controls.Add(Me.PGContact)
        Me.TP_Contact.Controls.Add(Me.ComContact)
        Me.TP_Contact.Controls.Add(Me.Label32)
        Me.TP_Contact.Controls.Add(Me.Label20)
        Me.TP_Contact.Controls.Add(Me.LblContactNumber)
        Me.TP_Contact.Controls.Add(Me.TxtContactNumber)
        Me.TP_Contact.Controls.Add(Me.BtnBulkSendContact_Number)
        Me.TP_Contact.Controls.Add(Me.LblContactCounter)
        Me.TP_Contact.Controls.Add(Me.BtnBulkSendContact)
        Me.TP_Contact.Controls.Add(Me.LblContactName)
        Me.TP_Contact.Controls.Add(Me.TxtContactName)
        Me.TP_Contact.Controls.Add(Me.Label21)
        Me.TP_Contact.Controls.Add(Me.Label22)
        Me.TP_Contact.Controls.Add(Me.BtnSendContact)
        Me.TP_Contact.Controls.Add(Me.TxtNumber_Contact)
        Me.TP_Contact.Location = New System.Drawing.Point(4, 24)
        Me.TP_Contact.Name = "TP_Contact"
        Me.TP_Contact.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Contact.Size = New System.Drawing.Size(1104, 441)
        Me.TP_Contact.TabIndex = 10
        Me.TP_Contact.Text = "Contact"
        '
        'PGContact
        '
        Me.PGContact.Location = New System.Drawing.Point(171, 183)
        Me.PGContact.MarqueeAnimationSpeed = 10
        Me.PGContact.Name = "PGContact"
        Me.PGContact.Size = New System.Drawing.Size(348, 35)
        Me.PGContact.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGContact.TabIndex = 13
        Me.PGContact.Visible = False
        '
        'ComContact
        '
        Me.ComContact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComContact.FormattingEnabled = True
        Me.ComContact.Items.AddRange(New Object() {"Single Send", "Bulk Send From File", "Bulk Send Common Msg"})
        Me.ComContact.Location = New System.Drawing.Point(229, 48)
        Me.ComContact.Name = "ComContact"
        Me.ComContact.Size = New System.Drawing.Size(230, 23)
        Me.ComContact.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(172, 51)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 15)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Type"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(526, 146)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 12)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "ie. 919876543210"
        '
        'LblContactNumber
        '
        Me.LblContactNumber.AutoSize = True
        Me.LblContactNumber.Location = New System.Drawing.Point(129, 139)
        Me.LblContactNumber.Name = "LblContactNumber"
        Me.LblContactNumber.Size = New System.Drawing.Size(96, 15)
        Me.LblContactNumber.TabIndex = 7
        Me.LblContactNumber.Text = "Contact Number"
        '
        'TxtContactNumber
        '
        Me.TxtContactNumber.Location = New System.Drawing.Point(229, 135)
        Me.TxtContactNumber.Name = "TxtContactNumber"
        Me.TxtContactNumber.Size = New System.Drawing.Size(290, 23)
        Me.TxtContactNumber.TabIndex = 8
        '
        'BtnBulkSendContact_Number
        '
        Me.BtnBulkSendContact_Number.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendContact_Number.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendContact_Number.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendContact_Number.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendContact_Number.Location = New System.Drawing.Point(171, 183)
        Me.BtnBulkSendContact_Number.Name = "BtnBulkSendContact_Number"
        Me.BtnBulkSendContact_Number.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendContact_Number.TabIndex = 12
        Me.BtnBulkSendContact_Number.Text = "Bulk Send (Upload MobileNo From <csv>)"
        Me.BtnBulkSendContact_Number.UseVisualStyleBackColor = False
        '
        'LblContactCounter
        '
        Me.LblContactCounter.AutoSize = True
        Me.LblContactCounter.Location = New System.Drawing.Point(525, 203)
        Me.LblContactCounter.Name = "LblContactCounter"
        Me.LblContactCounter.Size = New System.Drawing.Size(27, 15)
        Me.LblContactCounter.TabIndex = 14
        Me.LblContactCounter.Text = "0/0"
        Me.LblContactCounter.Visible = False
        '
        'BtnBulkSendContact
        '
        Me.BtnBulkSendContact.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendContact.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendContact.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendContact.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendContact.Location = New System.Drawing.Point(171, 183)
        Me.BtnBulkSendContact.Name = "BtnBulkSendContact"
        Me.BtnBulkSendContact.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendContact.TabIndex = 11
        Me.BtnBulkSendContact.Text = "Bulk Send Contact From <csv> File"
        Me.BtnBulkSendContact.UseVisualStyleBackColor = False
        '
        'LblContactName
        '
        Me.LblContactName.AutoSize = True
        Me.LblContactName.Location = New System.Drawing.Point(142, 110)
        Me.LblContactName.Name = "LblContactName"
        Me.LblContactName.Size = New System.Drawing.Size(83, 15)
        Me.LblContactName.TabIndex = 5
        Me.LblContactName.Text = "Contact Name"
        '
        'TxtContactName
        '
        Me.TxtContactName.Location = New System.Drawing.Point(229, 106)
        Me.TxtContactName.Name = "TxtContactName"
        Me.TxtContactName.Size = New System.Drawing.Size(290, 23)
        Me.TxtContactName.TabIndex = 6
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(392, 85)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(107, 12)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "ie. 919876543210"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(173, 81)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 15)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Number"
        '
        'BtnSendContact
        '
        Me.BtnSendContact.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendContact.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendContact.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnSendContact.ForeColor = System.Drawing.Color.Black
        Me.BtnSendContact.Location = New System.Drawing.Point(171, 183)
        Me.BtnSendContact.Name = "BtnSendContact"
        Me.BtnSendContact.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendContact.TabIndex = 10
        Me.BtnSendContact.Text = "Send Contact"
        Me.BtnSendContact.UseVisualStyleBackColor = False
        '
        'TxtNumber_Contact
        '
        Me.TxtNumber_Contact.Location = New System.Drawing.Point(229, 77)
        Me.TxtNumber_Contact.Name = "TxtNumber_Contact"
        Me.TxtNumber_Contact.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_Contact.TabIndex = 3
        '
        'TP_Location
        '
        Me.TP_Location.BackColor = System.Drawing.Color.White
        Me.TP_Location.Controls.Add(Me.PGLocation)
        Me.TP_Location.Controls.Add(Me.ComLocation)
        Me.TP_Location.Controls.Add(Me.Label33)
        Me.TP_Location.Controls.Add(Me.Label29)
        Me.TP_Location.Controls.Add(Me.TxtLocationURL)
        Me.TP_Location.Controls.Add(Me.Label28)
        Me.TP_Location.Controls.Add(Me.TxtLocationAddress)
        Me.TP_Location.Controls.Add(Me.Label19)
        Me.TP_Location.Controls.Add(Me.TxtLocationName)
        Me.TP_Location.Controls.Add(Me.Label23)
        Me.TP_Location.Controls.Add(Me.TxtLongitude)
        Me.TP_Location.Controls.Add(Me.LblLocationCounter)
        Me.TP_Location.Controls.Add(Me.Label25)
        Me.TP_Location.Controls.Add(Me.TxtLatitude)
        Me.TP_Location.Controls.Add(Me.Label26)
        Me.TP_Location.Controls.Add(Me.Label27)
        Me.TP_Location.Controls.Add(Me.TxtNumber_Location)
        Me.TP_Location.Controls.Add(Me.BtnBulkSendLocation_Number)
        Me.TP_Location.Controls.Add(Me.BtnBulkSendLocation)
        Me.TP_Location.Controls.Add(Me.BtnSendLocation)
        Me.TP_Location.Location = New System.Drawing.Point(4, 24)
        Me.TP_Location.Name = "TP_Location"
        Me.TP_Location.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Location.Size = New System.Drawing.Size(1104, 441)
        Me.TP_Location.TabIndex = 11
        Me.TP_Location.Text = "Location"
        '
        'PGLocation
        '
        Me.PGLocation.Location = New System.Drawing.Point(158, 200)
        Me.PGLocation.MarqueeAnimationSpeed = 10
        Me.PGLocation.Name = "PGLocation"
        Me.PGLocation.Size = New System.Drawing.Size(348, 35)
        Me.PGLocation.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGLocation.TabIndex = 18
        Me.PGLocation.Visible = False
        '
        'ComLocation
        '
        Me.ComLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComLocation.FormattingEnabled = True
        Me.ComLocation.Items.AddRange(New Object() {"Single Send", "Bulk Send From File", "Bulk Send Common Msg"})
        Me.ComLocation.Location = New System.Drawing.Point(216, 51)
        Me.ComLocation.Name = "ComLocation"
        Me.ComLocation.Size = New System.Drawing.Size(230, 23)
        Me.ComLocation.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(159, 54)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 15)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Type"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(182, 171)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(30, 15)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "URL"
        '
        'TxtLocationURL
        '
        Me.TxtLocationURL.Location = New System.Drawing.Point(216, 167)
        Me.TxtLocationURL.Name = "TxtLocationURL"
        Me.TxtLocationURL.Size = New System.Drawing.Size(230, 23)
        Me.TxtLocationURL.TabIndex = 14
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(341, 142)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 15)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Address"
        '
        'TxtLocationAddress
        '
        Me.TxtLocationAddress.Location = New System.Drawing.Point(399, 138)
        Me.TxtLocationAddress.Name = "TxtLocationAddress"
        Me.TxtLocationAddress.Size = New System.Drawing.Size(229, 23)
        Me.TxtLocationAddress.TabIndex = 12
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(122, 142)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 15)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Location Name"
        '
        'TxtLocationName
        '
        Me.TxtLocationName.Location = New System.Drawing.Point(216, 138)
        Me.TxtLocationName.Name = "TxtLocationName"
        Me.TxtLocationName.Size = New System.Drawing.Size(107, 23)
        Me.TxtLocationName.TabIndex = 10
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(331, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 15)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "Longitude"
        '
        'TxtLongitude
        '
        Me.TxtLongitude.Location = New System.Drawing.Point(399, 110)
        Me.TxtLongitude.Name = "TxtLongitude"
        Me.TxtLongitude.Size = New System.Drawing.Size(107, 23)
        Me.TxtLongitude.TabIndex = 8
        '
        'LblLocationCounter
        '
        Me.LblLocationCounter.AutoSize = True
        Me.LblLocationCounter.Location = New System.Drawing.Point(512, 220)
        Me.LblLocationCounter.Name = "LblLocationCounter"
        Me.LblLocationCounter.Size = New System.Drawing.Size(27, 15)
        Me.LblLocationCounter.TabIndex = 19
        Me.LblLocationCounter.Text = "0/0"
        Me.LblLocationCounter.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(160, 113)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 15)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Latitude"
        '
        'TxtLatitude
        '
        Me.TxtLatitude.Location = New System.Drawing.Point(216, 109)
        Me.TxtLatitude.Name = "TxtLatitude"
        Me.TxtLatitude.Size = New System.Drawing.Size(107, 23)
        Me.TxtLatitude.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(379, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(107, 12)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "ie. 919876543210"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(160, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 15)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Number"
        '
        'TxtNumber_Location
        '
        Me.TxtNumber_Location.Location = New System.Drawing.Point(216, 80)
        Me.TxtNumber_Location.Name = "TxtNumber_Location"
        Me.TxtNumber_Location.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_Location.TabIndex = 3
        '
        'BtnBulkSendLocation_Number
        '
        Me.BtnBulkSendLocation_Number.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendLocation_Number.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendLocation_Number.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendLocation_Number.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendLocation_Number.Location = New System.Drawing.Point(158, 200)
        Me.BtnBulkSendLocation_Number.Name = "BtnBulkSendLocation_Number"
        Me.BtnBulkSendLocation_Number.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendLocation_Number.TabIndex = 17
        Me.BtnBulkSendLocation_Number.Text = "Bulk Send (Upload MobileNo From <csv>)"
        Me.BtnBulkSendLocation_Number.UseVisualStyleBackColor = False
        '
        'BtnBulkSendLocation
        '
        Me.BtnBulkSendLocation.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnBulkSendLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBulkSendLocation.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnBulkSendLocation.ForeColor = System.Drawing.Color.Black
        Me.BtnBulkSendLocation.Location = New System.Drawing.Point(158, 200)
        Me.BtnBulkSendLocation.Name = "BtnBulkSendLocation"
        Me.BtnBulkSendLocation.Size = New System.Drawing.Size(348, 35)
        Me.BtnBulkSendLocation.TabIndex = 16
        Me.BtnBulkSendLocation.Text = "Bulk Send Location From <csv> File"
        Me.BtnBulkSendLocation.UseVisualStyleBackColor = False
        '
        'BtnSendLocation
        '
        Me.BtnSendLocation.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendLocation.Font = New System.Drawing.Font("Cambria", 11.0!)
        Me.BtnSendLocation.ForeColor = System.Drawing.Color.Black
        Me.BtnSendLocation.Location = New System.Drawing.Point(158, 200)
        Me.BtnSendLocation.Name = "BtnSendLocation"
        Me.BtnSendLocation.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendLocation.TabIndex = 15
        Me.BtnSendLocation.Text = "Send Location"
        Me.BtnSendLocation.UseVisualStyleBackColor = False
        '
        'TP_DeliveryReport
        '
        Me.TP_DeliveryReport.BackColor = System.Drawing.Color.White
        Me.TP_DeliveryReport.Controls.Add(Me.PGDeliveryReport)
        Me.TP_DeliveryReport.Controls.Add(Me.BtnCopy_DeliveryReport)
        Me.TP_DeliveryReport.Controls.Add(Me.Label11)
        Me.TP_DeliveryReport.Controls.Add(Me.DTP_DeliveryToDate)
        Me.TP_DeliveryReport.Controls.Add(Me.DTP_DeliveryFromDate)
        Me.TP_DeliveryReport.Controls.Add(Me.BtnGetDeliveryReport)
        Me.TP_DeliveryReport.Controls.Add(Me.DGV_DeliveryReport)
        Me.TP_DeliveryReport.Location = New System.Drawing.Point(4, 24)
        Me.TP_DeliveryReport.Name = "TP_DeliveryReport"
        Me.TP_DeliveryReport.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_DeliveryReport.Size = New System.Drawing.Size(1104, 441)
        Me.TP_DeliveryReport.TabIndex = 5
        Me.TP_DeliveryReport.Text = "Delivery Report"
        Me.TP_DeliveryReport.UseVisualStyleBackColor = True
        '
        'PGDeliveryReport
        '
        Me.PGDeliveryReport.Location = New System.Drawing.Point(274, 200)
        Me.PGDeliveryReport.Name = "PGDeliveryReport"
        Me.PGDeliveryReport.Size = New System.Drawing.Size(557, 41)
        Me.PGDeliveryReport.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PGDeliveryReport.TabIndex = 6
        Me.PGDeliveryReport.Visible = False
        '
        'BtnCopy_DeliveryReport
        '
        Me.BtnCopy_DeliveryReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCopy_DeliveryReport.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnCopy_DeliveryReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCopy_DeliveryReport.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCopy_DeliveryReport.ForeColor = System.Drawing.Color.Black
        Me.BtnCopy_DeliveryReport.Location = New System.Drawing.Point(418, 5)
        Me.BtnCopy_DeliveryReport.Name = "BtnCopy_DeliveryReport"
        Me.BtnCopy_DeliveryReport.Size = New System.Drawing.Size(106, 27)
        Me.BtnCopy_DeliveryReport.TabIndex = 5
        Me.BtnCopy_DeliveryReport.Text = "Copy Report"
        Me.BtnCopy_DeliveryReport.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Date :  "
        '
        'DTP_DeliveryToDate
        '
        Me.DTP_DeliveryToDate.CustomFormat = "dd-MM-yyyy"
        Me.DTP_DeliveryToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_DeliveryToDate.Location = New System.Drawing.Point(159, 7)
        Me.DTP_DeliveryToDate.Name = "DTP_DeliveryToDate"
        Me.DTP_DeliveryToDate.Size = New System.Drawing.Size(101, 23)
        Me.DTP_DeliveryToDate.TabIndex = 2
        '
        'DTP_DeliveryFromDate
        '
        Me.DTP_DeliveryFromDate.CustomFormat = "dd-MM-yyyy"
        Me.DTP_DeliveryFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_DeliveryFromDate.Location = New System.Drawing.Point(52, 7)
        Me.DTP_DeliveryFromDate.Name = "DTP_DeliveryFromDate"
        Me.DTP_DeliveryFromDate.Size = New System.Drawing.Size(101, 23)
        Me.DTP_DeliveryFromDate.TabIndex = 1
        '
        'BtnGetDeliveryReport
        '
        Me.BtnGetDeliveryReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnGetDeliveryReport.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnGetDeliveryReport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnGetDeliveryReport.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetDeliveryReport.ForeColor = System.Drawing.Color.Black
        Me.BtnGetDeliveryReport.Location = New System.Drawing.Point(277, 5)
        Me.BtnGetDeliveryReport.Name = "BtnGetDeliveryReport"
        Me.BtnGetDeliveryReport.Size = New System.Drawing.Size(135, 27)
        Me.BtnGetDeliveryReport.TabIndex = 3
        Me.BtnGetDeliveryReport.Text = "Load Delivery Report"
        Me.BtnGetDeliveryReport.UseVisualStyleBackColor = False
        '
        'DGV_DeliveryReport
        '
        Me.DGV_DeliveryReport.AllowUserToAddRows = False
        Me.DGV_DeliveryReport.AllowUserToDeleteRows = False
        Me.DGV_DeliveryReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_DeliveryReport.BackgroundColor = System.Drawing.Color.White
        Me.DGV_DeliveryReport.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DGV_DeliveryReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_DeliveryReport.Location = New System.Drawing.Point(3, 35)
        Me.DGV_DeliveryReport.Name = "DGV_DeliveryReport"
        Me.DGV_DeliveryReport.ReadOnly = True
        Me.DGV_DeliveryReport.RowHeadersVisible = False
        Me.DGV_DeliveryReport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_DeliveryReport.Size = New System.Drawing.Size(1095, 398)
        Me.DGV_DeliveryReport.TabIndex = 4
        '
        'TP_Inbox
        '
        Me.TP_Inbox.BackColor = System.Drawing.Color.White
        Me.TP_Inbox.Controls.Add(Me.PGInbox)
        Me.TP_Inbox.Controls.Add(Me.BtnCopy_ReadInbox)
        Me.TP_Inbox.Controls.Add(Me.Label10)
        Me.TP_Inbox.Controls.Add(Me.ChkOnlyNewMesage)
        Me.TP_Inbox.Controls.Add(Me.DTP_ToDate)
        Me.TP_Inbox.Controls.Add(Me.DTP_FromDate)
        Me.TP_Inbox.Controls.Add(Me.BtnReadInbox)
        Me.TP_Inbox.Controls.Add(Me.Dgv_Inbox)
        Me.TP_Inbox.Location = New System.Drawing.Point(4, 24)
        Me.TP_Inbox.Name = "TP_Inbox"
        Me.TP_Inbox.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Inbox.Size = New System.Drawing.Size(1104, 441)
        Me.TP_Inbox.TabIndex = 4
        Me.TP_Inbox.Text = "Read Inbox"
        '
        'PGInbox
        '
        Me.PGInbox.Location = New System.Drawing.Point(274, 200)
        Me.PGInbox.Name = "PGInbox"
        Me.PGInbox.Size = New System.Drawing.Size(557, 41)
        Me.PGInbox.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PGInbox.TabIndex = 7
        Me.PGInbox.Visible = False
        '
        'BtnCopy_ReadInbox
        '
        Me.BtnCopy_ReadInbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCopy_ReadInbox.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnCopy_ReadInbox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCopy_ReadInbox.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCopy_ReadInbox.ForeColor = System.Drawing.Color.Black
        Me.BtnCopy_ReadInbox.Location = New System.Drawing.Point(368, 5)
        Me.BtnCopy_ReadInbox.Name = "BtnCopy_ReadInbox"
        Me.BtnCopy_ReadInbox.Size = New System.Drawing.Size(119, 27)
        Me.BtnCopy_ReadInbox.TabIndex = 6
        Me.BtnCopy_ReadInbox.Text = "Copy Report"
        Me.BtnCopy_ReadInbox.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Date :  "
        '
        'ChkOnlyNewMesage
        '
        Me.ChkOnlyNewMesage.AutoSize = True
        Me.ChkOnlyNewMesage.Location = New System.Drawing.Point(493, 10)
        Me.ChkOnlyNewMesage.Name = "ChkOnlyNewMesage"
        Me.ChkOnlyNewMesage.Size = New System.Drawing.Size(137, 19)
        Me.ChkOnlyNewMesage.TabIndex = 3
        Me.ChkOnlyNewMesage.Text = "Only New Messages"
        Me.ChkOnlyNewMesage.UseVisualStyleBackColor = True
        Me.ChkOnlyNewMesage.Visible = False
        '
        'DTP_ToDate
        '
        Me.DTP_ToDate.CustomFormat = "dd-MM-yyyy"
        Me.DTP_ToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_ToDate.Location = New System.Drawing.Point(159, 8)
        Me.DTP_ToDate.Name = "DTP_ToDate"
        Me.DTP_ToDate.Size = New System.Drawing.Size(101, 23)
        Me.DTP_ToDate.TabIndex = 2
        '
        'DTP_FromDate
        '
        Me.DTP_FromDate.CustomFormat = "dd-MM-yyyy"
        Me.DTP_FromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_FromDate.Location = New System.Drawing.Point(52, 8)
        Me.DTP_FromDate.Name = "DTP_FromDate"
        Me.DTP_FromDate.Size = New System.Drawing.Size(101, 23)
        Me.DTP_FromDate.TabIndex = 1
        '
        'BtnReadInbox
        '
        Me.BtnReadInbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnReadInbox.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnReadInbox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnReadInbox.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReadInbox.ForeColor = System.Drawing.Color.Black
        Me.BtnReadInbox.Location = New System.Drawing.Point(266, 5)
        Me.BtnReadInbox.Name = "BtnReadInbox"
        Me.BtnReadInbox.Size = New System.Drawing.Size(96, 27)
        Me.BtnReadInbox.TabIndex = 4
        Me.BtnReadInbox.Text = "Read Inbox"
        Me.BtnReadInbox.UseVisualStyleBackColor = False
        '
        'Dgv_Inbox
        '
        Me.Dgv_Inbox.AllowUserToAddRows = False
        Me.Dgv_Inbox.AllowUserToDeleteRows = False
        Me.Dgv_Inbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Dgv_Inbox.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_Inbox.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.Dgv_Inbox.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_Inbox.Location = New System.Drawing.Point(3, 36)
        Me.Dgv_Inbox.Name = "Dgv_Inbox"
        Me.Dgv_Inbox.ReadOnly = True
        Me.Dgv_Inbox.RowHeadersVisible = False
        Me.Dgv_Inbox.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_Inbox.Size = New System.Drawing.Size(1095, 397)
        Me.Dgv_Inbox.TabIndex = 5
        '
        'TP_GroupList
        '
        Me.TP_GroupList.BackColor = System.Drawing.Color.White
        Me.TP_GroupList.Controls.Add(Me.TxtGroupSearch)
        Me.TP_GroupList.Controls.Add(Me.LblSearch)
        Me.TP_GroupList.Controls.Add(Me.PGGroupList)
        Me.TP_GroupList.Controls.Add(Me.BtnCopySelectedGroupId)
        Me.TP_GroupList.Controls.Add(Me.BtnCopyAllGroupId)
        Me.TP_GroupList.Controls.Add(Me.BtnLoadGroupList)
        Me.TP_GroupList.Controls.Add(Me.DGV_GroupList)
        Me.TP_GroupList.Location = New System.Drawing.Point(4, 24)
        Me.TP_GroupList.Name = "TP_GroupList"
        Me.TP_GroupList.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_GroupList.Size = New System.Drawing.Size(1104, 441)
        Me.TP_GroupList.TabIndex = 8
        Me.TP_GroupList.Text = "Group List"
        '
        'TxtGroupSearch
        '
        Me.TxtGroupSearch.Location = New System.Drawing.Point(67, 36)
        Me.TxtGroupSearch.Name = "TxtGroupSearch"
        Me.TxtGroupSearch.Size = New System.Drawing.Size(322, 23)
        Me.TxtGroupSearch.TabIndex = 6
        '
        'LblSearch
        '
        Me.LblSearch.AutoSize = True
        Me.LblSearch.Location = New System.Drawing.Point(18, 40)
        Me.LblSearch.Name = "LblSearch"
        Me.LblSearch.Size = New System.Drawing.Size(43, 15)
        Me.LblSearch.TabIndex = 5
        Me.LblSearch.Text = "Search"
        '
        'PGGroupList
        '
        Me.PGGroupList.Location = New System.Drawing.Point(314, 199)
        Me.PGGroupList.Name = "PGGroupList"
        Me.PGGroupList.Size = New System.Drawing.Size(557, 41)
        Me.PGGroupList.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PGGroupList.TabIndex = 4
        Me.PGGroupList.Visible = False
        '
        'BtnCopySelectedGroupId
        '
        Me.BtnCopySelectedGroupId.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCopySelectedGroupId.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnCopySelectedGroupId.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCopySelectedGroupId.Font = New System.Drawing.Font("Candara", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCopySelectedGroupId.ForeColor = System.Drawing.Color.Black
        Me.BtnCopySelectedGroupId.Location = New System.Drawing.Point(129, 412)
        Me.BtnCopySelectedGroupId.Name = "BtnCopySelectedGroupId"
        Me.BtnCopySelectedGroupId.Size = New System.Drawing.Size(122, 23)
        Me.BtnCopySelectedGroupId.TabIndex = 3
        Me.BtnCopySelectedGroupId.Text = "Copy Selected ID"
        Me.BtnCopySelectedGroupId.UseVisualStyleBackColor = False
        '
        'BtnCopyAllGroupId
        '
        Me.BtnCopyAllGroupId.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnCopyAllGroupId.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnCopyAllGroupId.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCopyAllGroupId.Font = New System.Drawing.Font("Candara", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCopyAllGroupId.ForeColor = System.Drawing.Color.Black
        Me.BtnCopyAllGroupId.Location = New System.Drawing.Point(3, 412)
        Me.BtnCopyAllGroupId.Name = "BtnCopyAllGroupId"
        Me.BtnCopyAllGroupId.Size = New System.Drawing.Size(122, 23)
        Me.BtnCopyAllGroupId.TabIndex = 2
        Me.BtnCopyAllGroupId.Text = "Copy All ID"
        Me.BtnCopyAllGroupId.UseVisualStyleBackColor = False
        '
        'BtnLoadGroupList
        '
        Me.BtnLoadGroupList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLoadGroupList.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnLoadGroupList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnLoadGroupList.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLoadGroupList.ForeColor = System.Drawing.Color.Black
        Me.BtnLoadGroupList.Location = New System.Drawing.Point(3, 4)
        Me.BtnLoadGroupList.Name = "BtnLoadGroupList"
        Me.BtnLoadGroupList.Size = New System.Drawing.Size(1093, 27)
        Me.BtnLoadGroupList.TabIndex = 0
        Me.BtnLoadGroupList.Text = "Load Group List"
        Me.BtnLoadGroupList.UseVisualStyleBackColor = False
        '
        'DGV_GroupList
        '
        Me.DGV_GroupList.AllowUserToAddRows = False
        Me.DGV_GroupList.AllowUserToDeleteRows = False
        Me.DGV_GroupList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_GroupList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_GroupList.BackgroundColor = System.Drawing.Color.White
        Me.DGV_GroupList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_GroupList.Location = New System.Drawing.Point(3, 63)
        Me.DGV_GroupList.Name = "DGV_GroupList"
        Me.DGV_GroupList.ReadOnly = True
        Me.DGV_GroupList.RowHeadersVisible = False
        Me.DGV_GroupList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_GroupList.Size = New System.Drawing.Size(1093, 343)
        Me.DGV_GroupList.TabIndex = 1
        '
        'TP_QRCode
        '
        Me.TP_QRCode.BackColor = System.Drawing.Color.White
        Me.TP_QRCode.Controls.Add(Me.BtnLogout)
        Me.TP_QRCode.Controls.Add(Me.BtnGetQRCode)
        Me.TP_QRCode.Controls.Add(Me.LblQRCode_Status)
        Me.TP_QRCode.Controls.Add(Me.PB_QRCode)
        Me.TP_QRCode.Location = New System.Drawing.Point(4, 24)
        Me.TP_QRCode.Name = "TP_QRCode"
        Me.TP_QRCode.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_QRCode.Size = New System.Drawing.Size(1104, 441)
        Me.TP_QRCode.TabIndex = 9
        Me.TP_QRCode.Text = "QR Code"
        Me.TP_QRCode.UseVisualStyleBackColor = True
        '
        'BtnLogout
        '
        Me.BtnLogout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLogout.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnLogout.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnLogout.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLogout.ForeColor = System.Drawing.Color.Black
        Me.BtnLogout.Location = New System.Drawing.Point(9, 409)
        Me.BtnLogout.Name = "BtnLogout"
        Me.BtnLogout.Size = New System.Drawing.Size(1089, 27)
        Me.BtnLogout.TabIndex = 27
        Me.BtnLogout.Text = "Logout"
        Me.BtnLogout.UseVisualStyleBackColor = False
        Me.BtnLogout.Visible = False
        '
        'BtnGetQRCode
        '
        Me.BtnGetQRCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnGetQRCode.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnGetQRCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnGetQRCode.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetQRCode.ForeColor = System.Drawing.Color.Black
        Me.BtnGetQRCode.Location = New System.Drawing.Point(9, 7)
        Me.BtnGetQRCode.Name = "BtnGetQRCode"
        Me.BtnGetQRCode.Size = New System.Drawing.Size(1089, 27)
        Me.BtnGetQRCode.TabIndex = 24
        Me.BtnGetQRCode.Text = "Load QR Code / Status"
        Me.BtnGetQRCode.UseVisualStyleBackColor = False
        '
        'LblQRCode_Status
        '
        Me.LblQRCode_Status.BackColor = System.Drawing.Color.LemonChiffon
        Me.LblQRCode_Status.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblQRCode_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQRCode_Status.Location = New System.Drawing.Point(9, 37)
        Me.LblQRCode_Status.Name = "LblQRCode_Status"
        Me.LblQRCode_Status.Size = New System.Drawing.Size(1089, 399)
        Me.LblQRCode_Status.TabIndex = 26
        '
        'PB_QRCode
        '
        Me.PB_QRCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_QRCode.Location = New System.Drawing.Point(225, 55)
        Me.PB_QRCode.Name = "PB_QRCode"
        Me.PB_QRCode.Size = New System.Drawing.Size(150, 150)
        Me.PB_QRCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_QRCode.TabIndex = 25
        Me.PB_QRCode.TabStop = False
        '
        'TP_Image
        '
        Me.TP_Image.Controls.Add(Me.Label7)
        Me.TP_Image.Controls.Add(Me.PGImage)
        Me.TP_Image.Controls.Add(Me.Label2)
        Me.TP_Image.Controls.Add(Me.BtnBrowse_Image)
        Me.TP_Image.Controls.Add(Me.BtnSendImage)
        Me.TP_Image.Controls.Add(Me.TxtFile_Image)
        Me.TP_Image.Controls.Add(Me.TxtNumber_Image)
        Me.TP_Image.Controls.Add(Me.LblImageFile)
        Me.TP_Image.Location = New System.Drawing.Point(4, 24)
        Me.TP_Image.Name = "TP_Image"
        Me.TP_Image.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Image.Size = New System.Drawing.Size(1104, 441)
        Me.TP_Image.TabIndex = 1
        Me.TP_Image.Text = "Send Image"
        Me.TP_Image.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(313, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 12)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "ie. 919876543210"
        '
        'PGImage
        '
        Me.PGImage.Location = New System.Drawing.Point(86, 114)
        Me.PGImage.MarqueeAnimationSpeed = 10
        Me.PGImage.Name = "PGImage"
        Me.PGImage.Size = New System.Drawing.Size(348, 35)
        Me.PGImage.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGImage.TabIndex = 18
        Me.PGImage.Visible = False
        '
        'TP_PDF
        '
        Me.TP_PDF.Controls.Add(Me.TxtNumber_PDF)
        Me.TP_PDF.Controls.Add(Me.Label8)
        Me.TP_PDF.Controls.Add(Me.PGPDF)
        Me.TP_PDF.Controls.Add(Me.Label3)
        Me.TP_PDF.Controls.Add(Me.BtnBrowse_PDF)
        Me.TP_PDF.Controls.Add(Me.BtnSendPDF)
        Me.TP_PDF.Controls.Add(Me.TxtFile_PDF)
        Me.TP_PDF.Controls.Add(Me.Label4)
        Me.TP_PDF.Location = New System.Drawing.Point(4, 24)
        Me.TP_PDF.Name = "TP_PDF"
        Me.TP_PDF.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_PDF.Size = New System.Drawing.Size(1104, 441)
        Me.TP_PDF.TabIndex = 2
        Me.TP_PDF.Text = "Send PDF"
        Me.TP_PDF.UseVisualStyleBackColor = True
        '
        'TxtNumber_PDF
        '
        Me.TxtNumber_PDF.Location = New System.Drawing.Point(162, 76)
        Me.TxtNumber_PDF.Name = "TxtNumber_PDF"
        Me.TxtNumber_PDF.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_PDF.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(324, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 12)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "ie. 919876543210"
        '
        'PGPDF
        '
        Me.PGPDF.Location = New System.Drawing.Point(104, 134)
        Me.PGPDF.MarqueeAnimationSpeed = 10
        Me.PGPDF.Name = "PGPDF"
        Me.PGPDF.Size = New System.Drawing.Size(348, 35)
        Me.PGPDF.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGPDF.TabIndex = 22
        Me.PGPDF.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(104, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 15)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Number"
        '
        'BtnBrowse_PDF
        '
        Me.BtnBrowse_PDF.BackColor = System.Drawing.Color.White
        Me.BtnBrowse_PDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse_PDF.Location = New System.Drawing.Point(424, 105)
        Me.BtnBrowse_PDF.Name = "BtnBrowse_PDF"
        Me.BtnBrowse_PDF.Size = New System.Drawing.Size(28, 23)
        Me.BtnBrowse_PDF.TabIndex = 21
        Me.BtnBrowse_PDF.Text = "..."
        Me.BtnBrowse_PDF.UseVisualStyleBackColor = False
        '
        'BtnSendPDF
        '
        Me.BtnSendPDF.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendPDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendPDF.Font = New System.Drawing.Font("Cambria", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSendPDF.ForeColor = System.Drawing.Color.Black
        Me.BtnSendPDF.Location = New System.Drawing.Point(104, 134)
        Me.BtnSendPDF.Name = "BtnSendPDF"
        Me.BtnSendPDF.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendPDF.TabIndex = 16
        Me.BtnSendPDF.Text = "Send PDF"
        Me.BtnSendPDF.UseVisualStyleBackColor = False
        '
        'TxtFile_PDF
        '
        Me.TxtFile_PDF.Location = New System.Drawing.Point(162, 105)
        Me.TxtFile_PDF.Name = "TxtFile_PDF"
        Me.TxtFile_PDF.Size = New System.Drawing.Size(256, 23)
        Me.TxtFile_PDF.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(104, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 15)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "File"
        '
        'TP_Excel
        '
        Me.TP_Excel.Controls.Add(Me.Label9)
        Me.TP_Excel.Controls.Add(Me.PGExcel)
        Me.TP_Excel.Controls.Add(Me.Label5)
        Me.TP_Excel.Controls.Add(Me.BtnBrowse_Excel)
        Me.TP_Excel.Controls.Add(Me.BtnSendExcel)
        Me.TP_Excel.Controls.Add(Me.TxtFile_Excel)
        Me.TP_Excel.Controls.Add(Me.TxtNumber_Excel)
        Me.TP_Excel.Controls.Add(Me.Label6)
        Me.TP_Excel.Location = New System.Drawing.Point(4, 24)
        Me.TP_Excel.Name = "TP_Excel"
        Me.TP_Excel.Size = New System.Drawing.Size(1104, 441)
        Me.TP_Excel.TabIndex = 3
        Me.TP_Excel.Text = "Send Excel"
        Me.TP_Excel.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(308, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 12)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "ie. 919876543210"
        '
        'PGExcel
        '
        Me.PGExcel.Location = New System.Drawing.Point(88, 117)
        Me.PGExcel.MarqueeAnimationSpeed = 10
        Me.PGExcel.Name = "PGExcel"
        Me.PGExcel.Size = New System.Drawing.Size(348, 35)
        Me.PGExcel.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.PGExcel.TabIndex = 28
        Me.PGExcel.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(88, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 15)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Number"
        '
        'BtnBrowse_Excel
        '
        Me.BtnBrowse_Excel.BackColor = System.Drawing.Color.White
        Me.BtnBrowse_Excel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse_Excel.Location = New System.Drawing.Point(408, 88)
        Me.BtnBrowse_Excel.Name = "BtnBrowse_Excel"
        Me.BtnBrowse_Excel.Size = New System.Drawing.Size(28, 23)
        Me.BtnBrowse_Excel.TabIndex = 27
        Me.BtnBrowse_Excel.Text = "..."
        Me.BtnBrowse_Excel.UseVisualStyleBackColor = False
        '
        'BtnSendExcel
        '
        Me.BtnSendExcel.BackColor = System.Drawing.Color.PaleTurquoise
        Me.BtnSendExcel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSendExcel.Font = New System.Drawing.Font("Cambria", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSendExcel.ForeColor = System.Drawing.Color.Black
        Me.BtnSendExcel.Location = New System.Drawing.Point(88, 117)
        Me.BtnSendExcel.Name = "BtnSendExcel"
        Me.BtnSendExcel.Size = New System.Drawing.Size(348, 35)
        Me.BtnSendExcel.TabIndex = 22
        Me.BtnSendExcel.Text = "Send Excel"
        Me.BtnSendExcel.UseVisualStyleBackColor = False
        '
        'TxtFile_Excel
        '
        Me.TxtFile_Excel.Location = New System.Drawing.Point(146, 88)
        Me.TxtFile_Excel.Name = "TxtFile_Excel"
        Me.TxtFile_Excel.Size = New System.Drawing.Size(256, 23)
        Me.TxtFile_Excel.TabIndex = 26
        '
        'TxtNumber_Excel
        '
        Me.TxtNumber_Excel.Location = New System.Drawing.Point(146, 59)
        Me.TxtNumber_Excel.Name = "TxtNumber_Excel"
        Me.TxtNumber_Excel.Size = New System.Drawing.Size(163, 23)
        Me.TxtNumber_Excel.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(88, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 15)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "File"
        '
        'TP_Settings
        '
        Me.TP_Settings.Controls.Add(Me.LblGetBalance)
        Me.TP_Settings.Controls.Add(Me.Label44)
        Me.TP_Settings.Controls.Add(Me.Panel4)
        Me.TP_Settings.Controls.Add(Me.BtnUpdateWebhookURL)
        Me.TP_Settings.Controls.Add(Me.TxtWebhookURL)
        Me.TP_Settings.Controls.Add(Me.BtnLoadWebhookURL)
        Me.TP_Settings.Controls.Add(Me.Label42)
        Me.TP_Settings.Controls.Add(Me.Label43)
        Me.TP_Settings.Controls.Add(Me.BtnCancelQueue)
        Me.TP_Settings.Controls.Add(Me.LblQueueCount)
        Me.TP_Settings.Controls.Add(Me.Label39)
        Me.TP_Settings.Controls.Add(Me.BtnGetQueueCount)
        Me.TP_Settings.Controls.Add(Me.Label40)
        Me.TP_Settings.Controls.Add(Me.Panel3)
        Me.TP_Settings.Controls.Add(Me.Panel2)
        Me.TP_Settings.Location = New System.Drawing.Point(4, 24)
        Me.TP_Settings.Name = "TP_Settings"
        Me.TP_Settings.Padding = New System.Windows.Forms.Padding(3)
        Me.TP_Settings.Size = New System.Drawing.Size(1104, 441)
        Me.TP_Settings.TabIndex = 13
        Me.TP_Settings.Text = "Settings"
        Me.TP_Settings.UseVisualStyleBackColor = True
        '
        'LblGetBalance
        '
        Me.LblGetBalance.BackColor = System.Drawing.Color.Aquamarine
        Me.LblGetBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblGetBalance.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGetBalance.Location = New System.Drawing.Point(8, 214)
        Me.LblGetBalance.Name = "LblGetBalance"
        Me.LblGetBalance.Size = New System.Drawing.Size(89, 23)
        Me.LblGetBalance.TabIndex = 12
        Me.LblGetBalance.Text = "Balance"
        '
        'Label44
        '
        Me.Label44.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.BackColor = System.Drawing.Color.Aquamarine
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Location = New System.Drawing.Point(8, 231)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(1088, 6)
        Me.Label44.TabIndex = 13
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.LblBalanceCount)
        Me.Panel4.Controls.Add(Me.BtnLoadBalance)
        Me.Panel4.Location = New System.Drawing.Point(8, 236)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1088, 62)
        Me.Panel4.TabIndex = 14
        '
        'LblBalanceCount
        '
        Me.LblBalanceCount.AutoSize = True
        Me.LblBalanceCount.Location = New System.Drawing.Point(138, 19)
        Me.LblBalanceCount.Name = "LblBalanceCount"
        Me.LblBalanceCount.Size = New System.Drawing.Size(94, 15)
        Me.LblBalanceCount.TabIndex = 5
        Me.LblBalanceCount.Text = "Balance Count : "
        '
        'BtnLoadBalance
        '
        Me.BtnLoadBalance.BackColor = System.Drawing.Color.Honeydew
        Me.BtnLoadBalance.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnLoadBalance.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLoadBalance.Location = New System.Drawing.Point(4, 12)
        Me.BtnLoadBalance.Name = "BtnLoadBalance"
        Me.BtnLoadBalance.Size = New System.Drawing.Size(128, 29)
        Me.BtnLoadBalance.TabIndex = 4
        Me.BtnLoadBalance.Text = "Load Balance"
        Me.BtnLoadBalance.UseVisualStyleBackColor = False
        '
        'BtnUpdateWebhookURL
        '
        Me.BtnUpdateWebhookURL.BackColor = System.Drawing.Color.Honeydew
        Me.BtnUpdateWebhookURL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnUpdateWebhookURL.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnUpdateWebhookURL.Location = New System.Drawing.Point(464, 161)
        Me.BtnUpdateWebhookURL.Name = "BtnUpdateWebhookURL"
        Me.BtnUpdateWebhookURL.Size = New System.Drawing.Size(128, 29)
        Me.BtnUpdateWebhookURL.TabIndex = 9
        Me.BtnUpdateWebhookURL.Text = "Update URL"
        Me.BtnUpdateWebhookURL.UseVisualStyleBackColor = False
        '
        'TxtWebhookURL
        '
        Me.TxtWebhookURL.Location = New System.Drawing.Point(145, 165)
        Me.TxtWebhookURL.Name = "TxtWebhookURL"
        Me.TxtWebhookURL.Size = New System.Drawing.Size(313, 23)
        Me.TxtWebhookURL.TabIndex = 8
        '
        'BtnLoadWebhookURL
        '
        Me.BtnLoadWebhookURL.BackColor = System.Drawing.Color.Honeydew
        Me.BtnLoadWebhookURL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnLoadWebhookURL.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLoadWebhookURL.Location = New System.Drawing.Point(13, 161)
        Me.BtnLoadWebhookURL.Name = "BtnLoadWebhookURL"
        Me.BtnLoadWebhookURL.Size = New System.Drawing.Size(128, 29)
        Me.BtnLoadWebhookURL.TabIndex = 7
        Me.BtnLoadWebhookURL.Text = "Load Webhook"
        Me.BtnLoadWebhookURL.UseVisualStyleBackColor = False
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Aquamarine
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(8, 116)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(89, 23)
        Me.Label42.TabIndex = 5
        Me.Label42.Text = "Webhook"
        '
        'Label43
        '
        Me.Label43.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label43.BackColor = System.Drawing.Color.Aquamarine
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Location = New System.Drawing.Point(8, 133)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(1088, 6)
        Me.Label43.TabIndex = 6
        '
        'BtnCancelQueue
        '
        Me.BtnCancelQueue.BackColor = System.Drawing.Color.Honeydew
        Me.BtnCancelQueue.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnCancelQueue.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancelQueue.Location = New System.Drawing.Point(300, 54)
        Me.BtnCancelQueue.Name = "BtnCancelQueue"
        Me.BtnCancelQueue.Size = New System.Drawing.Size(128, 29)
        Me.BtnCancelQueue.TabIndex = 4
        Me.BtnCancelQueue.Text = "Cancel Queue"
        Me.BtnCancelQueue.UseVisualStyleBackColor = False
        Me.BtnCancelQueue.Visible = False
        '
        'LblQueueCount
        '
        Me.LblQueueCount.AutoSize = True
        Me.LblQueueCount.Location = New System.Drawing.Point(147, 61)
        Me.LblQueueCount.Name = "LblQueueCount"
        Me.LblQueueCount.Size = New System.Drawing.Size(86, 15)
        Me.LblQueueCount.TabIndex = 3
        Me.LblQueueCount.Text = "Queue Count : "
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Aquamarine
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("Century Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(8, 15)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(89, 23)
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "Queue"
        '
        'BtnGetQueueCount
        '
        Me.BtnGetQueueCount.BackColor = System.Drawing.Color.Honeydew
        Me.BtnGetQueueCount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnGetQueueCount.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGetQueueCount.Location = New System.Drawing.Point(13, 54)
        Me.BtnGetQueueCount.Name = "BtnGetQueueCount"
        Me.BtnGetQueueCount.Size = New System.Drawing.Size(128, 29)
        Me.BtnGetQueueCount.TabIndex = 0
        Me.BtnGetQueueCount.Text = "Load Queue Count"
        Me.BtnGetQueueCount.UseVisualStyleBackColor = False
        '
        'Label40
        '
        Me.Label40.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label40.BackColor = System.Drawing.Color.Aquamarine
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label40.Location = New System.Drawing.Point(8, 32)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(1088, 6)
        Me.Label40.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(8, 138)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1088, 62)
        Me.Panel3.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(8, 37)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1088, 62)
        Me.Panel2.TabIndex = 10
        '
        'BtnMenu_Logout
        '
        Me.BtnMenu_Logout.BackColor = System.Drawing.Color.LightCyan
        Me.BtnMenu_Logout.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnMenu_Logout.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMenu_Logout.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu_Logout.Location = New System.Drawing.Point(1046, 1)
        Me.BtnMenu_Logout.Name = "BtnMenu_Logout"
        Me.BtnMenu_Logout.Size = New System.Drawing.Size(59, 25)
        Me.BtnMenu_Logout.TabIndex = 19
        Me.BtnMenu_Logout.Text = "Logout"
        Me.BtnMenu_Logout.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnMenu_Logout.UseVisualStyleBackColor = False
        '
        'TM_QRCode
        '
        Me.TM_QRCode.Interval = 60000
        '
        'LblLoading
        '
        Me.LblLoading.BackColor = System.Drawing.Color.LightYellow
        Me.LblLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblLoading.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLoading.Location = New System.Drawing.Point(0, 0)
        Me.LblLoading.Name = "LblLoading"
        Me.LblLoading.Size = New System.Drawing.Size(1112, 469)
        Me.LblLoading.TabIndex = 20
        Me.LblLoading.Text = "Loading . . ."
        Me.LblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmSendWhatsApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1112, 469)
        Me.Controls.Add(Me.BtnMenu_Logout)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.LblLoading)
        Me.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "FrmSendWhatsApp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Notification Services"
        Me.TabControl.ResumeLayout(False)
        Me.TP_SendMessage.ResumeLayout(False)
        Me.TP_SendMessage.PerformLayout()
        Me.TP_SendFile.ResumeLayout(False)
        Me.TP_SendFile.PerformLayout()
        Me.TP_SendFileWithText.ResumeLayout(False)
        Me.TP_SendFileWithText.PerformLayout()
        Me.TP_BulkSend.ResumeLayout(False)
        Me.TP_BulkSend.PerformLayout()
        Me.PnFiles.ResumeLayout(False)
        Me.PnFiles.PerformLayout()
        CType(Me.DGV_BulkSend_File, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnFooter.ResumeLayout(False)
        Me.PnFooter.PerformLayout()
        Me.PnLocation.ResumeLayout(False)
        Me.PnLocation.PerformLayout()
        Me.PnSubType.ResumeLayout(False)
        Me.PnSubType.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PnQuickReply.ResumeLayout(False)
        Me.PnURLDetails.ResumeLayout(False)
        Me.PnURLDetails.PerformLayout()
        Me.PnCallDetails.ResumeLayout(False)
        Me.PnCallDetails.PerformLayout()
        Me.PnQuickReplyButton.ResumeLayout(False)
        Me.PnQuickReplyButton.PerformLayout()
        Me.PnList.ResumeLayout(False)
        Me.PnList.PerformLayout()
        CType(Me.DGV_BulkSend_List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_BulkSend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnHeader.ResumeLayout(False)
        Me.PnHeader.PerformLayout()
        Me.TP_Contact.ResumeLayout(False)
        Me.TP_Contact.PerformLayout()
        Me.TP_Location.ResumeLayout(False)
        Me.TP_Location.PerformLayout()
        Me.TP_DeliveryReport.ResumeLayout(False)
        Me.TP_DeliveryReport.PerformLayout()
        CType(Me.DGV_DeliveryReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_Inbox.ResumeLayout(False)
        Me.TP_Inbox.PerformLayout()
        CType(Me.Dgv_Inbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_GroupList.ResumeLayout(False)
        Me.TP_GroupList.PerformLayout()
        CType(Me.DGV_GroupList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_QRCode.ResumeLayout(False)
        CType(Me.PB_QRCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_Image.ResumeLayout(False)
        Me.TP_Image.PerformLayout()
        Me.TP_PDF.ResumeLayout(False)
        Me.TP_PDF.PerformLayout()
        Me.TP_Excel.ResumeLayout(False)
        Me.TP_Excel.PerformLayout()
        Me.TP_Settings.ResumeLayout(False)
        Me.TP_Settings.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
