''' <summary>ClsNotificationApp against the messaging service and FTP stand-ins; each test has its own account.</summary>
Public Class ClsNotificationAppTests
    Implements IClassFixture(Of StandIns)
    Private Const Phone As String = "919876543210"
    Private ReadOnly S As StandIns

    Public Sub New(Fixture As StandIns)
        S = Fixture
    End Sub

    Private Function LastFields(Token As String) As JToken
        Return S.Messages(Token).Last()("Fields")
    End Function

    <Fact>
    Public Sub SendTextIsQueuedAndItsReplyHasNoQuotes()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Assert.Contains("status:success", W.SendText(Phone, "Hello"))
        Assert.Equal("Hello", LastFields(T)("message").ToString)
    End Sub

    <Fact>
    Public Sub RefusedSendComesBackAsText()
        Dim W As New ClsNotificationApp(S.NewAccount("quota=1"))
        W.SendText(Phone, "One")
        Assert.Equal("{status:error,message:Quota exhausted}", W.SendText(Phone, "Two", "", ""))
    End Sub

    <Fact>
    Public Sub LocalFileIsUploadedByFtpAndSentAsItsUrl()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Dim Local As String = Path.Combine(S.DataDir, "bill.pdf")
        File.WriteAllText(Local, "PDF")
        Assert.Contains("status:success", W.SendFileWithText(Phone, Local, "Your bill"))
        Assert.Equal("PDF", File.ReadAllText(Path.Combine(S.DataDir, "userdata", "bill.pdf")))
        Assert.Equal("http://127.0.0.1:5080/userdata/bill.pdf", LastFields(T)("file").ToString)
        Assert.Equal("Your bill", LastFields(T)("message").ToString)
        ' An address is sent as it is.
        Assert.Contains("status:success", W.SendFile(Phone, "http://127.0.0.1:5080/userdata/bill.pdf?x=1"))
        Assert.Equal("http://127.0.0.1:5080/userdata/bill.pdf?x=1", LastFields(T)("file").ToString)
    End Sub

    <Fact>
    Public Sub SendContactCarriesNameAndNumber()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Assert.Contains("status:success", W.SendContact(Phone, "Ravi", "919811111111", "", ""))
        Assert.Equal("Ravi|919811111111", LastFields(T)("name").ToString & "|" & LastFields(T)("contact").ToString)
    End Sub

    <Fact>
    Public Sub SendLocationCarriesThePlace()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Assert.Contains("status:success", W.SendLocation(Phone, "12.5", "77.6", "Office", "MG Road", "", Nothing, "", ""))
        Assert.Equal("12.5|77.6|Office|MG Road", String.Join("|", {"lat", "lng", "name", "address"}.Select(Function(K) LastFields(T)(K).ToString)))
    End Sub

    <Fact>
    Public Sub ButtonsComeFromParametersOrFromTheExtraString()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Assert.Contains("status:success", W.SendText_Button(Phone, "Pick", "", "Yes", "No", "", "", "", "", ""))
        Assert.Equal("Yes|No", LastFields(T)("button1").ToString & "|" & LastFields(T)("button2").ToString)
        W.SendText_Button(Phone, "Pick", "", "", "", "", "", "", "", "", "button1=Ok now&footer=Thanks", "", "")
        Assert.Equal("Ok now|Thanks", LastFields(T)("button1").ToString & "|" & LastFields(T)("footer").ToString)
    End Sub

    <Fact>
    Public Sub SendListSendsEveryRow()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Assert.Contains("status:success", W.SendList(Phone, "Menu", Nothing, "Head", "", "Open", "rows=Food:Tea:Hot&rows=Food:Juice:Cold"))
        Assert.Equal("Food:Tea:Hot" & vbLf & "Food:Juice:Cold", LastFields(T)("rows").ToString)
        Assert.Equal("Head", LastFields(T)("header").ToString)
    End Sub

    <Fact>
    Public Sub TemplateCarriesItsParametersInOrder()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Assert.Contains("status:success", W.GreenTik_SendText_WithPara(Phone, "order_update", {"A12", "Tuesday"}))
        Assert.Equal("order_update|A12" & vbLf & "Tuesday", LastFields(T)("template").ToString & "|" & LastFields(T)("param").ToString)
    End Sub

    <Fact>
    Public Sub MessageTaggingRepliesToAnIncomingMessage()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Dim Id As String = JObject.Parse(S.Admin("incoming", T, "phone=" & Phone & "&text=Hello"))("id").ToString
        Assert.Contains("status:success", W.MessageTagging(Phone, "Thanks", Id, "Hello"))
        Assert.Equal(Id, LastFields(T)("replyId").ToString)
    End Sub

    <Fact>
    Public Sub CheckBalanceHandsBackTheJsonAsItCame()
        Dim W As New ClsNotificationApp(S.NewAccount("quota=50&usage=8&expiry=2030-01-31"))
        Assert.StartsWith("{""Status"":""Active"",""Quota"":42,""expiryDate"":""2030-01-31""", W.CheckBalance())
    End Sub

    <Fact>
    Public Sub QRCodeGivesAnImageUntilLinkedThenTheAccount()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Using Client As New WebClient
            Dim Png() As Byte = Client.DownloadData(JObject.Parse(W.Get_QRCode())("data").ToString)
            Assert.Equal("PNG", Text.Encoding.ASCII.GetString(Png, 1, 3))
        End Using
        S.Admin("link", T, "wid=919999999999&name=Shop")
        Dim Linked = JObject.Parse(W.Get_QRCode())
        Assert.Equal("True|Shop", Linked("data")("status").ToString & "|" & Linked("info")("pushname").ToString)
    End Sub

    <Fact>
    Public Sub GroupListHoldsEachGroupWithItsMembers()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        S.Admin("group", T, "id=G1&name=Team&members=919800000001,919800000002")
        Dim Group = JObject.Parse(W.Get_GroupList())("data")(0)
        Assert.Equal("Team|2", Group("Name").ToString & "|" & Group("Members").Count())
    End Sub

    <Fact>
    Public Sub QueueCountIsTheThirdFieldAndFailQueueEmptiesIt()
        Dim W As New ClsNotificationApp(S.NewAccount())
        W.SendText(Phone, "One")
        W.SendText(Phone, "Two")
        Assert.Equal("data:2", Split(W.QueueCount(), ",")(2))
        Assert.Contains("status:success", W.FailQueue())
        Assert.Equal("data:0", Split(W.QueueCount(), ",")(2))
    End Sub

    <Fact>
    Public Sub WebhookIsTheSecondFieldAfterSetting()
        Dim W As New ClsNotificationApp(S.NewAccount())
        Assert.Equal("message:https://shop.example/hook", Split(W.Set_Webhook("https://shop.example/hook"), ",")(1))
        Assert.Equal("message:https://shop.example/hook", Split(W.Get_Webhook(), ",")(1))
    End Sub

    <Fact>
    Public Sub LogoutUnlinksTheAccount()
        Dim W As New ClsNotificationApp(S.NewAccount("linked=true"))
        Assert.Contains("status:success", W.Logout())
        Assert.StartsWith("http://127.0.0.1:5080/api/qrImage", JObject.Parse(W.Get_QRCode())("data").ToString)
    End Sub

    <Fact>
    Public Sub UnknownTokenAndFailedUploadComeBackAsText()
        Dim W As New ClsNotificationApp("no-such-instance")
        Assert.Equal("{status:error,message:Invalid token}", W.SendText(Phone, "Hi"))
        Assert.Equal("{""status"":""error"",""message"":""Invalid token""}", W.CheckBalance())
        Assert.StartsWith("{status:error,message:", W.SendFile(Phone, Path.Combine(S.DataDir, "missing.pdf")))
    End Sub

    <Fact>
    Public Sub ReadInboxOnlyNewGivesEachMessageOnce()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        S.Admin("incoming", T, "phone=919800000001&text=Hi")
        Assert.Contains("""Text"":""Hi""", W.ReadInbox("01-01-2000", "31-12-2099", True, "0", 0))
        Assert.DoesNotContain("""Text"":""Hi""", W.ReadInbox("01-01-2000", "31-12-2099", True, "0", 0))
    End Sub

    <Fact>
    Public Sub CampaignReportListsDeliveredMessagesWithTheirTimes()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        W.SendText(Phone, "Hello")
        S.Admin("deliver", T, "read=true")
        Dim Day As String = Format(Now, "dd-MM-yyyy")
        Dim Row = JObject.Parse(W.Get_CampaignReport(ClsNotificationApp.CampaignType.Message, ClsNotificationApp.CampaignStatus.Processed, Day, Day, 0))("data")(0)
        Assert.Equal("Hello|read", Row("Text").ToString & "|" & Row("StatusInfo").ToString)
        Assert.NotEqual(JTokenType.Null, Row("ReadAt").Type)
    End Sub

    <Fact>
    Public Sub BulkSendFileFillsEachSelectedRowAndWritesStatusAndProgress()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Dim Dt As New DataTable
        Dt.Columns.Add("Select", GetType(Boolean))
        Dt.Columns.AddRange({New DataColumn("MobileNo"), New DataColumn("Name"), New DataColumn("Status")})
        Dt.Rows.Add(True, "9876543210", "Ravi", "")
        Dt.Rows.Add(True, "12", "Asha", "")
        Dt.Rows.Add(False, "9876543211", "Mina", "")
        Dim Files As New DataTable
        Files.Columns.Add("FileNameWithPath")
        Files.Rows.Add(Path.Combine(S.DataDir, "menu.pdf"))
        File.WriteAllText(Files.Rows(0)(0), "PDF")
        Dim PG As New ProgressBar, Lbl As New Label
        W.SendFile(Dt, Files, PG, Lbl, "Hi <Name>", "91", 0, False)
        Assert.Equal({"Success", "{status:error,message:Invalid phone number 9112}", ""}, Dt.Rows.Cast(Of DataRow).Select(Function(R) R("Status").ToString))
        Assert.Equal("100|2/2", PG.Value & "|" & Lbl.Text)
        Assert.Equal("Hi Ravi|http://127.0.0.1:5080/userdata/menu.pdf", LastFields(T)("message").ToString & "|" & LastFields(T)("file").ToString)
    End Sub

    <Fact>
    Public Sub BulkSendFile_ButtonTakesTheRowsOwnButtonsAndFiles()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        File.WriteAllText(Path.Combine(S.DataDir, "userdata", "a.pdf"), "A")
        Dim Dt As New DataTable
        Dt.Columns.AddRange({New DataColumn("MobileNo"), New DataColumn("Name"), New DataColumn("Button1"), New DataColumn("Doc")})
        Dt.Rows.Add("919876543210", "Ravi", "Pay now", "http://127.0.0.1:5080/userdata/a.pdf")
        Dim Files As New DataTable
        Files.Columns.Add("FileNameWithPath")
        Files.Rows.Add("Doc")
        W.SendFile_Button(Dt, Files, New ProgressBar, New Label, "Bill", "", 0, "Open", "Later", "", "", "", "", "", "", True)
        Assert.Equal("Pay now|Later|http://127.0.0.1:5080/userdata/a.pdf", String.Join("|", {"button1", "button2", "file"}.Select(Function(K) LastFields(T)(K).ToString)))
    End Sub
End Class
