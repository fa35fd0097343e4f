''' <summary>
''' Client of the messaging service for one account: every call is GET {ApiURL}{method}?token={instance id}&amp;name=value...
''' Sends, queue, webhook and logout hand the reply back with its double quotes taken out (callers look for
''' status:success); the queries hand the JSON back as it came. Nothing here throws: a failure comes back as text.
''' Defaults come from the host program's appSettings: ApiURL, FtpURL, FtpUserName, FtpPassword, FtpFolderPath,
''' WriteLogInFile (True/False) and WriteLogFilePath.
''' </summary>
Public Class ClsNotificationApp
    Public Enum CampaignType
        Message
    End Enum
    Public Enum CampaignStatus
        Processed
    End Enum

    ''' <summary>
    ''' Sent as the token on every call, escaped with Uri.EscapeDataString so characters such as
    ''' &amp; or = in the id cannot break the query string.
    ''' </summary>
    Private ReadOnly m_InstanceId As String
    ''' <summary>
    ''' The method name is appended straight after this value with no separator, so the setting has
    ''' to end where a method name can follow.
    ''' </summary>
    Private ReadOnly m_ApiURL As String
    ''' <summary>
    ''' One generator is shared by every instance and by the Shared Get_RandomNo, so the
    ''' &lt;Random&gt; tags of one bulk run all draw from the same sequence.
    ''' </summary>
    Private Shared ReadOnly m_Random As New Random

    ''' <summary>A local file is uploaded here by FTP and sent as FtpFolderPath + "/" + its name.</summary>
    Public Property FtpURL As String
    ''' <summary>
    ''' FileLink reads the three FTP values at upload time, so changing them after construction
    ''' affects the next upload.
    ''' </summary>
    Public Property FtpUserName As String
    Public Property FtpPassword As String
    ''' <summary>
    ''' The link sent is this value &amp; "/" &amp; the file name; unlike FtpURL, a trailing slash
    ''' here is not trimmed.
    ''' </summary>
    Public Property FtpFolderPath As String
    Public Property WriteLogInFile__ForCommandLineOnly As Boolean
    Public Property WriteLogFilePath__ForCommandLineOnly As String
    Public Property IsHeaderComplosy_ForList As Boolean

    ''' <summary>
    ''' Each setting is read once here. m_ApiURL is ReadOnly, so a later change to the config file
    ''' does not reach an existing instance, while the FTP properties can still be overwritten by
    ''' the caller.
    ''' </summary>
    Public Sub New(InstanceId As String)
        m_InstanceId = InstanceId
        m_ApiURL = Setting("ApiURL", "https://messaging-api.example/api/")
        FtpURL = Setting("FtpURL", "ftp://files.example")
        FtpUserName = Setting("FtpUserName", "userdata@files.example")
        FtpPassword = Setting("FtpPassword", "YOUR_FTP_PASSWORD")
        FtpFolderPath = Setting("FtpFolderPath", "http://files.example/userdata")
        ' CBool accepts Boolean words and numbers, so "1" gives True; any other text throws out of
        ' the constructor.
        WriteLogInFile__ForCommandLineOnly = CBool(Setting("WriteLogInFile", "False"))
        WriteLogFilePath__ForCommandLineOnly = Setting("WriteLogFilePath", "")
    End Sub

#Region "Single sends"
    ''' <summary>The last two parameters of the sends are the id and text of the incoming message replied to.</summary>
    Public Function SendText(MobileNo As String, Message As String, Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        ' CallService drops empty values, so a send that is not a reply carries only phone and
        ' message.
        Return Send("sendText", "", "phone", MobileNo, "message", Message, "replyId", IncomingMessageId, "replyText", IncomingMessage)
    End Function

    Public Function MessageTagging(MobileNo As String, Message As String, IncomingMessageId As String, IncomingMessage As String) As String
        Return SendText(MobileNo, Message, IncomingMessageId, IncomingMessage)
    End Function

    Public Function SendFile(MobileNo As String, FileName As String, Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        ' The empty message is dropped by CallService, so only the file link goes out.
        Return SendFileWithText(MobileNo, FileName, "", IncomingMessageId, IncomingMessage)
    End Function

    Public Function SendFileWithText(MobileNo As String, FileName As String, Message As String, Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        Try
            ' FileLink can throw while reading the local file or during the FTP upload; in that
            ' case the service is never called.
            Return SendFileURLWithText(MobileNo, FileLink(FileName), Message, IncomingMessageId, IncomingMessage)
        Catch ex As Exception
            ' Failure returns the quote-less error form, so IsSuccess reports it as a failure just
            ' like a service error.
            Return Failure(ex)
        End Try
    End Function

    Public Function SendFileURL(MobileNo As String, FileURL As String) As String
        ' An address is used as it stands, with no FTP step, so this method needs no Try.
        Return SendFileURLWithText(MobileNo, FileURL, "")
    End Function

    Public Function SendFileURLWithText(MobileNo As String, FileURL As String, Message As String, Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        Return Send("sendFile", "", "phone", MobileNo, "file", FileURL, "message", Message, "replyId", IncomingMessageId, "replyText", IncomingMessage)
    End Function

    Public Function SendContact(MobileNo As String, ContactName As String, ContactNumber As String, IncomingMessageId As String, IncomingMessage As String) As String
        Return Send("sendContact", "", "phone", MobileNo, "name", ContactName, "contact", ContactNumber, "replyId", IncomingMessageId, "replyText", IncomingMessage)
    End Function

    ''' <summary>ExtraParameters is a "name=value&amp;name=value" string added to the call as it stands.</summary>
    Public Function SendLocation(MobileNo As String, Latitude As String, Longitude As String, LocationName As String, Address As String, URL As String, ExtraParameters As String, IncomingMessageId As String, IncomingMessage As String) As String
        ' ExtraParameters is added after the named values; each of its names and values is escaped
        ' separately by CallService.
        Return Send("sendLocation", ExtraParameters, "phone", MobileNo, "lat", Latitude, "lng", Longitude, "name", LocationName, "address", Address, "url", URL, "replyId", IncomingMessageId, "replyText", IncomingMessage)
    End Function

    Public Function SendText_Button(MobileNo As String, Message As String, Footer As String, Button1 As String, Button2 As String, Button3 As String, CallButtonText As String, CallButtonNo As String, URLButtonText As String, URLButtonURL As String, Optional ExtraParameters As String = "", Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        ' The file and location fields are passed empty, so CallService leaves them out and
        ' sendButtons receives only text and buttons.
        Return Buttons(MobileNo, "", "", "", "", Message, Footer, Button1, Button2, Button3, CallButtonText, CallButtonNo, URLButtonText, URLButtonURL, ExtraParameters, IncomingMessageId, IncomingMessage)
    End Function

    Public Function SendFile_Button(MobileNo As String, FileName As String, Message As String, Footer As String, Button1 As String, Button2 As String, Button3 As String, CallButtonText As String, CallButtonNo As String, URLButtonText As String, URLButtonURL As String, ExtraParameters As String, IncomingMessageId As String, IncomingMessage As String) As String
        Try
            ' The upload happens before the buttons call, so a failed upload returns an error and
            ' sends nothing.
            Return Buttons(MobileNo, FileLink(FileName), "", "", "", Message, Footer, Button1, Button2, Button3, CallButtonText, CallButtonNo, URLButtonText, URLButtonURL, ExtraParameters, IncomingMessageId, IncomingMessage)
        Catch ex As Exception
            Return Failure(ex)
        End Try
    End Function

    Public Function SendLocation_Button(MobileNo As String, Latitude As String, Longitude As String, LocationName As String, Message As String, Footer As String, Button1 As String, Button2 As String, Button3 As String, CallButtonText As String, CallButtonNo As String, URLButtonText As String, URLButtonURL As String, Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        Return Buttons(MobileNo, "", Latitude, Longitude, LocationName, Message, Footer, Button1, Button2, Button3, CallButtonText, CallButtonNo, URLButtonText, URLButtonURL, "", IncomingMessageId, IncomingMessage)
    End Function

    ''' <summary>The list's rows come as a table (Group, Name, Description) or as "rows=Group:Name:Description&amp;rows=...".</summary>
    Public Function SendList(MobileNo As String, Message As String, ListTable As DataTable, Header As String, Footer As String, ButtonText As String, ListRows As String, Optional IncomingMessageId As String = "", Optional IncomingMessage As String = "") As String
        ' ListRows is ByVal, so the rows appended here never reach the caller's string.
        If ListTable IsNot Nothing Then
            For Each Row As DataRow In ListTable.Select()
                ' Example: an empty ListRows and one row (A, Pizza, Hot) give "&rows=A:Pizza:Hot".
                ' The leading & yields an empty pair, which CallService skips.
                ListRows &= "&rows=" & Row("Group").ToString & ":" & Row("Name").ToString & ":" & Row("Description").ToString
            Next
        End If
        Return Send("sendList", ListRows, "phone", MobileNo, "message", Message, "header", Header, "footer", Footer, "button", ButtonText, "replyId", IncomingMessageId, "replyText", IncomingMessage)
    End Function

    Public Function GreenTik_SendText(MobileNo As String, TemplateName As String) As String
        ' An empty array adds no param entries, so the template goes out with only phone and name.
        Return GreenTik_SendText_WithPara(MobileNo, TemplateName, New String() {})
    End Function

    Public Function GreenTik_SendText_WithPara(MobileNo As String, TemplateName As String, Parameters() As String) As String
        Return Template(MobileNo, TemplateName, Parameters, "")
    End Function

    Public Function GreenTik_SendFile(MobileNo As String, TemplateName As String, Parameters() As String, FileName As String) As String
        Try
            Return Template(MobileNo, TemplateName, Parameters, FileLink(FileName))
        Catch ex As Exception
            Return Failure(ex)
        End Try
    End Function
#End Region

#Region "Bulk sends"
    ''' <summary>Sends the file to the MobileNo of every row, adding each failure to ErrorText.</summary>
    Public Sub SendFile(Dt As DataTable, FileName As String, PG As ProgressBar, Lbl As Label, ByRef ErrorText As String)
        ' No gap is waited between sends, and every failure line is appended to the caller's
        ' ErrorText.
        BulkSend(Dt, PG, Lbl, ErrorText, 0, Function(Dr) SendFile(Dr("MobileNo").ToString, FileName))
    End Sub

    ''' <summary>Sends the file with each row's Message to its MobileNo, adding each failure to ErrorText.</summary>
    Public Sub SendFileWithText(Dt As DataTable, FileName As String, PG As ProgressBar, Lbl As Label, ByRef ErrorText As String)
        BulkSend(Dt, PG, Lbl, ErrorText, 0, Function(Dr) SendFileWithText(Dr("MobileNo").ToString, FileName, Dr("Message").ToString))
    End Sub

    ''' <summary>
    ''' For every selected row: the template filled as the bulk text loop fills it, sent with the first file, then the
    ''' other files. With IsDynamicFiles each file row names (as C or &lt;C&gt;) the column holding the row's own file.
    ''' </summary>
    Public Sub SendFile(Dt As DataTable, DtFiles As DataTable, PG As ProgressBar, Lbl As Label, Message As String, CountryCode As String, GapInSecond As Decimal, IsDynamicFiles As Boolean)
        ' A literal is passed for ErrorText, so failures are not collected here; they show only in
        ' each row's Status column.
        BulkSend(Dt, PG, Lbl, "", GapInSecond,
                 Function(Dr)
                     Dim Result As String = ""
                     Dim FinalText As String = FillText(Message, Dr)
                     ' DtFiles is read again for each recipient. With no file rows the loop never
                     ' runs, Result stays "", and the row's Status becomes "".
                     Dim Files() As DataRow = DtFiles.Select()
                     For I As Integer = 0 To Files.Length - 1
                         ' The country code is prefixed to each number. SendFileWithText runs
                         ' FileLink for every row, so a local file is uploaded once per recipient,
                         ' and the text goes only with the first file.
                         Result = SendFileWithText(CountryCode & Dr("MobileNo").ToString, RowFile(Files(I), Dr, IsDynamicFiles), If(I = 0, FinalText, ""))
                         ' Later files are skipped for this recipient after the first failure, and
                         ' that failure's reply becomes the row's result.
                         If Not IsSuccess(Result) Then Exit For
                     Next
                     Return Result
                 End Function)
    End Sub

    ''' <summary>As the bulk SendFile with one file, with buttons: a row's own button columns win over the values given.</summary>
    Public Sub SendFile_Button(Dt As DataTable, DtFiles As DataTable, PG As ProgressBar, Lbl As Label, Message As String, CountryCode As String, GapInSecond As Decimal, Button1 As String, Button2 As String, Button3 As String, Footer As String, CallButtonText As String, CallButtonNo As String, URLButtonText As String, URLButtonURL As String, IsDynamicFiles As Boolean)
        ' DtFiles.Select()(0) runs inside the lambda, before SendFile_Button's Try. With no file
        ' rows it throws out of BulkSend and ends the run.
        BulkSend(Dt, PG, Lbl, "", GapInSecond,
                 Function(Dr) SendFile_Button(CountryCode & Dr("MobileNo").ToString, RowFile(DtFiles.Select()(0), Dr, IsDynamicFiles), FillText(Message, Dr), Footer,
                                              RowValue(Dr, "Button1", Button1), RowValue(Dr, "Button2", Button2), RowValue(Dr, "Button3", Button3),
                                              RowValue(Dr, "CallText", CallButtonText), RowValue(Dr, "CallNo", CallButtonNo),
                                              RowValue(Dr, "URLText", URLButtonText), RowValue(Dr, "URL", URLButtonURL), "", "", ""))
    End Sub

    ''' <summary>
    ''' Sends every row whose Select column is not False, writes its Status ("Success" or the reply), moves the
    ''' progress bar to 100, shows "n/total" and waits the gap after each send.
    ''' </summary>
    Private Sub BulkSend(Dt As DataTable, PG As ProgressBar, Lbl As Label, ByRef ErrorText As String, GapInSecond As Decimal, SendRow As Func(Of DataRow, String))
        ' Rows are gathered first so that Rows.Count gives the total needed by the progress bar
        ' and the counter.
        Dim Rows As New List(Of DataRow)
        For Each Dr As DataRow In Dt.Select()
            ' Without a Select column every row is sent.
            If Not Dt.Columns.Contains("Select") OrElse Dr("Select") = True Then Rows.Add(Dr)
        Next
        For I As Integer = 0 To Rows.Count - 1
            Dim Result As String = SendRow(Rows(I))
            ' Example line: "MobileNo. 9100 | Api Error: {status:error,message:...}" followed by a
            ' line break.
            If Not IsSuccess(Result) Then ErrorText &= "MobileNo. " & Rows(I)("MobileNo").ToString & " | Api Error: " & Result & vbNewLine
            If Dt.Columns.Contains("Status") Then Rows(I)("Status") = If(IsSuccess(Result), "Success", Result)
            ' With 3 rows the bar reads 33, 67 and then 100.
            PG.Value = CInt((I + 1) * 100 / Rows.Count)
            Lbl.Text = (I + 1) & "/" & Rows.Count
            ' The loop runs on the UI thread, so DoEvents is what lets the bar, the label and the
            ' Status cells repaint between sends.
            Application.DoEvents()
            ' The gap is in seconds and may be fractional: 1.5 gives 1500 ms. It is also waited
            ' after the last row.
            Threading.Thread.Sleep(CInt(GapInSecond * 1000))
        Next
    End Sub

    ''' <summary>Fills &lt;Name&gt;, &lt;C&gt; to &lt;M&gt;, &lt;DateTimeStamp&gt; and &lt;Random&gt; as the bulk text loop does.</summary>
    Private Function FillText(Message As String, Dr As DataRow) As String
        Dim FinalText As String = Message
        ' The match ignores case, so <name> and <NAME> are filled as well.
        If Dr.Table.Columns.Contains("Name") Then FinalText = Replace(FinalText, "<Name>", Dr("Name").ToString, , , CompareMethod.Text)
        ' The codes run from C to M. The loop stops at the first missing column, so with columns C
        ' and E but no D only <C> is filled.
        For I As Integer = 67 To 77
            If Not Dr.Table.Columns.Contains(Chr(I)) Then Exit For
            FinalText = Replace(FinalText, "<" & Chr(I) & ">", Dr(Chr(I)).ToString, , , CompareMethod.Text)
        Next
        If FinalText <> "" Then
            FinalText = Replace(FinalText, "<DateTimeStamp>", Format(Now, "dd/MMM/yyyy hh:mm:ss:fff tt"), , , CompareMethod.Text)
            ' Each row gets fresh digits, for example "#048213"; leading zeros are kept because
            ' the value is text.
            FinalText = Replace(FinalText, "<Random>", "#" & Get_RandomNo(6), , , CompareMethod.Text)
        End If
        Return FinalText
    End Function

    Private Function RowValue(Dr As DataRow, ColumnName As String, DefaultValue As String) As String
        ' An empty cell counts as missing, so the value given by the caller is used instead.
        If Dr.Table.Columns.Contains(ColumnName) AndAlso Dr(ColumnName).ToString <> "" Then Return Dr(ColumnName).ToString
        Return DefaultValue
    End Function

    Private Function RowFile(FileRow As DataRow, Dr As DataRow, IsDynamicFiles As Boolean) As String
        ' Angle brackets are removed, so "<D>" and "D" both read column D of the recipient's row.
        ' A missing column throws, and SendFileWithText does not catch it because this runs before
        ' that call.
        If IsDynamicFiles Then Return Dr(Replace(Replace(FileRow("FileNameWithPath").ToString, "<", ""), ">", "")).ToString
        Return FileRow("FileNameWithPath").ToString
    End Function
#End Region

#Region "Account"
    Public Function CheckBalance() As String
        ' Uses CallService rather than Send, so the JSON keeps its quotes for the JSON parsing in
        ' FrmLogin.
        Return CallService("balance", "")
    End Function

    ''' <summary>Linked: the account's details; not linked: "data" is the URL of the QR image to scan.</summary>
    Public Function Get_QRCode() As String
        Return CallService("qrCode", "")
    End Function

    Public Function Get_GroupList() As String
        Return CallService("groups", "")
    End Function

    Public Function Get_ContactsList() As String
        Return CallService("contacts", "")
    End Function

    ''' <summary>Dates are dd-MM-yyyy; Page 0 gives every row.</summary>
    Public Function Get_CampaignReport(Type As CampaignType, Status As CampaignStatus, FromDate As String, ToDate As String, Page As Integer) As String
        ' The enum member names themselves are sent, for example type=Message. Page 0 is still
        ' sent because "0" is not empty.
        Return CallService("report", "", "type", Type.ToString, "status", Status.ToString, "from", FromDate, "to", ToDate, "page", CStr(Page))
    End Function

    ''' <summary>Dates are dd-MM-yyyy; Phone "0" gives every number; Page 0 gives every row.</summary>
    Public Function ReadInbox(FromDate As String, ToDate As String, OnlyNew As Boolean, Phone As String, Page As Integer) As String
        ' CStr gives "True" or "False" for onlyNew.
        Return CallService("inbox", "", "from", FromDate, "to", ToDate, "onlyNew", CStr(OnlyNew), "phone", Phone, "page", CStr(Page))
    End Function

    Public Function QueueCount() As String
        ' Send strips the quotes, and FrmSendWhatsApp then splits this reply on commas and colons
        ' to find data:<n>.
        Return Send("queueCount", "")
    End Function

    ''' <summary>Cancels every message still waiting in the queue.</summary>
    Public Function FailQueue() As String
        Return Send("failQueue", "")
    End Function

    Public Function Get_Webhook() As String
        Return Send("getWebhook", "")
    End Function

    Public Function Set_Webhook(WebhookURL As String) As String
        ' An empty URL is dropped by CallService, so the call then carries only the token.
        Return Send("setWebhook", "", "url", WebhookURL)
    End Function

    Public Function Logout() As String
        Return Send("logout", "")
    End Function

    ''' <summary>
    ''' A count of 0 or less returns "". Each digit is drawn on its own, so the result can start
    ''' with 0.
    ''' </summary>
    Public Shared Function Get_RandomNo(Digits As Integer) As String
        Dim Result As String = ""
        For I As Integer = 1 To Digits
            Result &= m_Random.Next(10).ToString
        Next
        Return Result
    End Function
#End Region

#Region "Service calls"
    Private Function Buttons(MobileNo As String, FileURL As String, Latitude As String, Longitude As String, LocationName As String, Message As String, Footer As String, Button1 As String, Button2 As String, Button3 As String, CallButtonText As String, CallButtonNo As String, URLButtonText As String, URLButtonURL As String, ExtraParameters As String, IncomingMessageId As String, IncomingMessage As String) As String
        ' Because empty values are left out, this single call serves the text, file and location
        ' button variants.
        Return Send("sendButtons", ExtraParameters, "phone", MobileNo, "file", FileURL, "lat", Latitude, "lng", Longitude, "name", LocationName, "message", Message, "footer", Footer,
                    "button1", Button1, "button2", Button2, "button3", Button3, "callText", CallButtonText, "callNo", CallButtonNo,
                    "urlText", URLButtonText, "url", URLButtonURL, "replyId", IncomingMessageId, "replyText", IncomingMessage)
    End Function

    Private Function Template(MobileNo As String, TemplateName As String, Parameters() As String, FileURL As String) As String
        ' Order sent: phone, template, file (dropped when empty), then one "param" entry per
        ' value, in array order.
        Dim NameValue As New List(Of String) From {"phone", MobileNo, "template", TemplateName, "file", FileURL}
        For Each Value As String In Parameters
            NameValue.AddRange({"param", Value})
        Next
        Return Send("sendTemplate", "", NameValue.ToArray)
    End Function

    ''' <summary>An http(s) address is sent as it is; a local file is uploaded by FTP first.</summary>
    Private Function FileLink(FileName As String) As String
        If FileName.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse FileName.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then Return FileName
        ' Only the file name is kept, so files with the same name from different folders go to the
        ' same remote name.
        Dim Name As String = Path.GetFileName(FileName)
        ' TrimEnd avoids a double slash when FtpURL ends with "/".
        Dim Request As FtpWebRequest = CType(WebRequest.Create(FtpURL.TrimEnd("/"c) & "/" & Name), FtpWebRequest)
        Request.Method = WebRequestMethods.Ftp.UploadFile
        Request.Credentials = New NetworkCredential(FtpUserName, FtpPassword)
        ' The whole file is read into memory before the upload stream is opened.
        Dim Bytes() As Byte = File.ReadAllBytes(FileName)
        Using Stream As Stream = Request.GetRequestStream()
            Stream.Write(Bytes, 0, Bytes.Length)
        End Using
        ' GetResponse completes the transfer; an FTP error surfaces here as an exception for the
        ' caller's Try.
        Request.GetResponse().Close()
        Return FtpFolderPath & "/" & Name
    End Function

    Private Function Send(Method As String, ExtraParameters As String, ParamArray NameValue() As String) As String
        ' Removing quotes turns {"status":"success"} into {status:success}, the form that
        ' IsSuccess and the forms search for.
        Return CallService(Method, ExtraParameters, NameValue).Replace("""", "")
    End Function

    ''' <summary>Empty values are left out; the reply's body comes back whatever its HTTP status.</summary>
    Private Function CallService(Method As String, ExtraParameters As String, ParamArray NameValue() As String) As String
        Dim Url As String = m_ApiURL & Method & "?token=" & Uri.EscapeDataString(m_InstanceId)
        ' Values are read in name/value pairs; a trailing name without a value is ignored because
        ' the loop stops at Length - 2.
        For I As Integer = 0 To NameValue.Length - 2 Step 2
            ' Names are added as they stand and only values are escaped, so names must already be
            ' valid in a query string.
            If NameValue(I + 1) <> "" Then Url &= "&" & NameValue(I) & "=" & Uri.EscapeDataString(NameValue(I + 1))
        Next
        ' The & "" turns a Nothing argument into "", which Split handles as a single empty pair.
        For Each Pair As String In Split(ExtraParameters & "", "&")
            ' InStr > 1 requires a non-empty name, so pairs without "=" or starting with "=" are
            ' skipped. Only the first "=" splits: "a=b=c" sends a with value "b=c".
            If InStr(Pair, "=") > 1 Then Url &= "&" & Uri.EscapeDataString(Mid(Pair, 1, InStr(Pair, "=") - 1)) & "=" & Uri.EscapeDataString(Mid(Pair, InStr(Pair, "=") + 1))
        Next
        Try
            ' Replies are decoded as UTF-8.
            Using Client As New WebClient With {.Encoding = Text.Encoding.UTF8}
                Return Client.DownloadString(Url)
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            Using Reader As New StreamReader(ex.Response.GetResponseStream(), Text.Encoding.UTF8)
                Return Reader.ReadToEnd()
            End Using
        Catch ex As Exception
            ' Failures without a response, such as a name lookup failure, become error JSON;
            ' backslashes and quotes in the message are escaped so the JSON stays well formed.
            Return "{""status"":""error"",""message"":""" & ex.Message.Replace("\", "\\").Replace("""", "\""") & """}"
        End Try
    End Function

    Private Function Failure(ex As Exception) As String
        Return "{status:error,message:" & ex.Message & "}"
    End Function

    Private Shared Function IsSuccess(Result As String) As Boolean
        ' The match is case-insensitive and can be anywhere in the reply, and it works only on the
        ' quote-less form.
        Return InStr(Result, "status:success", CompareMethod.Text) > 0
    End Function

    Private Shared Function Setting(Key As String, DefaultValue As String) As String
        ' AppSettings gives Nothing for a missing key; a key present with an empty value stays
        ' empty and does not fall back to the default.
        Dim Value As String = Configuration.ConfigurationManager.AppSettings(Key)
        Return If(Value Is Nothing, DefaultValue, Value)
    End Function
#End Region
End Class
