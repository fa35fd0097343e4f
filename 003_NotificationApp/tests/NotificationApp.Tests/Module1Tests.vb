''' <summary>
''' Each command run as a user runs it (Module1.Main with its arguments), checked on the
''' stand-in's store, the box it shows and the log file it writes in the working folder.
''' </summary>
<Collection("StandIns")>
Public Class Module1Tests
    Implements IDisposable
    ''' <summary>
    ''' Every send in this class targets this number, and the log and box assertions embed it
    ''' verbatim, so changing it means changing only this constant.
    ''' </summary>
    Private Const Phone As String = "919876543210"
    Private ReadOnly Svc As StandIns
    ''' <summary>
    ''' A fresh temp folder per test instance: the "N" format gives a Guid with no dashes, so each
    ''' test starts with no log file from an earlier test.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "nt" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Boxes As New Closer

    ''' <summary>
    ''' The folder is created before it becomes the working directory, because Main writes its log
    ''' file in the current working folder and setting a missing directory as current throws.
    ''' </summary>
    Public Sub New(Svc As StandIns)
        Me.Svc = Svc
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>
    ''' The working directory is moved out before the delete, because on Windows a process's current
    ''' directory can't be removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Builds the log file name Main uses: a two-digit day, a two-digit month and a four-digit
    ''' year. It returns an empty array when no log was written, so Assert.Empty covers runs that
    ''' don't log.
    ''' </summary>
    Private ReadOnly Property LogLines As String()
        Get
            Dim LogFile As String = Path.Combine(Folder, "NotificationApp_Log_" & Format(Now, "ddMMyyyy") & ".txt")
            Return If(File.Exists(LogFile), File.ReadAllLines(LogFile), New String() {})
        End Get
    End Property

    ''' <summary>
    ''' Renders a stored message as its kind, a space and its fields as compact JSON, so one string
    ''' comparison checks the kind, the keys, their order and their values together.
    ''' </summary>
    Private Function Fields(Message As Newtonsoft.Json.Linq.JObject) As String
        Return Message("Kind").ToString & " " & Message("Fields").ToString(Newtonsoft.Json.Formatting.None)
    End Function

    <Fact>
    Public Sub TextJoinsWordsSendsAndLogsByFlag()
        Dim Token As String = Svc.NewAccount()
        Module1.Main({"T", "X", Token, Phone, "quiet"})
        Assert.Empty(LogLines)
        Module1.Main({"T", "Y", Token, Phone, "boxed"})
        Assert.Contains("{status:success,message:Message queued,id:2}", Boxes.Seen)
        Assert.Empty(LogLines)
        ' Words from the fifth argument on are joined with spaces into the message, so "Hello" and
        ' "there" become "Hello there".
        Module1.Main({"T", "0", Token, Phone, "Hello", "there"})

        Assert.Equal("sendText {""message"":""Hello there""}", Fields(Svc.Messages(Token)(2)))
        ' The log line is a timestamp, then phone, joined text, the sixth argument alone and the
        ' result, separated by " | ".
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d [AP]M \| " & Phone & " \| Hello there \| there \| Result: \{status:success,message:Message queued,id:3\}$", LogLines.Single())
    End Sub

    <Fact>
    Public Sub FileAsMessagingAppCallsItIsUploadedAndSentAsLink()
        Dim Token As String = Svc.NewAccount()
        ' The space in the name checks that the uploaded file's link keeps the name unchanged.
        Dim Doc As String = Path.Combine(Folder, "bill 7.txt")
        File.WriteAllText(Doc, "Total 1500")
        ' Without extra words only the file link is sent and no message field is stored. The
        ' second call's words become the message, and flag "1" also shows its result box, which
        ' makes two success boxes.
        Module1.Main({"F", "Y", Token, Phone, Doc})
        Module1.Main({"F", "1", Token, Phone, Doc, "Your", "bill"})

        ' The upload lands under Svc.DataDir in "userdata", the folder whose web path the sent
        ' link points to.
        Assert.Equal("Total 1500", File.ReadAllText(Path.Combine(Svc.DataDir, "userdata", "bill 7.txt")))
        Dim Sent = Svc.Messages(Token)
        Assert.Equal("http://127.0.0.1:5080/userdata/bill 7.txt", Sent(0)("Fields")("file").ToString)
        Assert.Null(Sent(0)("Fields")("message"))
        Assert.Equal("Your bill", Sent(1)("Fields")("message").ToString)
        Assert.Equal(2, Boxes.Seen.Where(Function(S) S.StartsWith("{status:success")).Count())
    End Sub

    <Fact>
    Public Sub WorkbookBecomesPdfThenSent()
        Dim Token As String = Svc.NewAccount()
        Dim Book As String = Path.Combine(Folder, "report.xlsx")
        ' A real one-cell workbook is saved with EPPlus so the conversion has content to render.
        Using Pkg As New ExcelPackage(New FileInfo(Book))
            Pkg.Workbook.Worksheets.Add("Sheet1").Cells(1, 1).Value = "Bolts"
            Pkg.Save()
        End Using
        ' An existing report.pdf makes the conversion write report_1.pdf instead of overwriting
        ' it.
        File.WriteAllText(Path.Combine(Folder, "report.pdf"), "older")
        Module1.Main({"F_WITHCONVERTTOPDF", "0", Token, Phone, Book})

        ' "%PDF" is the header every PDF file starts with.
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(Folder, "report_1.pdf")))
        Assert.Equal("http://127.0.0.1:5080/userdata/report_1.pdf", Svc.Messages(Token).Single()("Fields")("file").ToString)
        ' The log line records the converted PDF path, not the workbook path.
        Assert.EndsWith("| " & Phone & " | " & Path.Combine(Folder, "report_1.pdf") & " | Result: {status:success,message:Message queued,id:1}", LogLines.Single())
    End Sub

    <Fact>
    Public Sub ErrorGoesToBoxAndUntimedLogLine()
        Dim Token As String = Svc.NewAccount()
        ' The workbook doesn't exist, so both calls fail. The "Y" call boxes the error under a
        ' "Sending WhatsApp On" heading, the "0" call writes a log line with no timestamp, and
        ' nothing reaches the store.
        Dim Book As String = Path.Combine(Folder, "none.xlsx")
        Module1.Main({"F_WITHCONVERTTOPDF", "Y", Token, Phone, Book})
        Module1.Main({"F_WITHCONVERTTOPDF", "0", Token, Phone, Book})

        Assert.StartsWith("Sending WhatsApp On " & Phone & vbNewLine & "Error: ", Boxes.Seen.Single())
        Assert.StartsWith(Phone & " | " & Book & " | Result: ", LogLines.Single())
        Assert.Empty(Svc.Messages(Token))
    End Sub

    <Fact>
    Public Sub ButtonPairsAndPositionsReachTheirFields()
        Dim Token As String = Svc.NewAccount()
        File.WriteAllText(Path.Combine(Svc.DataDir, "userdata", "b.txt"), "bill")
        ' The last argument is split into pairs on <--D--> and each pair into key and value on
        ' <--F-->. A repeated FOOTER keeps its last value, a piece without <--F--> is dropped, and
        ' URLBUTTON_URL is stored as "url".
        Module1.Main({"QTA", "X", Token, Phone, "Pick", "button1<--F-->Yes<--D-->FOOTER<--F-->Old<--D-->FOOTER<--F-->Bye<--D-->junk<--D-->URLBUTTON_URL<--F-->http://shop.example"})
        ' For QT, the words after the message become button1, button2 and so on in order.
        Module1.Main({"QT", "X", Token, Phone, "Pick", "Yes", "No"})
        ' For QF the positions are fixed: file link, message, three buttons, then the footer last.
        Module1.Main({"QF", "X", Token, Phone, "http://127.0.0.1:5080/userdata/b.txt", "Bill", "B1", "B2", "B3", "Foot"})

        Dim Sent = Svc.Messages(Token)
        Assert.Equal("sendButtons {""message"":""Pick"",""footer"":""Bye"",""button1"":""Yes"",""url"":""http://shop.example""}", Fields(Sent(0)))
        Assert.Equal("sendButtons {""message"":""Pick"",""button1"":""Yes"",""button2"":""No""}", Fields(Sent(1)))
        Assert.Equal("Foot|B1|B2|B3", String.Join("|", {"footer", "button1", "button2", "button3"}.Select(Function(K) Sent(2)("Fields")(K).ToString)))
    End Sub

    <Fact>
    Public Sub ListRowsFoldedFromTrailingWords()
        Dim Token As String = Svc.NewAccount()
        ' The words after the message are joined with spaces and then split on "&" into key=value
        ' fields, giving rows "Plans:Basic:100 a month" and button "Plans".
        Module1.Main({"QLIST", "X", Token, Phone, "Choose", "rows=Plans:Basic:100", "a", "month&button=Plans"})

        Assert.Equal("sendList {""message"":""Choose"",""rows"":""Plans:Basic:100 a month"",""button"":""Plans""}", Fields(Svc.Messages(Token).Single()))
    End Sub

    <Fact>
    Public Sub TemplateParametersSplitOnMarker()
        Dim Token As String = Svc.NewAccount()
        ' Each <--D--> in the parameter string becomes a newline in the stored param field.
        Module1.Main({"GT_VARIABLES", "X", Token, Phone, "order_update", "Ravi<--D-->1042"})

        Assert.Equal("sendTemplate {""template"":""order_update"",""param"":""Ravi\n1042""}", Fields(Svc.Messages(Token).Single()))
    End Sub

    <Fact>
    Public Sub ContactAndLocationWithExactlyNineArguments()
        Dim Token As String = Svc.NewAccount()
        ' CONTACT takes a name and a number. LOCATION takes latitude, longitude, name, address and
        ' link, which is nine arguments in all with the four leading ones.
        Module1.Main({"CONTACT", "X", Token, Phone, "Ravi", "919811111111"})
        Module1.Main({"LOCATION", "X", Token, Phone, "12.97", "77.59", "Office", "MG Road", "http://maps.example/o"})

        Dim Sent = Svc.Messages(Token)
        Assert.Equal("sendContact {""name"":""Ravi"",""contact"":""919811111111""}", Fields(Sent(0)))
        Assert.Equal("sendLocation {""lat"":""12.97"",""lng"":""77.59"",""name"":""Office"",""address"":""MG Road"",""url"":""http://maps.example/o""}", Fields(Sent(1)))
    End Sub

    <Fact>
    Public Sub BalanceShowsQuotaAndExpiryOrStatus()
        ' NewAccount's query string sets up the account. The box reformats the expiry as
        ' day-month-year, and an account with a status set shows that status instead of its
        ' balance.
        Dim Token As String = Svc.NewAccount("quota=50&expiry=2030-05-17")
        Dim Stopped As String = Svc.NewAccount("status=Suspended")
        Module1.Main({"BALANCE", "X", Token})
        Module1.Main({"BALANCE", "X", Stopped})

        Assert.Equal({"Balance : 50 | Expiry Date : 17-05-2030", "Your Account Status Is Suspended"}, Boxes.Seen)
    End Sub

    <Fact>
    Public Sub QRCodeShowsDetailsWhenLinkedElseTheCode()
        ' Quota 50 minus usage 8 gives the balance of 42 expected below. A linked account gets a
        ' details box, and an unlinked one gets a form titled "WhatsApp QR-Code" whose first
        ' control is a PictureBox; its image is captured here.
        Dim Token As String = Svc.NewAccount("quota=50&usage=8&expiry=2030-05-17&linked=true&wid=919000000001&name=Shop")
        Dim Unlinked As String = Svc.NewAccount()
        Dim Picture As System.Drawing.Image = Nothing
        Boxes.OnForm = Function(F)
                           If F.Controls.Count > 0 AndAlso TypeOf F.Controls(0) Is PictureBox Then Picture = DirectCast(F.Controls(0), PictureBox).Image
                           Return False
                       End Function
        Module1.Main({"QRCODE", "X", Token})
        Module1.Main({"QRCODE", "X", Unlinked})

        Assert.Equal("Status : " & vbTab & vbTab & "Connected" & vbNewLine & "InstanceID : " & vbTab & Token & vbNewLine &
                     "WhatsAppID : " & vbTab & "919000000001" & vbNewLine & "Name : " & vbTab & vbTab & "Shop" & vbNewLine &
                     "Balance : " & vbTab & "42" & vbTab & " | Expiry On : " & Format(New Date(2030, 5, 17), "dd-MMM-yyyy"), Boxes.Seen(0))
        Assert.Equal("WhatsApp QR-Code", Boxes.Seen(1))
        ' A width above 20 pixels only checks that a real image was drawn.
        Assert.True(Picture.Width > 20)
    End Sub

    <Fact>
    Public Sub QueueCountThenFailQueueCancels()
        Dim Token As String = Svc.NewAccount()
        Module1.Main({"T", "X", Token, Phone, "one"})
        Module1.Main({"T", "X", Token, Phone, "two"})
        Module1.Main({"QUEUECOUNT", "Y", Token})
        Module1.Main({"FAILQUEUE", "Y", Token})

        Assert.Equal("data:2", Split(Boxes.Seen(0), ",")(2))
        Assert.All(Svc.Messages(Token), Sub(M) Assert.Equal("failed", M("State").ToString))
    End Sub

    <Fact>
    Public Sub WebhookSetThenRead()
        Dim Token As String = Svc.NewAccount()
        Module1.Main({"SET_WEBHOOK", "Y", Token, "http://127.0.0.1:9/hook"})
        Module1.Main({"GET_WEBHOOK", "Y", Token})

        Assert.Equal("http://127.0.0.1:9/hook", Svc.Account(Token)("Webhook").ToString)
        ' The second box, from GET_WEBHOOK, carries the stored URL in its second comma-separated
        ' field.
        Assert.Equal("message:http://127.0.0.1:9/hook", Split(Boxes.Seen(1), ",")(1))
    End Sub

    <Fact>
    Public Sub LogoutUnlinksTheAccount()
        Dim Token As String = Svc.NewAccount("linked=true")
        Module1.Main({"LOGOUT", "Y", Token})

        Assert.False(CBool(Svc.Account(Token)("Linked")))
        Assert.StartsWith("{status:success", Boxes.Seen.Single())
    End Sub

    <Fact>
    Public Sub ShortArgumentListsEndInABoxOrLogLineNotACrash()
        Dim Token As String = Svc.NewAccount()
        ' Clears the shared client so the short calls below start without one.
        ClsNotificationApp_I = Nothing
        ' The first three calls each lack arguments, and together they produce exactly two boxes:
        ' one under the error heading with an empty phone, one bare index error. None of them
        ' logs, so the only log line comes from QUEUECOUNT with flag 0, whose phone and message
        ' fields are empty.
        Module1.Main({"BALANCE", "0"})
        Module1.Main({"QRCODE", "Y", "NOSUCH"})
        Module1.Main({"QRCODE"})
        Module1.Main({"QUEUECOUNT", "0", Token})

        Assert.StartsWith("Sending WhatsApp On " & vbNewLine & "Error: ", Boxes.Seen(0))
        Assert.Equal("Index was outside the bounds of the array.", Boxes.Seen(1))
        Assert.Equal(2, Boxes.Seen.Count)
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d [AP]M \|  \|  \| Result: \{status:success,message:Queue count,data:0", LogLines.Single())
    End Sub

    <Fact>
    Public Sub ArrayClosingTheObjectKeepsItsRows()
        Dim Dt As New DataTable
        ' The first pass, with True, builds the columns, and the second, with False, fills Rows.
        ' The outer field "a" is repeated on each row made from the array that closes the object;
        ' unused array slots stay Nothing and are filtered out.
        ConvertJsonToDataTable("{""a"":1,""items"":[{""b"":2},{""b"":3}]}", Dt, Nothing, "", 0, True)
        Dim Rows() As DataRow = New DataRow(0) {}
        ConvertJsonToDataTable("{""a"":1,""items"":[{""b"":2},{""b"":3}]}", Dt, Rows, "", 0, False)

        Assert.Equal({"1 2", "1 3"}, Rows.Where(Function(R) R IsNot Nothing).Select(Function(R) R("a").ToString & " " & R("b").ToString))
    End Sub
End Class
