''' <summary>
''' The windows Module1 opens with no arguments: the sign-in, FrmSendWhatsApp's sign-out and
''' password gate, the waits of the single sends and the bulk file-with-text send, each answered
''' as a user would.
''' </summary>
<Collection("StandIns")>
Public Class WindowTests
    Implements IDisposable
    Private ReadOnly Svc As StandIns
    Private ReadOnly Boxes As New Closer
    ''' <summary>
    ''' Source and NotifyLib sit beside the test runner's executable. The constructor and Dispose
    ''' both delete them, so no test inherits a stored id or tab settings from another.
    ''' </summary>
    Private ReadOnly Source As String = Application.StartupPath & "\SourceObject.dll"
    Private ReadOnly NotifyLib As String = Application.StartupPath & "\Notify.Lib"

    ''' <summary>
    ''' xUnit builds a new instance for each test. Deleting Source and clearing the shared client
    ''' here undoes what an earlier test left, because the forms read ClsNotificationApp_I as a
    ''' global.
    ''' </summary>
    Public Sub New(Svc As StandIns)
        Me.Svc = Svc
        File.Delete(Source)
        ClsNotificationApp_I = Nothing
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after every test, whether it passed or failed, so both files are removed
    ''' even when an assertion stops a test early.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
        File.Delete(Source)
        File.Delete(NotifyLib)
    End Sub

    <Fact>
    Public Sub SignInAsksOnceThenRemembersTheId()
        ' The account is made with "inbox=false". After Main runs, the test expects
        ' IsInboxAvailable to be False for it.
        Dim Token As String = Svc.NewAccount("inbox=false")
        ' The handler only acts on a FrmLogin whose id box is still empty. Once text has been
        ' typed, later calls for that form return False.
        Boxes.OnForm = Function(F)
                           Dim Login As FrmLogin = TryCast(F, FrmLogin)
                           If Login Is Nothing OrElse Login.TxtInstanceID.Text <> "" Then Return False
                           ' ShowDialog blocks this thread, so the clicks are queued with
                           ' BeginInvoke and run inside the dialog's message loop. The unknown id
                           ' "NOSUCH" is tried first and the real token second.
                           Login.BeginInvoke(New Action(Sub()
                                                            Login.TxtInstanceID.Text = "NOSUCH"
                                                            Login.BtnLogin.PerformClick()
                                                            Login.TxtInstanceID.Text = Token
                                                            Login.BtnLogin.PerformClick()
                                                        End Sub))
                           Return True
                       End Function
        Using Login As New FrmLogin
            Login.ShowDialog()
        End Using
        ' The second box seen must be the failure text carrying the service's error reply. The
        ' token must end up on the first line of Source.
        Assert.StartsWith("Login Fail." & vbCrLf & "Result: {""status"":""error""", Boxes.Seen(1))
        Assert.Equal(Token, File.ReadAllLines(Source)(0))

        ' The flag is set to True beforehand so that the assertion after Main shows that Main
        ' itself cleared it.
        IsInboxAvailable = True
        ClsNotificationApp_I = Nothing
        Boxes.OnForm = Nothing
        ' There is no handler and an id is already stored, so no login input is supplied here. The
        ' client must still get built, and the last text Boxes records must be "Notification
        ' Services".
        Module1.Main(New String() {})

        Assert.False(IsInboxAvailable)
        Assert.NotNull(ClsNotificationApp_I)
        Assert.Equal("Notification Services", Boxes.Seen.Last())
    End Sub

    <Fact>
    Public Sub MenuLogoutForgetsTheId()
        Dim Token As String = Svc.NewAccount()
        ' Source holds the token on line one, a blank line two and "kept" on line three. After
        ' logout the expected content is {"", Token, "kept"}: line one blanked, the token moved to
        ' line two, and line three untouched.
        File.WriteAllLines(Source, {Token, "", "kept"})
        ClsNotificationApp_I = New notificationDll.ClsNotificationApp(Token)
        Boxes.OnForm = Function(F)
                           If TypeOf F IsNot FrmSendWhatsApp Then Return False
                           ' AddressOf binds PerformClick to this form's logout menu item. Queuing
                           ' it makes the click run after the dialog has opened.
                           F.BeginInvoke(New Action(AddressOf DirectCast(F, FrmSendWhatsApp).BtnMenu_Logout.PerformClick))
                           Return True
                       End Function
        Using W As New FrmSendWhatsApp
            W.ShowDialog()
        End Using
        Assert.Equal({"", Token, "kept"}, File.ReadAllLines(Source))

        ' The first line of Source is now blank. FrmLogin must leave the client as Nothing and end
        ' with the "Login" text.
        ClsNotificationApp_I = Nothing
        Boxes.OnForm = Nothing
        Using Login As New FrmLogin
            Login.ShowDialog()
        End Using
        Assert.Null(ClsNotificationApp_I)
        Assert.Equal("Login", Boxes.Seen.Last())
    End Sub

    <Fact>
    Public Sub PasswordGateStaysShut()
        ClsNotificationApp_I = New notificationDll.ClsNotificationApp(Svc.NewAccount())
        Dim Pressed As Boolean = False
        ' TabsAfter starts as True, so the assertion fails if the queued check never runs.
        Dim TabsAfter As Boolean = True
        Boxes.OnForm = Function(F)
                           If TypeOf F Is FrmPassword Then
                               ' Today's date typed as yyMMdd must be refused, because "Invalid
                               ' Password." is expected among the boxes.
                               DirectCast(F, FrmPassword).TxtPassword.Text = Format(Now, "yyMMdd")
                               F.BeginInvoke(New Action(AddressOf DirectCast(F, FrmPassword).BtnOK.PerformClick))
                           ElseIf TypeOf F Is FrmSendWhatsApp And Not Pressed Then
                               Pressed = True
                               F.BeginInvoke(New Action(Sub()
                                                        ' OnKeyDown is not public, so reflection raises
                                                        ' Ctrl+W directly. The check then needs
                                                        ' TP_SendMessage to have no parent, meaning the tab
                                                        ' page was taken off its control after the refused
                                                        ' password.
                                                        F.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F, {New KeyEventArgs(Keys.Control Or Keys.W)})
                                                        TabsAfter = DirectCast(F, FrmSendWhatsApp).TP_SendMessage.Parent IsNot Nothing
                                                    End Sub))
                           Else
                               Return False
                           End If
                           Return True
                       End Function
        Using W As New FrmSendWhatsApp
            W.ShowDialog()
        End Using

        Assert.Contains("Invalid Password.", Boxes.Seen)
        Assert.False(TabsAfter)
    End Sub

    ''' <summary>
    ''' A file-with-text send clicked while a text send waits, then contact and location sends whose
    ''' workers throw (no client): each box tells its own send's reply, and no wait outlives its worker.
    ''' </summary>
    <Fact>
    Public Sub EachSingleSendWaitsForItsOwnWorker()
        Dim Big As String = Path.Combine(Svc.DataDir, "big.bin")
        ' New Byte(20000000) makes 20,000,001 zero bytes. The file is large enough that its send
        ' is still busy while the later clicks happen.
        File.WriteAllBytes(Big, New Byte(20000000) {})
        File.WriteAllLines(NotifyLib, {"ShowTabList-SendMessage,SendFileWithText,Contact,Location", "FtpURL-ftp://127.0.0.1:2121", "FtpUserName-ftpuser", "FtpPassword-ftppass", "FtpFolderPath-http://127.0.0.1:5080/userdata"})
        ClsNotificationApp_I = New notificationDll.ClsNotificationApp(Svc.NewAccount())
        ' The 15-second deadline is shared by the handler, which forces stuck waits open, and by
        ' the final check.
        Dim Started As Boolean = False, Done As Boolean = False, Deadline As Date = Now.AddSeconds(15)
        Boxes.OnForm = Function(F)
                           Dim W As FrmSendWhatsApp = TryCast(F, FrmSendWhatsApp)
                           If W Is Nothing Then Return False
                           ' A wait still running at the deadline is let go, so that the test fails instead of hanging.
                           If Now > Deadline Then W.GetType().GetField("BGProcessCompleted", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(W, True)
                           ' Once the script has started, the handler claims the form until Done
                           ' is set and returns False after that.
                           If Started Then Return Not Done
                           Started = True
                           ' Both tabs are filled first. The inner BeginInvoke queues the
                           ' file-with-text click behind this action, so it runs after BtnSendText
                           ' has been clicked, while that text send is waiting.
                           W.BeginInvoke(New Action(Sub()
                                                        W.TabControl.SelectedTab = W.TP_SendFileWithText
                                                        W.TxtNumber_FILEText.Text = "919876543210"
                                                        W.TxtFile_FILEText.Text = Big
                                                        W.TabControl.SelectedTab = W.TP_SendMessage
                                                        ' The trailing "a" makes the service reject the
                                                        ' number. That rejection is the reply the text box
                                                        ' must show.
                                                        W.TxtNumber.Text = "91987654321a"
                                                        W.TxtText.Text = "Hi"
                                                        W.BeginInvoke(New Action(Sub()
                                                                                     W.TabControl.SelectedTab = W.TP_SendFileWithText
                                                                                     W.BtnSendFILEText.PerformClick()
                                                                                 End Sub))
                                                        W.BtnSendText.PerformClick()
                                                        ' The client is cleared before the contact and
                                                        ' location sends. Their workers then throw, and each
                                                        ' box ends with an empty "Result: ".
                                                        ClsNotificationApp_I = Nothing
                                                        W.TabControl.SelectedTab = W.TP_Contact
                                                        W.TxtNumber_Contact.Text = "919876543210"
                                                        W.TxtContactName.Text = "Ravi"
                                                        W.TxtContactNumber.Text = "919811111111"
                                                        W.BtnSendContact.PerformClick()
                                                        W.TabControl.SelectedTab = W.TP_Location
                                                        W.TxtNumber_Location.Text = "919876543210"
                                                        W.TxtLatitude.Text = "12.97"
                                                        W.TxtLongitude.Text = "77.59"
                                                        W.BtnSendLocation.PerformClick()
                                                        Done = True
                                                    End Sub))
                           Return True
                       End Function
        Using W As New FrmSendWhatsApp
            W.ShowDialog()
        End Using

        ' Finishing before the deadline shows that no wait had to be forced open through
        ' BGProcessCompleted.
        Assert.True(Now < Deadline)
        ' The file box is expected before the text box even though the text was clicked first. The
        ' nested file send must report before the text wait returns. "Notification Services"
        ' entries are filtered out.
        Assert.Equal({"File Sent.", "Message Sending Fail." & vbCrLf & "Result: {status:error,message:Invalid phone number 91987654321a}",
                      "Contact Sending Fail." & vbCrLf & "Result: ", "Location Sending Fail." & vbCrLf & "Result: "}, Boxes.Seen.Where(Function(S) S <> "Notification Services"))
    End Sub

    <Fact>
    Public Sub BulkFileWithTextSendsEachRowsFileAndText()
        Dim Token As String = Svc.NewAccount()
        File.WriteAllText(Path.Combine(Svc.DataDir, "userdata", "price.txt"), "100")
        Dim Csv As String = Path.Combine(Svc.DataDir, "bulk.csv")
        ' The single CSV row holds the number, the text and the file URL, in that order.
        File.WriteAllText(Csv, "919876543210,Your price,http://127.0.0.1:5080/userdata/price.txt" & vbLf)
        ClsNotificationApp_I = New notificationDll.ClsNotificationApp(Token)
        Dim Clicked As Boolean = False
        Boxes.OnForm = Function(F)
                           ' A form titled "Open" is the file dialog; Closer.ChooseFile is handed
                           ' the CSV path for it.
                           If F.Text = "Open" Then
                               F.BeginInvoke(New Action(Sub() Closer.ChooseFile(F, Csv)))
                           ElseIf TypeOf F Is FrmSendWhatsApp And Not Clicked Then
                               Clicked = True
                               Dim W As FrmSendWhatsApp = DirectCast(F, FrmSendWhatsApp)
                               ' The click handler is private, so it is invoked through reflection
                               ' with the bulk button as sender.
                               W.BeginInvoke(New Action(Sub() W.GetType().GetMethod("BtnBulkSendFileWithText_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(W, {W.BtnBulkSendFileWithText, EventArgs.Empty})))
                           Else
                               Return False
                           End If
                           Return True
                       End Function
        Using W As New FrmSendWhatsApp
            W.ShowDialog()
        End Using

        ' Single() requires exactly one posted message for the one CSV row. Its file and message
        ' fields must match the row's third and second columns.
        Dim Sent = Svc.Messages(Token).Single()
        Assert.Equal("http://127.0.0.1:5080/userdata/price.txt", Sent("Fields")("file").ToString)
        Assert.Equal("Your price", Sent("Fields")("message").ToString)
    End Sub
End Class
