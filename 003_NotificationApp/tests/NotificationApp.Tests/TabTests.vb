''' <summary>
''' Each tab's job of FrmSendWhatsApp as Module1 opens it, with Notify.Lib beside the program
''' pointing uploads at the stand-in's FTP: the tab selected, its fields filled and its buttons
''' clicked as a user does, the boxes answered, checked on the stand-in's store, the grid or the box.
''' </summary>
<Collection("StandIns")>
Public Class TabTests
    Implements IDisposable
    Private ReadOnly Svc As StandIns
    Private ReadOnly Boxes As New Closer
    ''' <summary>
    ''' Notify.Lib sits next to the executable and is read when the window opens. Each line is a
    ''' key, a dash and a value; the file is written here and deleted in Dispose.
    ''' </summary>
    Private ReadOnly NotifyLib As String = Application.StartupPath & "\Notify.Lib"
    ''' <summary>
    ''' The four FTP settings: server, user, password, and the web folder path that uploaded files
    ''' are linked under.
    ''' </summary>
    Private ReadOnly Ftp As String() = {"FtpURL-ftp://127.0.0.1:2121", "FtpUserName-ftpuser", "FtpPassword-ftppass", "FtpFolderPath-http://127.0.0.1:5080/userdata"}
    ''' <summary>
    ''' Set by each Run and read by Sent, so the checks look at the account of the last window
    ''' opened.
    ''' </summary>
    Private Token As String

    Public Sub New(Svc As StandIns)
        Me.Svc = Svc
        ' With the inbox flag on and the tab list below, the window shows those tabs. Logging is
        ' switched on, and a zero-second gap keeps bulk sends from waiting between rows.
        IsInboxAvailable = True
        WriteLib("ShowTabList-SendMessage,SendFileWithText,Contact,Location,BulkSend", "WRITELOGFILE-Y", "BULKSENDGAPINSECOND-0")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
        File.Delete(NotifyLib)
    End Sub

    Private Sub WriteLib(ParamArray Lines() As String)
        ' The four FTP lines are always appended after the given lines.
        File.WriteAllLines(NotifyLib, Lines.Concat(Ftp))
    End Sub

    ''' <summary>Opens the window for a new account, runs Job once it is shown, then closes it.</summary>
    Private Sub Run(Job As Action(Of FrmSendWhatsApp), Optional Account As String = "")
        ' A new account per run, with the shared client rebuilt for it so every call the window
        ' makes goes to that account.
        Token = Svc.NewAccount(Account)
        ClsNotificationApp_I = New notificationDll.ClsNotificationApp(Token)
        Dim Started As Boolean = False, Done As Boolean = False
        ' Each shown form is dispatched here. A Yes button is clicked later through BeginInvoke,
        ' once the box's own message loop is running; an "Open" dialog is answered with the path
        ' ClickChoosing left in its Tag; and the first showing of the main window posts Job to run
        ' inside ShowDialog's loop.
        Boxes.OnForm = Function(F)
                           ' The "&" is removed so a mnemonic caption such as "&Yes" still
                           ' matches.
                           Dim Yes As Button = F.Controls.OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = "Yes")
                           If Yes IsNot Nothing Then
                               F.BeginInvoke(New Action(AddressOf Yes.PerformClick))
                           ElseIf F.Text = "Open" Then
                               F.BeginInvoke(New Action(Sub() Closer.ChooseFile(F, CStr(F.Tag))))
                           ElseIf TypeOf F Is FrmSendWhatsApp And Not Started Then
                               Started = True
                               F.BeginInvoke(New Action(Sub()
                                                            Try
                                                                Job(DirectCast(F, FrmSendWhatsApp))
                                                            Finally
                                                                ' Done is set in Finally, so a failing Job still
                                                                ' ends the run instead of keeping the window in its
                                                                ' job.
                                                                Done = True
                                                            End Try
                                                        End Sub))
                           Else
                               ' For any other form this returns False, and for the main window it
                               ' returns True only while its job is still running.
                               Return TypeOf F Is FrmSendWhatsApp And Not Done
                           End If
                           Return True
                       End Function
        Using W As New FrmSendWhatsApp
            ' ShowDialog blocks until the window closes, so Run returns only after Job has
            ' finished.
            W.ShowDialog()
        End Using
    End Sub

    Private Function Csv(ParamArray Lines() As String) As String
        ' Each CSV gets a unique name under Svc.DataDir, so tests never share an import file.
        Dim Name As String = Path.Combine(Svc.DataDir, Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllLines(Name, Lines)
        Return Name
    End Function

    ''' <summary>Clicks a button whose click opens a file dialog; the dialog is answered with FileName.</summary>
    Private Sub ClickChoosing(Button As Button, FileName As String)
        ' Wraps the current handler to tag the "Open" dialog with FileName. The old handler is put
        ' back after PerformClick returns, which for a modal dialog is after the dialog has
        ' closed.
        Dim Answer As Func(Of Form, Boolean) = Boxes.OnForm
        Boxes.OnForm = Function(F)
                           If F.Text = "Open" Then F.Tag = FileName
                           Return Answer(F)
                       End Function
        Button.PerformClick()
        Boxes.OnForm = Answer
    End Sub

    Private Function Sent() As List(Of String)
        ' Each stored message as "kind phone fields", so one list comparison checks number, kind
        ' and content.
        Return Svc.Messages(Token).Select(Function(M) M("Kind").ToString & " " & M("Phone").ToString & " " & M("Fields").ToString(Newtonsoft.Json.Formatting.None)).ToList()
    End Function

    <Fact>
    Public Sub SingleSendChecksThenUploadsTheFileWithItsText()
        Dim Invoice As String = Path.Combine(Svc.DataDir, "invoice.txt")
        File.WriteAllText(Invoice, "100")
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_SendFileWithText
                ' Three clicks in order: the short number is refused first, then the missing file,
                ' then the real file is sent. The "Notification Services" boxes are filtered out
                ' of the check; fileSize "3" is the byte count of "100".
                W.TxtNumber_FILEText.Text = "91987"
                W.BtnSendFILEText.PerformClick()
                W.TxtNumber_FILEText.Text = "919876543210"
                W.TxtFile_FILEText.Text = Invoice & ".gone"
                W.BtnSendFILEText.PerformClick()
                W.TxtFile_FILEText.Text = Invoice
                W.TxtFileText.Text = "Your invoice"
                W.BtnSendFILEText.PerformClick()
            End Sub)

        Assert.Equal({"Invalid Number.", "File Not Found.", "File Sent."}, Boxes.Seen.Where(Function(S) S <> "Notification Services"))
        Assert.Equal({"sendFile 919876543210 {""file"":""http://127.0.0.1:5080/userdata/invoice.txt"",""message"":""Your invoice"",""fileSize"":""3""}"}, Sent())
    End Sub

    <Fact>
    Public Sub BulkCsvSendLogsTheRefusedLine()
        ' The second row's number is refused by the service, so only the first row is sent. The
        ' refused row ends the completion report and is also written to an error log file.
        Dim Lines As String = Csv("919811111111,Hello", "12345,Bad number")
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_SendMessage
                W.ComSendText.Text = "Bulk Send From File"
                ClickChoosing(W.BtnBulkSendText, Lines)
            End Sub)

        Assert.Equal({"sendText 919811111111 {""message"":""Hello""}"}, Sent())
        Dim Report As String = Boxes.Seen.Single(Function(S) S.StartsWith("Message Sending Completed."))
        Assert.EndsWith("MobileNo. 12345 | Api Error: {status:error,message:Invalid phone number 12345}" & vbCrLf, Report)
        ' The prefix "Error Log File Saved At : " is 26 characters long, so Substring(26) leaves
        ' only the file path.
        Dim LogFile As String = Boxes.Seen.Single(Function(S) S.StartsWith("Error Log File Saved At : ")).Substring(26)
        Assert.Contains("MobileNo. 12345 | Api Error:", File.ReadAllText(LogFile))
        File.Delete(LogFile)
    End Sub

    <Fact>
    Public Sub BulkSendFillsPlaceholdersAndRowButtons()
        ' The second row repeats the first number and is dropped, so the grid ends with two rows
        ' and two messages. <Name> and <C> take the row's second and third columns, and <Random>
        ' becomes "#" followed by six digits.
        Dim Contacts As String = Csv("919866666666,Ravi,Gold", "919866666666,Ravi again,Silver", "919877777777,Meena,Bronze")
        Dim Statuses As List(Of Object) = Nothing
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_BulkSend
                ClickChoosing(W.BtnImportFromExcel, Contacts)
                W.RbQuickReply.Checked = True
                W.TxtBulkSend_Text.Text = "Hi <Name>, <C> member <Random>"
                ' Button 1 takes its text from column C on each row, while button 2 is the fixed
                ' "Stop".
                W.ChkDynamicText_Btn1.Checked = True
                W.ComDynamicText_Btn1.SelectedValue = "C"
                W.TxtButton2.Text = "Stop"
                W.BtnBulkSend.PerformClick()
                Statuses = W.DGV_BulkSend.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("Status").Value).ToList()
            End Sub)

        Dim Messages = Svc.Messages(Token)
        Assert.Equal({"919866666666", "919877777777"}, Messages.Select(Function(M) M("Phone").ToString))
        Assert.Matches("^Hi Ravi, Gold member #\d{6}$", Messages(0)("Fields")("message").ToString)
        Assert.Equal({"Gold", "Stop"}, {Messages(0)("Fields")("button1").ToString, Messages(0)("Fields")("button2").ToString})
        Assert.Equal("Bronze", Messages(1)("Fields")("button1").ToString)
        Assert.Equal({"Success", "Success"}, Statuses)
    End Sub

    <Fact>
    Public Sub BulkSendTakesEachRowsFileFromItsColumn()
        File.WriteAllText(Path.Combine(Svc.DataDir, "userdata", "r.txt"), "r")
        Dim Local As String = Path.Combine(Svc.DataDir, "menu.txt")
        File.WriteAllText(Local, "menu")
        ' One row gives a link, which is sent as is; the other gives a local path, which is
        ' uploaded and sent as a link under the FTP folder path.
        Dim Contacts As String = Csv("919866666666,Ravi,http://127.0.0.1:5080/userdata/r.txt", "919877777777,Meena," & Local)
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_BulkSend
                ClickChoosing(W.BtnImportFromExcel, Contacts)
                W.ChkDynamicFiles.Checked = True
                W.ComBulkSend_FileColumn.SelectedItem = "<C>"
                W.BtnBulkSend_FileColumn_Add.PerformClick()
                W.BtnBulkSend.PerformClick()
            End Sub)

        Assert.Equal({"http://127.0.0.1:5080/userdata/r.txt", "http://127.0.0.1:5080/userdata/menu.txt"}, Svc.Messages(Token).Select(Function(M) M("Fields")("file").ToString))
    End Sub

    <Fact>
    Public Sub ImportOfALockedFileTellsTheUser()
        Dim Contacts As String = Csv("919866666666,Ravi")
        ' FileShare.None keeps the import from opening the file, and the box the user sees must
        ' name its path.
        Using Lock As New FileStream(Contacts, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Run(Sub(W)
                    W.TabControl.SelectedTab = W.TP_BulkSend
                    ClickChoosing(W.BtnImportFromExcel, Contacts)
                End Sub)
        End Using

        Assert.Contains(Boxes.Seen, Function(S) S.Contains(Contacts))
    End Sub

    <Fact>
    Public Sub GroupsAndTheirMembersIntoTheBulkList()
        Dim Numbers As List(Of String) = Nothing
        Run(Sub(W)
                ' Two groups are created. Importing groups adds both group ids, and importing
                ' group contacts opens the picker, where the "Sta" filter leaves the first group
                ' at row 0 and only its two members are added.
                Svc.Admin("group", Token, "id=120363001@g.us&name=Staff&members=919811111111,919822222222")
                Svc.Admin("group", Token, "id=120363002@g.us&name=Buyers&members=919833333333")
                Boxes.OnForm = Function(F)
                                   Dim Picker As FrmSelect = TryCast(F, FrmSelect)
                                   If Picker Is Nothing Then Return TypeOf F Is FrmSendWhatsApp
                                   Picker.TxtSearch.Text = "Sta"
                                   Picker.DGV_GroupList.Rows(0).Cells("Tik").Value = True
                                   ' The Select click is posted so it runs once the picker's own
                                   ' loop is running.
                                   Picker.BeginInvoke(New Action(AddressOf Picker.BtnSelect.PerformClick))
                                   Return True
                               End Function
                W.TabControl.SelectedTab = W.TP_BulkSend
                W.BtnImportGroups.PerformClick()
                W.BtnImportGroupContacts.PerformClick()
                Numbers = W.DGV_BulkSend.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("MobileNo").Value)).ToList()
                Boxes.OnForm = Nothing
            End Sub)

        Assert.Equal({"120363001@g.us", "120363002@g.us", "919811111111", "919822222222"}, Numbers)
    End Sub

    <Fact>
    Public Sub ReportAndInboxRowsByKind()
        Dim Report As DataTable = Nothing, Inbox As DataTable = Nothing
        Run(Sub(W)
                ' One sent text is marked delivered and read, and four incoming messages of
                ' different kinds arrive. The only boxes expected are the "Notification Services"
                ' ones.
                ClsNotificationApp_I.SendText("919811111111", "Hello")
                Svc.Admin("deliver", Token, "read=true")
                Svc.Admin("incoming", Token, "phone=919855555555&text=Hi")
                Svc.Admin("incoming", Token, "phone=919855555556&text=pic&link=http://127.0.0.1:5080/userdata/a.png")
                Svc.Admin("incoming", Token, "phone=919855555557&lat=12.5&lng=77.6&name=Office")
                Svc.Admin("incoming", Token, "phone=919855555558&contact=919800000000")
                W.TabControl.SelectedTab = W.TP_DeliveryReport
                W.BtnGetDeliveryReport.PerformClick()
                W.TabControl.SelectedTab = W.TP_Inbox
                W.BtnReadInbox.PerformClick()
                Report = DirectCast(W.DGV_DeliveryReport.DataSource, DataTable)
                Inbox = DirectCast(W.Dgv_Inbox.DataSource, DataTable)
            End Sub)

        Assert.Equal({"Notification Services"}, Boxes.Seen.Distinct())
        Dim Row As DataRow = Report.Rows.Cast(Of DataRow).Single()
        Assert.Equal({"919811111111", "Hello", "read", "Text"}, {Row("Phone"), Row("Text"), Row("StatusInfo"), Row("MediaType")})
        Assert.IsType(Of Date)(Row("Read_At"))
        ' For a location, the name, padding spaces and "lat, lng" fill Text. A text or contact row
        ' has an empty File field, which leaves the trailing space in each expected string.
        Assert.Equal({"Text Hi ", "image pic http://127.0.0.1:5080/userdata/a.png", "Location Office     12.5, 77.6 ", "Contact 919800000000 "},
                     Inbox.Rows.Cast(Of DataRow).OrderBy(Function(R) R("Phone")).Select(Function(R) R("MediaType") & " " & R("Text") & " " & R("File")))
    End Sub

    <Fact>
    Public Sub EmptyReportAndEmptyInboxSayNoDataFound()
        Dim Report As Object = Nothing
        Run(Sub(W)
                ClsNotificationApp_I.SendText("919811111111", "Hello")
                Svc.Admin("deliver", Token)
                Svc.Admin("incoming", Token, "phone=919855555555&text=Hi")
                W.TabControl.SelectedTab = W.TP_DeliveryReport
                ' A date range with no messages leaves the report grid without a data source.
                ' Reading only new messages twice leaves the second read with nothing, and
                ' together these give the two "No Data Found" boxes.
                W.DTP_DeliveryFromDate.Value = New Date(2020, 1, 1)
                W.DTP_DeliveryToDate.Value = New Date(2020, 1, 31)
                W.BtnGetDeliveryReport.PerformClick()
                Report = W.DGV_DeliveryReport.DataSource
                W.TabControl.SelectedTab = W.TP_Inbox
                W.ChkOnlyNewMesage.Checked = True
                W.BtnReadInbox.PerformClick()
                W.BtnReadInbox.PerformClick()
            End Sub)

        Assert.Null(Report)
        Assert.Equal({"No Data Found...!!!", "No Data Found...!!!"}, Boxes.Seen.Where(Function(S) S <> "Notification Services"))
    End Sub

    <Fact>
    Public Sub CopyingAnEmptyReportOrInboxSaysNoDataFound()
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_DeliveryReport
                ' Nothing has been loaded, so both copy buttons find empty grids.
                W.BtnCopy_DeliveryReport.PerformClick()
                W.TabControl.SelectedTab = W.TP_Inbox
                W.BtnCopy_ReadInbox.PerformClick()
            End Sub)

        Assert.Equal({"No Data Found...!!!", "No Data Found...!!!"}, Boxes.Seen.Where(Function(S) S <> "Notification Services"))
    End Sub

    <Fact>
    Public Sub BalanceTextWithExpiryReordered()
        Dim Text As String = ""
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_Settings
                W.BtnLoadBalance.PerformClick()
                Text = W.LblBalanceCount.Text
            End Sub, "quota=50&usage=8&expiry=2031-02-28")

        ' Quota 50 minus usage 8 gives 42, and the expiry is reordered to day-month-year. The
        ' backup credit fields show the raw quota and the unformatted expiry.
        Assert.Equal("Balance : 42 | Expiry Date : 28-02-2031  |  Backup Credit : 50 | Backup Credit Days : 2031-02-28", Text)
    End Sub

    <Fact>
    Public Sub QRCodeUntilLinkedThenStatusAndPortalLogout()
        Dim Scan As Drawing.Image = Nothing, Status As String = ""
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_QRCode
                ' A shorter timer interval makes the link poll fast. The loop pumps messages for
                ' up to ten seconds until the timer switches itself off after seeing the account
                ' linked.
                W.TM_QRCode.Interval = 200
                W.BtnGetQRCode.PerformClick()
                Scan = W.PB_QRCode.Image
                Svc.Admin("link", Token, "wid=919999999999&name=Shop")
                Dim Until As Date = Now.AddSeconds(10)
                Do Until W.TM_QRCode.Enabled = False Or Now > Until
                    Application.DoEvents()
                Loop
                Status = W.LblQRCode_Status.Text
                W.BtnLogout.PerformClick()
            End Sub)

        Assert.NotNull(Scan)
        ' A new account with no quota set shows balance 100 and an expiry one year from today.
        Assert.Equal("Status : " & vbTab & vbTab & "Connected" & vbCrLf & "InstanceID : " & vbTab & vbTab & Token & vbCrLf & "WhatsAppID : " & vbTab & vbTab & "919999999999" & vbCrLf & "Name : " & vbTab & vbTab & "Shop" & vbCrLf &
                     "Balance : " & vbTab & vbTab & "100" & vbTab & " | Expiry On : " & Format(Today.AddYears(1), "dd-MMM-yyyy"), Status)
        Assert.Contains("Logout Successfully.", Boxes.Seen)
        Assert.False(CBool(Svc.Account(Token)("Linked")))
    End Sub

    <Fact>
    Public Sub QueueCountThenCancel()
        Dim Count As String = ""
        Run(Sub(W)
                ClsNotificationApp_I.SendText("919811111111", "One")
                ClsNotificationApp_I.SendText("919811111112", "Two")
                W.TabControl.SelectedTab = W.TP_Settings
                W.BtnGetQueueCount.PerformClick()
                Count = W.LblQueueCount.Text
                W.BtnCancelQueue.PerformClick()
            End Sub)

        Assert.Equal("Queue Count: 2", Count)
        Assert.Contains("Queue Cancelled.", Boxes.Seen)
        Assert.Equal({"failed", "failed"}, Svc.Messages(Token).Select(Function(M) M("State").ToString))
    End Sub

    <Fact>
    Public Sub WebhookUpdatedThenLoadedWhole()
        Dim Loaded As String = ""
        Run(Sub(W)
                W.TabControl.SelectedTab = W.TP_Settings
                W.TxtWebhookURL.Text = "https://hooks.example.org:8443/in"
                W.BtnUpdateWebhookURL.PerformClick()
                W.TxtWebhookURL.Text = ""
                W.BtnLoadWebhookURL.PerformClick()
                Loaded = W.TxtWebhookURL.Text
            End Sub)

        Assert.Contains("Webhook URL Updated.", Boxes.Seen)
        Assert.Equal("https://hooks.example.org:8443/in", Svc.Account(Token)("Webhook").ToString)
        Assert.Equal("https://hooks.example.org:8443/in", Loaded)
    End Sub

    <Fact>
    Public Sub NotifyLibListsTabsAndSetsFtpOnlyWithAllFourLines()
        Dim Tabs As String = "", FtpURL As String = ""
        Dim Opened As Action(Of FrmSendWhatsApp) = Sub(W)
                                                       ' Records the tab names and the FTP URL the client
                                                       ' ends up with.
                                                       Tabs = String.Join(",", W.TabControl.TabPages.Cast(Of TabPage).Select(Function(T) T.Name))
                                                       FtpURL = ClsNotificationApp_I.FtpURL
                                                   End Sub
        ' With the inbox off and only three FTP lines, the FTP URL is not taken from Notify.Lib.
        ' The tab list is Contact plus the tabs shown in both runs.
        IsInboxAvailable = False
        File.WriteAllLines(NotifyLib, {"ShowTabList-Contact"}.Concat(Ftp.Take(3)))
        Run(Opened)
        Assert.Equal("TP_Contact,TP_DeliveryReport,TP_GroupList,TP_QRCode,TP_Settings", Tabs)
        Assert.Equal("ftp://files.example", FtpURL)

        IsInboxAvailable = True
        ' The key in capitals is still read; SendFileWithText also brings its sending tab, and
        ' with the inbox on the Inbox tab appears.
        WriteLib("SHOWTABLIST-SendFileWithText")
        Run(Opened)
        Assert.Equal("TP_SendFile,TP_SendFileWithText,TP_DeliveryReport,TP_Inbox,TP_GroupList,TP_QRCode,TP_Settings", Tabs)
        Assert.Equal("ftp://127.0.0.1:2121", FtpURL)
    End Sub
End Class
