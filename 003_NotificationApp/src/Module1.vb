''' <summary>
''' Runs a command-line front end for the notificationDll message client. With no arguments it falls
''' back to a login form and then a sending form. In command mode, Arg(0) picks the action and
''' Arg(1) decides whether the result is shown in a message box, appended to a daily log file, both
''' or neither. Arg(2) goes to the client's constructor, and Arg(3) onward carry the command's data.
''' The one client lives in a module field shared by every branch and by the logging after the
''' dispatch. BALANCE and QRCODE turn the client's JSON reply into a DataTable with a hand-written
''' scanner that must run twice, first to add columns and then to fill rows, because the filling
''' pass skips keys that have no column yet.
''' </summary>
Module Module1
    ''' <summary>
    ''' Shared client for the whole run. In command mode it is built from Arg(2) before any
    ''' dispatch. In interactive mode Main ends unless this is non-Nothing once the login dialog
    ''' closes.
    ''' </summary>
    Friend ClsNotificationApp_I As notificationDll.ClsNotificationApp

    Public Class RootObject(Of T)
        Public Property Table As T
    End Class
    ''' <summary>
    ''' Command mode reads Arg(0) as the command (matched in any case), Arg(1) as the display and
    ''' log flag, Arg(2) as the client setting and Arg(3) as the target named in error messages. A
    ''' branch that reads a position the caller did not supply raises an index error, and the outer
    ''' Catch turns that into a message or log line instead of a crash.
    ''' </summary>
    Sub Main(Arg() As String)
        Try
            If Arg.Length > 0 Then
                Dim ResultSt As String = ""
                ' Arg(2) is read before any command is checked, so a call with one or two
                ' arguments fails here and goes to the Catch with no client made.
                ClsNotificationApp_I = New notificationDll.ClsNotificationApp(Arg(2))



                ' Each branch only sets ResultSt. The display and logging after the chain serve
                ' every branch except BALANCE and QRCODE, which exit early. An unknown command
                ' matches nothing and leaves ResultSt empty, and that empty result is still shown
                ' or logged.
                If Arg(0).ToUpper = "LOGOUT" Then
                    ResultSt = ClsNotificationApp_I.Logout()
                ElseIf Arg(0).ToUpper = "FAILQUEUE" Then
                    ResultSt = ClsNotificationApp_I.FailQueue()
                ElseIf Arg(0).ToUpper = "GET_WEBHOOK" Then
                    ResultSt = ClsNotificationApp_I.Get_Webhook()
                ElseIf Arg(0).ToUpper = "SET_WEBHOOK" Then
                    ResultSt = ClsNotificationApp_I.Set_Webhook(Arg(3).ToString)
                ElseIf Arg(0).ToUpper = "QUEUECOUNT" Then
                    ResultSt = ClsNotificationApp_I.QueueCount()
                ElseIf Arg(0).ToUpper = "TT" Then
                    ' TT, TF and TTF read fixed positions up to Arg(6) or Arg(7) without a length
                    ' check, so a shorter call ends in the Catch.
                    ResultSt = ClsNotificationApp_I.MessageTagging(Arg(3).ToString, Arg(4).ToString, Arg(5).ToString, Arg(6).ToString)
                ElseIf Arg(0).ToUpper = "TF" Then ' Sending Text and File '24-10-2022
                    ResultSt = ClsNotificationApp_I.SendFile(Arg(3).ToString, Arg(4).ToString, Arg(5).ToString, Arg(6).ToString)
                ElseIf Arg(0).ToUpper = "TTF" Then '25-10-2022 ' Sending Text in File 
                    ResultSt = ClsNotificationApp_I.SendFileWithText(Arg(3).ToString, Arg(4).ToString, Arg(5).ToString, Arg(6).ToString, Arg(7).ToString)
                ElseIf Arg(0).ToUpper = "GT" Then ' Sending GreenTick_SendText() 
                    ResultSt = ClsNotificationApp_I.GreenTik_SendText(Arg(3).ToString, Arg(4).ToString)
                ElseIf Arg(0).ToUpper = "GT_VARIABLES" Then ' Sending GreenTick_SendText_WithPara()  on 15-jan-2024
                    ' Arg(5) is split on the whole string <--D--> into an array of values. For
                    ' example, "a<--D-->b" gives "a" and "b", and an Arg(5) without the delimiter
                    ' gives a one-element array.
                    ResultSt = ClsNotificationApp_I.GreenTik_SendText_WithPara(Arg(3).ToString, Arg(4).ToString, Microsoft.VisualBasic.Split(Arg(5).ToString, "<--D-->"))
                ElseIf Arg(0).ToUpper = "GT_FILES" Then ' Sending GreenTick_SendFile() on 24-jan-2024
                    ' Same <--D--> split of Arg(5) as GT_VARIABLES, with Arg(6) passed through
                    ' whole as a further value.
                    ResultSt = ClsNotificationApp_I.GreenTik_SendFile(Arg(3).ToString, Arg(4).ToString, Microsoft.VisualBasic.Split(Arg(5).ToString, "<--D-->"), Arg(6))
                ElseIf Arg(0).ToUpper = "QT" Then 'Text_Button '3-11-2022
                    Dim ButtonContent1, ButtonContent2, ButtonContent3, FooterSt As String
                    ButtonContent1 = ""
                    ButtonContent2 = ""
                    ButtonContent3 = ""
                    FooterSt = ""
                    ' The three buttons and the footer are optional trailing positions, each read
                    ' only when the array is long enough. With exactly six arguments only Arg(5)
                    ' exists, so only ButtonContent1 is set and the rest stay empty.
                    If Arg.Length > 5 Then
                        ButtonContent1 = Arg(5).ToString
                    End If
                    If Arg.Length > 6 Then
                        ButtonContent2 = Arg(6).ToString
                    End If
                    If Arg.Length > 7 Then
                        ButtonContent3 = Arg(7).ToString
                    End If
                    If Arg.Length > 8 Then
                        FooterSt = Arg(8).ToString
                    End If
                    ' SendText_Button takes thirteen values. QT fills only Arg(3), Arg(4), the
                    ' footer and three buttons, and leaves the call, URL and incoming-message
                    ' slots empty.
                    ResultSt = ClsNotificationApp_I.SendText_Button(Arg(3), Arg(4), FooterSt, ButtonContent1, ButtonContent2, ButtonContent3, "", "", "", "", "", "", "")
                ElseIf Arg(0).ToUpper = "QTA" Then '20-01-2023 ' Text_Button Each Parameter In Arg
                    Dim ButtonContent1, ButtonContent2, ButtonContent3, FooterSt As String
                    Dim CallButtonText, CallButtonNo, URLButtonText, URLButtonURL As String
                    Dim INCOMING_WA_MESSAGE_ID, INCOMING_MESSAGE As String
                    ButtonContent1 = ""
                    ButtonContent2 = ""
                    ButtonContent3 = ""
                    FooterSt = ""
                    CallButtonText = ""
                    CallButtonNo = ""
                    URLButtonText = ""
                    URLButtonURL = ""
                    INCOMING_WA_MESSAGE_ID = ""
                    INCOMING_MESSAGE = ""
                    If Arg.Length > 5 Then
                        ' Arg(5) is a list of KEY<--F-->VALUE pairs joined by <--D-->. Keys match
                        ' in any case, and unknown keys or pairs without <--F--> are skipped. A
                        ' repeated key keeps its last value, and only the text between the first
                        ' and second <--F--> is used. Example:
                        ' "button1<--F-->Yes<--D-->FOOTER<--F-->Thanks" sets ButtonContent1 to
                        ' "Yes" and FooterSt to "Thanks".
                        For Each EachPara As String In Split(Arg(5).ToString, "<--D-->")
                            If Split(EachPara, "<--F-->").Length > 1 Then
                                Select Case Split(EachPara, "<--F-->")(0).ToUpper
                                    Case "BUTTON1"
                                        ButtonContent1 = Split(EachPara, "<--F-->")(1).ToString
                                    Case "BUTTON2"
                                        ButtonContent2 = Split(EachPara, "<--F-->")(1).ToString
                                    Case "BUTTON3"
                                        ButtonContent3 = Split(EachPara, "<--F-->")(1).ToString
                                    Case "FOOTER"
                                        FooterSt = Split(EachPara, "<--F-->")(1).ToString
                                    Case "CALLBUTTON_TEXT"
                                        CallButtonText = Split(EachPara, "<--F-->")(1).ToString
                                    Case "CALLBUTTON_NO"
                                        CallButtonNo = Split(EachPara, "<--F-->")(1).ToString
                                    Case "URLBUTTON_TEXT"
                                        URLButtonText = Split(EachPara, "<--F-->")(1).ToString
                                    Case "URLBUTTON_URL"
                                        URLButtonURL = Split(EachPara, "<--F-->")(1).ToString
                                    Case "INCOMING_WA_MESSAGE_ID"
                                        INCOMING_WA_MESSAGE_ID = Split(EachPara, "<--F-->")(1).ToString
                                    Case "INCOMING_MESSAGE"
                                        INCOMING_MESSAGE = Split(EachPara, "<--F-->")(1).ToString
                                End Select
                            End If
                        Next
                    End If
                    ' The eleventh value is left empty here; that is the slot QTD fills with its
                    ' joined text.
                    ResultSt = ClsNotificationApp_I.SendText_Button(Arg(3), Arg(4), FooterSt, ButtonContent1,
                                                                    ButtonContent2, ButtonContent3, CallButtonText,
                                                                    CallButtonNo, URLButtonText, URLButtonURL, "",
                                                                    INCOMING_WA_MESSAGE_ID, INCOMING_MESSAGE)
                ElseIf Arg(0).ToUpper = "QTD" Then 'Text_Button In Single Line Each Word In Arg
                    ' Everything from Arg(6) on is appended to Arg(5) with single spaces,
                    ' rebuilding text that arrived split into separate arguments. For example,
                    ' "a", "b" and "c" in Arg(5) to Arg(7) become "a b c". With exactly six
                    ' arguments Arg(5) is used as it is.
                    If Arg.Length > 6 Then
                        For SL As Integer = 6 To Arg.Length - 1
                            Arg(5) += " " & Arg(SL).ToString
                        Next
                    End If

                    ' The joined text is the eleventh value, and every other optional slot is
                    ' empty.
                    ResultSt = ClsNotificationApp_I.SendText_Button(Arg(3), Arg(4), "", "", "", "", "", "", "", "", Arg(5).ToString, "", "")
                ElseIf Arg(0).ToUpper = "QLIST" Then 'SendList '12-05-2023
                    ' Same joining as QTD. The joined Arg(5) becomes the seventh value of
                    ' SendList, with Nothing as the third.
                    If Arg.Length > 6 Then
                        For SL As Integer = 6 To Arg.Length - 1
                            Arg(5) += " " & Arg(SL).ToString
                        Next
                    End If
                    ResultSt = ClsNotificationApp_I.SendList(Arg(3), Arg(4), Nothing, "", "", "", Arg(5).ToString, "", "")
                ElseIf Arg(0).ToUpper = "QF" Then 'SendFile_Button '4-1-2023
                    Dim ButtonContent1, ButtonContent2, ButtonContent3 As String
                    ButtonContent1 = ""
                    ButtonContent2 = ""
                    ButtonContent3 = ""
                    ' Arg(3) to Arg(6) are read without a length check. Only the button texts in
                    ' Arg(7) to Arg(9) are optional and default to empty.
                    If Arg.Length > 7 Then
                        ButtonContent1 = Arg(7).ToString
                    End If
                    If Arg.Length > 8 Then
                        ButtonContent2 = Arg(8).ToString
                    End If
                    If Arg.Length > 9 Then
                        ButtonContent3 = Arg(9).ToString
                    End If

                    ResultSt = ClsNotificationApp_I.SendFile_Button(Arg(3), Arg(4), Arg(5), ButtonContent3, Arg(6), ButtonContent1, ButtonContent2, "", "", "", "", "", "", "")
                ElseIf Arg(0).ToUpper = "QFA" Then 'SendFile_Button Passing All parameter in ARG
                    Dim ButtonContent1, ButtonContent2, ButtonContent3, FooterSt As String
                    Dim CallButtonText, CallButtonNo, URLButtonText, URLButtonURL As String
                    Dim INCOMING_WA_MESSAGE_ID, INCOMING_MESSAGE As String
                    ButtonContent1 = ""
                    ButtonContent2 = ""
                    ButtonContent3 = ""
                    FooterSt = ""
                    CallButtonText = ""
                    CallButtonNo = ""
                    URLButtonText = ""
                    URLButtonURL = ""
                    INCOMING_WA_MESSAGE_ID = ""
                    INCOMING_MESSAGE = ""
                    ' Same pair format and matching rules as QTA, but the pairs sit in Arg(6)
                    ' because Arg(5) is passed separately as the third value.
                    If Arg.Length > 6 Then
                        For Each EachPara As String In Split(Arg(6).ToString, "<--D-->")
                            If Split(EachPara, "<--F-->").Length > 1 Then
                                Select Case Split(EachPara, "<--F-->")(0).ToUpper
                                    Case "BUTTON1"
                                        ButtonContent1 = Split(EachPara, "<--F-->")(1).ToString
                                    Case "BUTTON2"
                                        ButtonContent2 = Split(EachPara, "<--F-->")(1).ToString
                                    Case "BUTTON3"
                                        ButtonContent3 = Split(EachPara, "<--F-->")(1).ToString
                                    Case "FOOTER"
                                        FooterSt = Split(EachPara, "<--F-->")(1).ToString
                                    Case "CALLBUTTON_TEXT"
                                        CallButtonText = Split(EachPara, "<--F-->")(1).ToString
                                    Case "CALLBUTTON_NO"
                                        CallButtonNo = Split(EachPara, "<--F-->")(1).ToString
                                    Case "URLBUTTON_TEXT"
                                        URLButtonText = Split(EachPara, "<--F-->")(1).ToString
                                    Case "URLBUTTON_URL"
                                        URLButtonURL = Split(EachPara, "<--F-->")(1).ToString
                                    Case "INCOMING_WA_MESSAGE_ID"
                                        INCOMING_WA_MESSAGE_ID = Split(EachPara, "<--F-->")(1).ToString
                                    Case "INCOMING_MESSAGE"
                                        INCOMING_MESSAGE = Split(EachPara, "<--F-->")(1).ToString
                                End Select
                            End If
                        Next
                    End If
                    ResultSt = ClsNotificationApp_I.SendFile_Button(Arg(3), Arg(4), Arg(5), FooterSt, ButtonContent1,
                                                                    ButtonContent2, ButtonContent3, CallButtonText,
                                                                    CallButtonNo, URLButtonText, URLButtonURL, "",
                                                                    INCOMING_WA_MESSAGE_ID, INCOMING_MESSAGE)
                ElseIf Arg(0).ToUpper = "T" Then ' Sending Text ONLY s
                    ' Message text starts at Arg(4), and any later arguments are appended with
                    ' single spaces so unquoted multi-word text still arrives whole. With exactly
                    ' five arguments Arg(4) is sent unchanged.
                    If Arg.Length > 5 Then
                        For SL As Integer = 5 To Arg.Length - 1
                            Arg(4) += " " & Arg(SL).ToString
                        Next
                    End If
                    ResultSt = ClsNotificationApp_I.SendText(Arg(3), Arg(4), "", "")
                ElseIf Arg(0).ToUpper = "F" Or Arg(0).ToUpper = "F_WITHCONVERTTOPDF" Then ' Sending File '15-10-2022
                    If Arg(0).ToUpper = "F_WITHCONVERTTOPDF" Then
                        ' A file not ending in .pdf (any case) is exported to PDF first.
                        ' ConvertToPdf replaces Arg(4) by reference, so the send below uses
                        ' the new PDF path.
                        If Microsoft.VisualBasic.Right(Arg(4), 4).ToString.ToUpper <> ".PDF" Then
                            ConvertToPdf(Arg(4))
                        End If
                    End If
                    ' With six or more arguments, Arg(5) and later become caption text, joined as
                    ' in QTD and sent with the file. With exactly five, the file goes alone. With
                    ' fewer, Arg(4) is out of range and the Catch takes over.
                    If Arg.Length >= 6 Then '19-10-2022
                        If Arg.Length > 6 Then
                            For SL As Integer = 6 To Arg.Length - 1
                                Arg(5) += " " & Arg(SL).ToString
                            Next
                        End If
                        ResultSt = ClsNotificationApp_I.SendFileWithText(Arg(3), Arg(4), Arg(5), "", "")
                    Else
                        ResultSt = ClsNotificationApp_I.SendFile(Arg(3), Arg(4), "", "")
                    End If
                ElseIf Arg(0).ToUpper = "FU" Then ' Sending File URL '27-03-2023
                    ' Same split as F: with six or more arguments the joined text from Arg(5) goes
                    ' with the link in Arg(4); otherwise the link is sent alone.
                    If Arg.Length >= 6 Then '27-03-2023
                        If Arg.Length > 6 Then
                            For SL As Integer = 6 To Arg.Length - 1
                                Arg(5) += " " & Arg(SL).ToString
                            Next
                        End If
                        ResultSt = ClsNotificationApp_I.SendFileURLWithText(Arg(3), Arg(4), Arg(5))
                    Else
                        ResultSt = ClsNotificationApp_I.SendFileURL(Arg(3), Arg(4))
                    End If
                ElseIf Arg(0).ToUpper = "CONTACT" Then ' Sending Contact
                    ResultSt = ClsNotificationApp_I.SendContact(Arg(3), Arg(4), Arg(5), "", "")
                ElseIf Arg(0).ToUpper = "LOCATION" Then ' Sending Location
                    If Arg.Length < 10 Then '19-10-2022
                        ' ReDim Preserve grows the array to ten entries, and the new slots hold
                        ' Nothing. Omitted trailing location values therefore reach SendLocation
                        ' as Nothing rather than raising an index error. The padding also makes
                        ' the later log line write three fields.
                        ReDim Preserve Arg(9)
                    End If
                    ResultSt = ClsNotificationApp_I.SendLocation(Arg(3), Arg(4), Arg(5), Arg(6), Arg(7), Arg(8), Arg(9), "", "")
                ElseIf Arg(0).ToUpper = "QL" Then '05-03-2024 ' Sending Location_Button
                    If Arg.Length < 10 Then '19-10-2022
                        ' Same padding as LOCATION. The eight values after Arg(9) are always empty
                        ' strings here.
                        ReDim Preserve Arg(9)
                    End If
                    ResultSt = ClsNotificationApp_I.SendLocation_Button(Arg(3), Arg(4), Arg(5), Arg(6), Arg(7), Arg(8), Arg(9), "", "", "", "", "", "", "", "")
                ElseIf Arg(0).ToUpper = "BALANCE" Then
                    ' The reply is JSON text. The first conversion adds columns only; the second
                    ' fills rows and ignores any key without a column. Swapping the two calls
                    ' would yield rows with no values.
                    ResultSt = ClsNotificationApp_I.CheckBalance()
                    Dim DT As New DataTable
                    ConvertJsonToDataTable(ResultSt, DT, Nothing, "", 0, True, False)
                    ' newDr starts with one empty slot. The converter grows the array with ReDim
                    ' Preserve and writes after it, so slot 0 stays Nothing and the loop below
                    ' skips it.
                    Dim newDr() As DataRow = New DataRow(0) {}
                    ConvertJsonToDataTable(ResultSt, DT, newDr, "", 0, False, False)

                    ' The converter makes rows with DT.NewRow but never adds them to DT. Each
                    ' one's values are copied into a fresh row that is added here, so DT.Rows ends
                    ' up holding them.
                    For DRI As Integer = 0 To newDr.Length - 1
                        If newDr(DRI) IsNot Nothing Then
                            Dim DtR As DataRow = DT.NewRow
                            DtR.ItemArray = newDr(DRI).ItemArray
                            DT.Rows.Add(DtR)
                        End If
                    Next

                    If DT.Rows.Count > 0 Then
                        ' Only the first row is read. A missing Status column throws and reaches
                        ' the outer Catch. A status other than ACTIVE (trimmed, any case) is
                        ' reported instead of the balance.
                        If DT.Rows(0)("Status").ToString.ToUpper.Trim <> "ACTIVE" Then
                            MsgBox("Your Account Status Is " & DT.Rows(0)("Status").ToString)
                        Else
                            Dim BalanceSt As String = ""
                            ' When Quota is absent, BalanceSt stays empty, and the expiry part
                            ' then begins with its " | " separator.
                            If DT.Columns.Contains("Quota") Then
                                BalanceSt = "Balance : " & DT.Rows(0)("Quota").ToString
                            End If

                            If DT.Columns.Contains("expiryDate") Then
                                ' Mid is 1-based: characters 9-10, 6-7 and 1-4 of a value shaped
                                ' yyyy-MM-dd give dd-MM-yyyy. The text is reordered without being
                                ' parsed, so any other shape prints fragments.
                                BalanceSt &= " | Expiry Date : " & Mid(DT.Rows(0)("expiryDate"), 9, 2) & "-" &
                                                                    Mid(DT.Rows(0)("expiryDate"), 6, 2) & "-" &
                                                                    Mid(DT.Rows(0)("expiryDate"), 1, 4)
                            End If
                            MsgBox(BalanceSt)
                        End If
                    End If
                    ' Exit Sub skips the result message box and the log file, so a successful
                    ' BALANCE is never logged, whatever Arg(1) holds.
                    Exit Sub
                ElseIf Arg(0).ToUpper = "QRCODE" Then
                    ResultSt = ClsNotificationApp_I.Get_QRCode()
                    Dim DT As New DataTable
                    ' Sub-headings are on here, so a key inside a nested object is stored as
                    ' parent_key, which is how columns such as Data_Status and Info_Connected
                    ' arise. DataTable column lookups ignore case when the match is unambiguous,
                    ' so data_status also answers to Data_Status.
                    ConvertJsonToDataTable(ResultSt, DT, Nothing, "", 0, True, True)
                    Dim newDr() As DataRow = New DataRow(0) {}
                    ConvertJsonToDataTable(ResultSt, DT, newDr, "", 0, False, True)

                    For DRI As Integer = 0 To newDr.Length - 1
                        If newDr(DRI) IsNot Nothing Then
                            Dim DtR As DataRow = DT.NewRow
                            DtR.ItemArray = newDr(DRI).ItemArray
                            DT.Rows.Add(DtR)
                        End If
                    Next

                    If DT.Rows.Count > 0 Then
                        Dim DR As DataRow
                        DR = DT.Rows(0)
                        ' A Data_Status of TRUE leads to the text report. Anything else, including
                        ' a missing Data_Status column, treats the data field as an image address
                        ' to download and display.
                        If DT.Columns.Contains("Data_Status") AndAlso DR("Data_Status").ToString.ToUpper = "TRUE" Then

                            ResultSt = ""
                            ResultSt = "Status : " & vbTab & vbTab & IIf(DR("Info_Connected").ToString.ToUpper = "TRUE", "Connected", "Phone Not Connected")
                            ResultSt &= vbNewLine & "InstanceID : " & vbTab & DR("Data_instanceID").ToString
                            ResultSt &= vbNewLine & "WhatsAppID : " & vbTab & DR("Info_WID").ToString
                            ResultSt &= vbNewLine & "Name : " & vbTab & vbTab & DR("Info_Pushname").ToString
                            ' Balance is quota minus usage, both read with Val, so a blank or
                            ' non-numeric value counts as 0. For example, quota 1000 and usage 250
                            ' show 750. CDate throws on an expiry value it cannot parse, which
                            ' ends in the outer Catch.
                            ResultSt &= vbNewLine & "Balance : " & vbTab & Val(DR("data_Quota").ToString) - Val(DR("data_Usage").ToString) & vbTab & " | Expiry On : " & Format(CDate(DR("data_Expired").ToString), "dd-MMM-yyyy")
                            MsgBox(ResultSt)
                        Else
                            ' The Or adds TLS 1.2 to the process-wide protocol set without
                            ' removing protocols already enabled, before the download below.
                            System.Net.ServicePointManager.SecurityProtocol = System.Net.ServicePointManager.SecurityProtocol Or System.Net.SecurityProtocolType.Tls12
                            Dim webClient As New System.Net.WebClient
                            Dim bytes As Byte() = webClient.DownloadData(DR("data").ToString)
                            ' The stream is not closed, because a Bitmap made from a stream relies
                            ' on that stream for as long as the image is in use.
                            Dim stream As New IO.MemoryStream(bytes)
                            Dim QRCodeImage As Bitmap = Bitmap.FromStream(stream)
                            Dim picturebox1 As New PictureBox
                            picturebox1.Image = QRCodeImage
                            ' Fixed tool window of 270 by 278 pixels. The docked picture box shows
                            ' the image at its own size from the top-left, so a larger image is
                            ' clipped.
                            Dim newForm As Form = New Form With {
                                .Text = "WhatsApp QR-Code",
                                .Size = New System.Drawing.Size(270, 278),
                                .BackColor = Color.White,
                                .FormBorderStyle = FormBorderStyle.FixedToolWindow
                            }

                            picturebox1.BorderStyle = BorderStyle.FixedSingle
                            newForm.Controls.Add(picturebox1)

                            picturebox1.Dock = DockStyle.Fill ' the control now fills the parent
                            newForm.StartPosition = FormStartPosition.CenterScreen
                            ' ShowDialog blocks until the window is closed, after which Main
                            ' returns without logging.
                            newForm.ShowDialog()
                        End If
                    End If
                    Exit Sub

                End If
                ' Display rule: Arg(1) of "1" or "Y" (any case for Y) shows the result in a
                ' message box.
                If Arg(1) = "1" Or Arg(1).ToUpper = "Y" Then
                    MsgBox(ResultSt)
                End If

                ' Logging rule: "X" never logs. "1" or "Y" log only when the client's
                ' WriteLogInFile flag is set, and any other value always logs. For example, Arg(1)
                ' = "0" logs with no message box, while "Y" with the flag set does both.
                If Arg(1).ToUpper <> "X" And ((Arg(1) <> "1" And Arg(1).ToUpper <> "Y") Or ClsNotificationApp_I.WriteLogInFile__ForCommandLineOnly = True) Then
                    Try

                        ' The path prefix is joined without a separator, so it must end with one.
                        ' One file per day is appended to, and times use a 12-hour clock with
                        ' AM/PM.
                        ' Commands with three arguments (LOGOUT, QUEUECOUNT, GET_WEBHOOK) log empty
                        ' fields for Arg(3) and Arg(4).
                        If Arg.Length < 5 Then ReDim Preserve Arg(4)
                        Dim LogSw As New System.IO.StreamWriter(ClsNotificationApp_I.WriteLogFilePath__ForCommandLineOnly + "NotificationApp_Log_" & Format(Now(), "ddMMyyyy") & ".txt", True)
                        ' After the padding above, Arg has at least five entries, so more than
                        ' five means a real Arg(5) exists and is written as a third field.
                        If Arg.Length > 5 Then
                            LogSw.WriteLine(Format(Now(), "yyyy-MM-dd hh:mm tt | ") & Arg(3) & " | " & Arg(4) & " | " & Arg(5) & " | Result: " & ResultSt)
                        Else
                            LogSw.WriteLine(Format(Now(), "yyyy-MM-dd hh:mm tt | ") & Arg(3) & " | " & Arg(4) & " | Result: " & ResultSt)
                        End If

                        LogSw.Flush()
                        LogSw.Close()
                    Catch ex As Exception
                        ' A failure to write the log is still reported in a message box, even in
                        ' the modes that show no result.
                        MsgBox(ex.Message)
                    End Try
                End If
            Else
                ' Interactive mode: the login dialog must leave a client in the shared field, or
                ' End stops the process before the sending form opens.
                FrmLogin.ShowDialog()
                If ClsNotificationApp_I Is Nothing Then
                    End
                End If

                ' The sending form runs modally, and the program ends when it closes and Main
                ' returns.
                Dim FrmSendWhatsApp_O As New FrmSendWhatsApp
                FrmSendWhatsApp_O.ShowDialog()

            End If

        Catch ex As Exception
            ' Errors from any command land here, and the message names Arg(3) as the target (empty
            ' when missing). A lone argument gets the plain error box below.
            If Arg IsNot Nothing AndAlso Arg.Length > 1 Then
                ' Padding to five entries lets the message and the log read Arg(3) and Arg(4) even
                ' when the failure came from too few arguments. Padded slots are Nothing and print
                ' as empty text.
                If Arg.Length < 5 Then ReDim Preserve Arg(4)
                If Arg(1) = "1" Or Arg(1).ToUpper = "Y" Then
                    MsgBox("Sending WhatsApp On " & Arg(3) & vbNewLine & "Error: " & ex.Message, vbCritical, "WhatsApp Sending")
                End If

                ' Because And binds tighter than Or here, "X" does not stop this error log. Error
                ' lines carry no timestamp. When no client was made (fewer than three arguments), Arg(1)
                ' alone decides.
                If Arg(1) <> "1" And Arg(1).ToUpper <> "Y" OrElse ClsNotificationApp_I IsNot Nothing AndAlso ClsNotificationApp_I.WriteLogInFile__ForCommandLineOnly = True Then
                    Try
                        ' Same daily file and path prefix as the normal log, opened in append
                        ' mode.
                        Dim LogSw As New System.IO.StreamWriter(ClsNotificationApp_I.WriteLogFilePath__ForCommandLineOnly + "NotificationApp_Log_" & Format(Now(), "ddMMyyyy") & ".txt", True)
                        If Arg.Length > 5 Then
                            LogSw.WriteLine(Arg(3) & " | " & Arg(4) & " | " & Arg(5) & " | Result: " & ex.Message)
                        Else
                            LogSw.WriteLine(Arg(3) & " | " & Arg(4) & " | Result: " & ex.Message)
                        End If
                        LogSw.Flush()
                        LogSw.Close()
                    Catch ex2 As Exception

                    End Try
                End If
            Else
                MsgBox(ex.Message, vbCritical, "Error")

            End If


        End Try
    End Sub

    ''' <summary>
    ''' The W alias with Unicode marshalling passes every string as UTF-16 to the wide-character
    ''' profile API.
    ''' </summary>
    Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Friend IsInboxAvailable As Boolean = False
    Dim PdfSettingDefaultFileName As String
    Dim PdfSettingFileName As String
    ''' <summary>
    ''' Default output folder is the current user's desktop, read once when the module's fields are
    ''' initialized.
    ''' </summary>
    Dim m_DefaultPdfFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    Dim m_DefaultPdfFileName As String = "Document.pdf"
    Dim m_PdfFileFullName As String = ""
    Dim mPdfStartTime As Date
    ''' <summary>
    ''' Flattens JSON text into rows of f_Dt by scanning characters rather than parsing. With
    ''' f_OnlyStructure True it only adds a column for each new key; with False it only fills values
    ''' into existing columns, so callers run the structure pass first. Finished rows are appended
    ''' to f_DrNew and never added to the table. f_Sub_UpdatedColumnsSt gathers names of columns
    ''' given values as a comma-led list such as ",a,b". f_MySubLastPos reports where a nested call
    ''' stopped, and f_SubHeading is the parent-key prefix used when f_IsColumnsWithSubHeading is
    ''' True.
    ''' </summary>
    Public Sub ConvertJsonToDataTable(f_JSonSt As String, ByRef f_Dt As DataTable, Optional ByRef f_DrNew() As DataRow = Nothing, Optional ByRef f_Sub_UpdatedColumnsSt As String = "", Optional ByRef f_MySubLastPos As Integer = 0, Optional f_OnlyStructure As Boolean = False, Optional f_IsColumnsWithSubHeading As Boolean = False, Optional f_SubHeading As String = "")

        ' The brace counts decide when the outer object closes. They are never reset, so in an
        ' array of objects each later object closes when the running totals match again.
        Dim OpeningBraces As Integer = 0
        Dim ClosingBraces As Integer = 0
        ' 1-based start, for Mid, of the current key:value segment; it moves past each delimiter
        ' that ends a segment.
        Dim LastComma As Integer = 1
        Dim JsonString As String = ""
        Dim JsonString_Frag() As String
        Dim f_SubDataRows() As DataRow = Nothing
        Dim SubColumnName As String = ""
        Dim IsUnderQuote As Boolean = False

        ' Row being filled for the current object. It is replaced by a fresh row each time one is
        ' emitted.
        Dim NewRow_Our As DataRow = f_Dt.NewRow


        ' Pos is changed inside the loop to skip nested arrays and delimiters, while the loop's
        ' upper bound stays as computed at the start.
        For Pos = 0 To f_JSonSt.Length - 1

            Try
                If f_JSonSt(Pos) = "{" And IsUnderQuote = False Then
                    OpeningBraces += 1
                End If
                If f_JSonSt(Pos) = "}" And IsUnderQuote = False Then
                    f_SubHeading = ""
                    ClosingBraces += 1
                End If
                ' A quote opens a string. Inside a string, a quote closes it only when followed by
                ' :, comma, } or ], or when it is the last character. So in "x"y", the quote
                ' before y stays inside and the last one closes the string.
                If f_JSonSt(Pos) = """" Then
                    If IsUnderQuote = True Then
                        If f_JSonSt.Length > Pos + 1 Then
                            If f_JSonSt(Pos + 1) = ":" Or f_JSonSt(Pos + 1) = "," Or f_JSonSt(Pos + 1) = "}" Or f_JSonSt(Pos + 1) = "]" Then
                                IsUnderQuote = False
                            End If
                        Else
                            IsUnderQuote = False
                        End If
                    Else
                        IsUnderQuote = True
                    End If
                End If


                If (f_JSonSt(Pos) = "," Or f_JSonSt(Pos) = "]") And IsUnderQuote = False Then
                    ' LastComma is 1-based for Mid, while Pos is 0-based, and the length leaves
                    ' out the delimiter. For example, LastComma 1 with the delimiter at Pos 5
                    ' gives Mid(s, 1, 5), which is characters 0 to 4.
                    JsonString = Mid(f_JSonSt, LastComma, Pos - (LastComma - 1))
                    ' A segment of just } is the tail of an object inside an array, as in },. If ]
                    ' follows, Pos skips one character, and a } right after the ] is counted so
                    ' the enclosing object can close.
                    If JsonString = "}" Then
                        If f_JSonSt(Pos) = "]" Then
                            Pos += 1
                            LastComma = Pos + 1
                            If Mid(f_JSonSt, Pos + 1, 1) = "}" Then ClosingBraces += 1
                        End If
                    Else
                        ' A key that opens a nested object, as in "data":{"status":true, loses
                        ' everything through :{ and the segment becomes "status":true. With
                        ' sub-headings on, the parent key is kept as a prefix, and its stray quote
                        ' is removed later with the others.
                        If InStr(JsonString, ":{", CompareMethod.Text) > 0 Then
                            If f_IsColumnsWithSubHeading = True Then
                                f_SubHeading = Mid(JsonString, 2, InStr(JsonString, ":{", CompareMethod.Text) - 2)
                            End If
                            JsonString = Mid(JsonString, InStr(JsonString, ":{", CompareMethod.Text) + 2)
                        End If
                        ' Pos + 2 is the 1-based position just after the delimiter.
                        LastComma = Pos + 2
                        JsonString_Frag = Nothing
                        Dim IsDataWithoutHEader As Boolean = False
                        JSON_SplitHeadAndData(JsonString, JsonString_Frag, f_SubHeading, IsDataWithoutHEader)

                        If JsonString_Frag.Length > 1 AndAlso Not JsonString_Frag(1) = "[" Then

                            ' Keys are cleaned by removing quotes, trimming and deleting braces.
                            ' In fill mode, an empty or null value leaves the cell unset and a key
                            ' with no column is ignored. In structure mode, a key with no column
                            ' adds one.
                            If f_Dt.Columns.Contains(Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "")) = True Then
                                If f_OnlyStructure = False Then
                                    If Not (JsonString_Frag(1) = "" Or JsonString_Frag(1).ToUpper = "NULL") Then
                                        ' Each name is recorded once, found by searching for
                                        ' ,name, in the list.
                                        If InStr(f_Sub_UpdatedColumnsSt, "," & Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "") & ",", CompareMethod.Text) = 0 Then
                                            f_Sub_UpdatedColumnsSt = f_Sub_UpdatedColumnsSt & "," & Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "")
                                        End If
                                        NewRow_Our.Item(Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "")) = Replace(Replace(Replace(JsonString_Frag(1), """", "").ToString.Trim, "{", ""), "}", "")
                                    End If
                                End If

                            Else
                                If f_OnlyStructure = True Then
                                    f_Dt.Columns.Add(Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", ""))
                                End If
                            End If
                        End If

                        ' A row is complete at the end of an array or after a bare value with no
                        ' key, which the splitter reports by naming the key UnKnown.
                        If f_JSonSt(Pos) = "]" Or IsDataWithoutHEader = True Then
                            If f_OnlyStructure = False Then
                                ' When a nested array returned rows, the current row is repeated
                                ' once per nested row. Row 0 takes the first nested row's
                                ' sub-column values, and each later one is a copy of the current
                                ' row with its own nested values. Example: a=1 with a nested array
                                ' holding b=x and b=y yields (a=1,b=x) and (a=1,b=y).
                                If f_SubDataRows IsNot Nothing Then
                                    For Sid As Integer = 0 To f_SubDataRows.Length - 1
                                        If Sid > 0 Then
                                            Dim NewRow_Our2 As DataRow = f_Dt.NewRow
                                            NewRow_Our2.ItemArray = NewRow_Our.ItemArray
                                            For Each ColInSub As String In Split(SubColumnName, ",")
                                                If ColInSub <> "" AndAlso NewRow_Our2.Table.Columns.Contains(ColInSub) = True Then
                                                    NewRow_Our2(ColInSub) = f_SubDataRows(Sid).Item(ColInSub)
                                                End If
                                            Next

                                            If f_DrNew Is Nothing Then
                                                ' The output array grows by one per row through
                                                ' ReDim Preserve, so entries already in an array
                                                ' passed in are kept and new rows follow them.
                                                ReDim f_DrNew(0)
                                            Else
                                                ReDim Preserve f_DrNew(f_DrNew.Length)
                                            End If
                                            f_DrNew(f_DrNew.Length - 1) = NewRow_Our2
                                        Else
                                            For Each ColInSub As String In Split(SubColumnName, ",")
                                                If ColInSub <> "" AndAlso NewRow_Our.Table.Columns.Contains(ColInSub) = True Then
                                                    NewRow_Our(ColInSub) = f_SubDataRows(Sid).Item(ColInSub)
                                                End If
                                            Next
                                            If f_DrNew Is Nothing Then
                                                ReDim f_DrNew(0)
                                            Else
                                                ReDim Preserve f_DrNew(f_DrNew.Length)
                                            End If
                                            f_DrNew(f_DrNew.Length - 1) = NewRow_Our
                                        End If
                                    Next
                                    f_SubDataRows = Nothing

                                Else
                                    If f_DrNew Is Nothing Then
                                        ReDim f_DrNew(0)
                                    Else
                                        ReDim Preserve f_DrNew(f_DrNew.Length)
                                    End If
                                    f_DrNew(f_DrNew.Length - 1) = NewRow_Our
                                End If
                                NewRow_Our = f_Dt.NewRow
                            End If

                            ' At ], this call has finished a nested array. It reports the index
                            ' after the bracket in f_MySubLastPos and returns, and the caller
                            ' advances its own Pos by that amount.
                            If f_JSonSt(Pos) = "]" Then
                                f_MySubLastPos = Pos + 1
                                Exit For
                            End If

                        End If



                    End If
                End If


                ' The nested call gets the text after '[' (Mid is 1-based, so Pos + 2 is the
                ' next character). It collects its rows in f_SubDataRows and its column names in
                ' SubColumnName. Pos then jumps past the array.
                If f_JSonSt(Pos) = "[" And IsUnderQuote = False Then
                    ConvertJsonToDataTable(Mid(f_JSonSt, Pos + 2), f_Dt, f_SubDataRows, SubColumnName, f_MySubLastPos, f_OnlyStructure, f_IsColumnsWithSubHeading)
                    ' The nested text starts one character after Pos, so adding the nested stop
                    ' index plus one lands Pos on the array's closing character, and Next then
                    ' moves past it. Example: [ at 10 with the nested stop at index 20 gives
                    ' f_MySubLastPos 21 and Pos 31, which is 10 + 1 + 20.
                    Pos += f_MySubLastPos
                    LastComma = Pos + 1
                End If

                ' When the counts match, the object that began this text is complete. Its last
                ' key:value, which has no comma after it, is stored here before the row is
                ' emitted.
                If OpeningBraces <> 0 Then
                    If OpeningBraces = ClosingBraces Then
                        JsonString = Mid(f_JSonSt, LastComma, Pos - (LastComma - 1))
                        If JsonString <> "" Then
                            ' Here every :{ becomes _, joining parent and child names whatever the
                            ' sub-heading flag says. For example, {"data":{"status":true}} ends as
                            ' the single pair data_status = true.
                            JsonString = Replace(JsonString, ":{", "_")
                        End If
                        LastComma = Pos + 2
                        JsonString_Frag = Nothing
                        Dim IsDataWithoutHEader As Boolean = False
                        JSON_SplitHeadAndData(JsonString, JsonString_Frag, "", IsDataWithoutHEader)

                        If JsonString_Frag.Length > 1 AndAlso Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "") IsNot Nothing Then
                            If f_Dt.Columns.Contains(Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "")) = True Then
                                If f_OnlyStructure = False Then
                                    If Not (JsonString_Frag(1) = "" Or JsonString_Frag(1).ToUpper = "NULL") Then
                                        If InStr(f_Sub_UpdatedColumnsSt & ",", "," & Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "") & ",", CompareMethod.Text) = 0 Then
                                            f_Sub_UpdatedColumnsSt = f_Sub_UpdatedColumnsSt & "," & Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "")
                                        End If

                                        NewRow_Our.Item(Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", "")) = Replace(Replace(Replace(JsonString_Frag(1), """", "").ToString.Trim, "{", ""), "}", "")
                                    End If
                                End If

                            Else
                                If f_OnlyStructure = True Then
                                    f_Dt.Columns.Add(Replace(Replace(Replace(JsonString_Frag(0), """", "").ToString.Trim, "{", ""), "}", ""))
                                End If
                            End If
                        End If

                        ' Row emission repeats the nested-array fan-out used for arrays, one
                        ' output row per nested row.
                        If f_OnlyStructure = False Then
                            If f_SubDataRows IsNot Nothing Then
                                For Sid As Integer = 0 To f_SubDataRows.Length - 1
                                    If Sid > 0 Then
                                        Dim NewRow_Our2 As DataRow = f_Dt.NewRow
                                        NewRow_Our2.ItemArray = NewRow_Our.ItemArray
                                        For Each ColInSub As String In Split(SubColumnName, ",")
                                            If ColInSub <> "" AndAlso NewRow_Our2.Table.Columns.Contains(ColInSub) = True Then
                                                NewRow_Our2(ColInSub) = f_SubDataRows(Sid).Item(ColInSub)
                                            End If
                                        Next

                                        If f_DrNew Is Nothing Then
                                            ReDim f_DrNew(0)
                                        Else
                                            ReDim Preserve f_DrNew(f_DrNew.Length)
                                        End If
                                        f_DrNew(f_DrNew.Length - 1) = NewRow_Our2

                                    Else
                                        For Each ColInSub As String In Split(SubColumnName, ",")
                                            If ColInSub <> "" AndAlso NewRow_Our.Table.Columns.Contains(ColInSub) = True Then
                                                NewRow_Our(ColInSub) = f_SubDataRows(Sid).Item(ColInSub)
                                            End If
                                        Next
                                        If f_DrNew Is Nothing Then
                                            ReDim f_DrNew(0)
                                        Else
                                            ReDim Preserve f_DrNew(f_DrNew.Length)
                                        End If
                                        f_DrNew(f_DrNew.Length - 1) = NewRow_Our
                                    End If

                                Next
                                f_SubDataRows = Nothing


                            Else
                                If f_DrNew Is Nothing Then
                                    ReDim f_DrNew(0)
                                Else
                                    ReDim Preserve f_DrNew(f_DrNew.Length)
                                End If
                                f_DrNew(f_DrNew.Length - 1) = NewRow_Our
                            End If

                            NewRow_Our = f_Dt.NewRow
                        End If

                        ' Reported for a caller that ran this call on the contents of an array.
                        f_MySubLastPos = Pos + 1

                        ' If the object is directly followed by ], the array of objects is done:
                        ' the nested column names are added to the caller's list and the scan
                        ' stops. Otherwise the next character, normally the comma before the next
                        ' object, is skipped, and the next segment starts after it.
                        If f_JSonSt.Length > Pos + 1 Then
                            If f_JSonSt(Pos + 1) = "]" Then
                                If SubColumnName <> "" Then
                                    f_Sub_UpdatedColumnsSt = f_Sub_UpdatedColumnsSt & "," & SubColumnName
                                End If
                                Exit For
                            Else
                                Pos += 1
                                LastComma = Pos + 2
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                ' An error on one character is shown and the scan carries on with the next
                ' character, so a bad value can leave a partly filled row instead of stopping the
                ' conversion.
                MsgBox(ex.Message)
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Splits one key:value segment on colons outside quotes, after dropping a leading {, and
    ''' removes quotes from each piece. Unlike the main scanner, every quote here toggles the string
    ''' state. Example: "k":"a:b" gives k and a:b. The array is appended to if it already holds
    ''' items, so callers pass Nothing.
    ''' </summary>
    Private Sub JSON_SplitHeadAndData(f_JsonPart As String, ByRef f_ResultAr() As String, f_SubHeading As String, ByRef f_IsDataWithoutHEader As Boolean)
        Dim IsUnderQuote As Boolean = False
        Dim LastCommaPos As Integer = 1
        If Mid(f_JsonPart, 1, 1) = "{" Then
            f_JsonPart = Mid(f_JsonPart, 2)
        End If

        For Chi As Integer = 0 To f_JsonPart.Length - 1
            If f_JsonPart(Chi) = """" Then
                If IsUnderQuote Then
                    IsUnderQuote = False
                Else
                    IsUnderQuote = True
                End If
            End If

            If f_JsonPart(Chi) = ":" And IsUnderQuote = False Then
                If f_ResultAr Is Nothing Then
                    ReDim f_ResultAr(0)
                Else
                    ReDim Preserve f_ResultAr(f_ResultAr.Length)
                End If

                f_ResultAr(f_ResultAr.Length - 1) = Mid(f_JsonPart, LastCommaPos, Chi - (LastCommaPos - 1)).Replace("""", "")
                LastCommaPos = Chi + 2
            End If
        Next
        If f_ResultAr Is Nothing Then
            ReDim f_ResultAr(0)
            f_ResultAr(0) = ""
        Else
            ReDim Preserve f_ResultAr(f_ResultAr.Length)
        End If
        f_ResultAr(f_ResultAr.Length - 1) = Mid(f_JsonPart, LastCommaPos).Replace("""", "")

        ' One piece means there was no key. The text moves to slot 1 under the name UnKnown, which
        ' the caller treats as a bare value that ends a row; in structure mode it becomes a column
        ' named UnKnown.
        If f_ResultAr.Length = 1 Then
            ReDim Preserve f_ResultAr(1)
            f_ResultAr(1) = f_ResultAr(0)
            f_ResultAr(0) = "UnKnown"
            f_IsDataWithoutHEader = True
        End If

        ' The prefix is applied after the UnKnown case, so a bare value under a sub-heading gets a
        ' key such as parent_UnKnown.
        If f_SubHeading <> "" Then
            f_ResultAr(0) = f_SubHeading & "_" & f_ResultAr(0)
        End If
    End Sub

    ''' <summary>
    ''' Opens the workbook in a new Excel instance through late-bound COM, exports only the active
    ''' sheet to PDF, quits Excel and returns the new path through f_FileName. Any failure is
    ''' rethrown to the caller, which in Main means the outer Catch.
    ''' </summary>
    Private Function ConvertToPdf(ByRef f_FileName As String) As Boolean
        Try
            Dim exlAppObj As Object
            exlAppObj = CreateObject("Excel.Application")
            Dim exlWorkbookObj As Object
            exlWorkbookObj = exlAppObj.Workbooks.Open(f_FileName)


            Dim pdfFilename As String
            pdfFilename = f_FileName
            ' Only a lower-case .xls or .xlsx ending is replaced by .pdf, because the comparison
            ' is case-sensitive; any other name is kept whole before the clash loop below.
            If Microsoft.VisualBasic.Right(f_FileName, 4) = ".xls" Then
                pdfFilename = Microsoft.VisualBasic.Mid(f_FileName, 1, Microsoft.VisualBasic.Len(f_FileName) - 4) & ".pdf"
            ElseIf Microsoft.VisualBasic.Right(f_FileName, 5) = ".xlsx" Then
                pdfFilename = Microsoft.VisualBasic.Mid(f_FileName, 1, Microsoft.VisualBasic.Len(f_FileName) - 5) & ".pdf"
            End If

            ' Each clash drops the last four characters and adds _1.pdf. For example, a.xlsx gives
            ' a.pdf, then a_1.pdf if that exists, then a_1_1.pdf.
            Do While (System.IO.File.Exists(pdfFilename))
                pdfFilename = Microsoft.VisualBasic.Mid(pdfFilename, 1, Microsoft.VisualBasic.Len(pdfFilename) - 4) & "_1.pdf"
            Loop


            ' 0 is the PDF value of Excel's fixed-format type for ExportAsFixedFormat.
            exlWorkbookObj.ActiveSheet.ExportAsFixedFormat(0, pdfFilename)

            exlAppObj.Quit()

            ' Assigning the ByRef parameter is how the caller's Arg(4) ends up holding the PDF
            ' path.
            f_FileName = pdfFilename
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Blocks while the file at PdfSettingFileName still exists. It then polls every 100 ms until
    ''' IsFileAttributeOk succeeds for the output file, returning False once more than 30 seconds
    ''' have passed since mPdfStartTime.
    ''' </summary>
    Private Function WaitForFileGeneration() As Boolean
        Dim fileinformation As IO.FileInfo
        Do While (System.IO.File.Exists(PdfSettingFileName))
        Loop
        fileinformation = New IO.FileInfo(m_PdfFileFullName)
        Do While (IsFileAttributeOk() = False)
            System.Threading.Thread.Sleep(100)
            If System.Math.Abs(DateDiff(DateInterval.Second, mPdfStartTime, Now)) > 30 Then
                Return False
            End If
        Loop
        Return True
    End Function
    ''' <summary>
    ''' Reads the attributes of the expected output file and returns True when they are anything
    ''' other than -1.
    ''' </summary>
    Private Function IsFileAttributeOk() As Boolean
        Dim fileinformation As IO.FileInfo
        fileinformation = New IO.FileInfo(m_PdfFileFullName)
        Dim FileAttribute As System.IO.FileAttributes
        FileAttribute = -1
        If fileinformation.Attributes <> FileAttribute Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Makes sure the default settings file exists and copies it over the run-once settings path.
    ''' It then writes the chosen output path into the copy, or, when none is set, records
    ''' desktop\Document.pdf as the expected output.
    ''' </summary>
    Private Function GenerateRunOnceFile() As Boolean
        If CheckOrGenerateDefaultPdfSettingFile() = False Then
            Return False
        End If
        Try
            System.IO.File.Copy(PdfSettingDefaultFileName, PdfSettingFileName, True)
            If m_PdfFileFullName <> "" Then
                Write_To_INIFile(PdfSettingFileName, "Pdf Printer", "output", m_PdfFileFullName)
            Else
                m_PdfFileFullName = m_DefaultPdfFilePath & "\" & m_DefaultPdfFileName
            End If
            Return True
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes the default settings under the section Pdf Printer only when the file is missing, so
    ''' an existing file keeps its values. The output defaults to Document.pdf on the desktop, and
    ''' every prompt, viewer and remember option is set to no or never.
    ''' </summary>
    Private Function CheckOrGenerateDefaultPdfSettingFile()
        Try
            If System.IO.File.Exists(PdfSettingDefaultFileName) = False Then
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "output", m_DefaultPdfFilePath & "\" & m_DefaultPdfFileName)
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "confirmoverwrite", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "appendifexists", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "rememberlastfilename", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "rememberlastfoldername", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "openfolder", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "showpdf", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "showsaveas", "never")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "showsettings", "never")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "suppresserrors", "no")
                Write_To_INIFile(PdfSettingDefaultFileName, "Pdf Printer", "device", "pdfwrite")

            End If
            Return True
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes one key through the Windows profile API, which creates the file, section or key when
    ''' absent. The API's return value is discarded, so a failed write raises nothing here.
    ''' </summary>
    Private Sub Write_To_INIFile(ByVal INIPath As String, ByVal SectionName As String, ByVal KeyName As String, ByVal TheValue As String)
        WritePrivateProfileString(SectionName, KeyName, TheValue, INIPath)
    End Sub
End Module
