''' <summary>ClsNotificationApp against the messaging service and FTP stand-ins; each test has its own account.</summary>
Public Class ClsNotificationAppTests
    Implements IClassFixture(Of StandIns)
    ''' <summary>
    ''' The number already carries the 91 prefix.
    ''' </summary>
    Private Const Phone As String = "919876543210"
    Private ReadOnly S As StandIns

    Public Sub New(Fixture As StandIns)
        S = Fixture
    End Sub

    Private Function LastFields(Token As String) As JToken
        Return S.Messages(Token).Last()("Fields")
    End Function

    <Fact>
    Public Sub RefusedSendComesBackAsText()
        ' "quota=1" lets the first message through. The second comes back as the refusal text,
        ' with unquoted keys, instead of an exception.
        Dim W As New ClsNotificationApp(S.NewAccount("quota=1"))
        W.SendText(Phone, "One")
        Assert.Equal("{status:error,message:Quota exhausted}", W.SendText(Phone, "Two", "", ""))
    End Sub

    <Fact>
    Public Sub MessageTaggingRepliesToAnIncomingMessage()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        ' The admin call plants an incoming message from Phone and returns JSON with its id.
        ' MessageTagging must send that id as replyId.
        Dim Id As String = JObject.Parse(S.Admin("incoming", T, "phone=" & Phone & "&text=Hello"))("id").ToString
        Assert.Contains("status:success", W.MessageTagging(Phone, "Thanks", Id, "Hello"))
        Assert.Equal(Id, LastFields(T)("replyId").ToString)
    End Sub

    <Fact>
    Public Sub UnknownTokenAndFailedUploadComeBackAsText()
        Dim W As New ClsNotificationApp("no-such-instance")
        Assert.Equal("{status:error,message:Invalid token}", W.SendText(Phone, "Hi"))
        ' CheckBalance returns the reply with quoted keys, unlike SendText's unquoted form.
        Assert.Equal("{""status"":""error"",""message"":""Invalid token""}", W.CheckBalance())
        ' A file that does not exist makes the upload fail, and the failure comes back as text.
        Assert.StartsWith("{status:error,message:", W.SendFile(Phone, Path.Combine(S.DataDir, "missing.pdf")))
    End Sub

    <Fact>
    Public Sub BulkSendFileFillsEachSelectedRowAndWritesStatusAndProgress()
        Dim T = S.NewAccount(), W As New ClsNotificationApp(T)
        Dim Dt As New DataTable
        Dt.Columns.Add("Select", GetType(Boolean))
        Dt.Columns.AddRange({New DataColumn("MobileNo"), New DataColumn("Name"), New DataColumn("Status")})
        ' The three rows are: selected and valid, selected with the short number "12", and
        ' unselected. The "91" prefix turns "12" into 9112 in the error.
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
        ' Progress reaches 100, and the label counts only the two selected rows as 2/2.
        Assert.Equal("100|2/2", PG.Value & "|" & Lbl.Text)
        ' The last message has <Name> replaced by Ravi and points at the uploaded file under
        ' userdata.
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
        ' The file row names the column "Doc" rather than a path. Each row's Doc value becomes the
        ' file, its Button1 value replaces "Open", and "Later" stays as button2.
        Files.Rows.Add("Doc")
        W.SendFile_Button(Dt, Files, New ProgressBar, New Label, "Bill", "", 0, "Open", "Later", "", "", "", "", "", "", True)
        Assert.Equal("Pay now|Later|http://127.0.0.1:5080/userdata/a.pdf", String.Join("|", {"button1", "button2", "file"}.Select(Function(K) LastFields(T)(K).ToString)))
    End Sub
End Class
