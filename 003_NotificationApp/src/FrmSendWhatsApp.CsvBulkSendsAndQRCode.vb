' Handles the bulk-sending buttons and the QR login panel of the WhatsApp send form. Each bulk
' handler asks for a CSV or text file and walks its rows while driving a progress bar and a
' counter label. It sends each row through ClsNotificationApp_I, waits m_BulkSendGapInSecond
' between rows, and gathers failures into one error text that is shown and, when m_WriteLogFile is
' set, saved in the program folder. The QR handler turns the Get_QRCode reply into a DataTable and
' either shows the connected account's details or downloads and shows a QR image. A timer then
' re-runs that handler by clicking its button until the account reports connected, and the logout
' button appears only in the connected state.
Imports System.IO
Imports System.Net

Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

#Region "Send Bulk Text With File"
    ''' <summary>
    ''' Serves two buttons, told apart by sender name. The plain one sends each row at once, with
    ''' column A as the number, B as the text and an optional C as the file URL. The _MobileNo one
    ''' fills the TxtFileText template for each row and hands all the results to a single batch call
    ''' after the loop.
    ''' </summary>
    Private Sub BtnBulkSendFileWithText_Click(sender As Object, e As EventArgs) Handles BtnBulkSendFileWithText.Click, BtnBulkSendFileWithText_MobileNo.Click
        Try
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "csv File|*.csv|txt File|*.txt"
            If OpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim MobileNo As String = ""
                Dim Message As String = ""
                Dim FileURL As String = ""


                ' Collects the number and the finished text for each row in template mode only; it
                ' stays empty in direct mode.
                Dim DtMessages As New DataTable
                DtMessages.Columns.Add("MobileNo")
                DtMessages.Columns.Add("Message")
                Dim Bulk_MobileCounter = 0
                Dim Bulk_ERRORList As String = ""

                Dim DtCsv As New DataTable
                ' Columns are named by letter from character code 65, so the first field of a row
                ' lands in A, the second in B, and so on.
                Dim ColumnCode = 65

                Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(OpenFile.FileName)
                    parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                    parser.SetDelimiters(",")
                    Do While Not parser.EndOfData
                        Try
                            Dim Fields = parser.ReadFields
                            ' Reset for each row so every row starts again at A; a wider row adds
                            ' its extra letters as new columns, and a shorter row leaves its
                            ' missing columns as DBNull.
                            ColumnCode = 65
                            Dim dataRow As DataRow = DtCsv.NewRow
                            For Each Field In Fields
                                If DtCsv.Columns.Contains(Chr(ColumnCode)) = False Then
                                    DtCsv.Columns.Add(Chr(ColumnCode))
                                End If

                                dataRow(Chr(ColumnCode)) = Field
                                ColumnCode = ColumnCode + 1

                            Next
                            DtCsv.Rows.Add(dataRow)

                        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                            ' A line the parser cannot split is reported and skipped, and reading
                            ' goes on with the next line.
                            MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                        End Try
                    Loop
                End Using
                PGFileText.Visible = True
                PGFileText.Style = ProgressBarStyle.Blocks
                LblFileWithTextCounter.Visible = True
                For Each row As DataRow In DtCsv.Rows
                    MobileNo = ""
                    Message = ""
                    FileURL = ""
                    Bulk_MobileCounter = Bulk_MobileCounter + 1
                    ' Division gives a Double that is rounded on assignment, e.g. row 1 of 3 gives
                    ' 33.33 and the bar shows 33; the count is at least one here, because the loop
                    ' only runs when rows exist.
                    PGFileText.Value = (Bulk_MobileCounter * 100) / DtCsv.Rows.Count
                    LblFileWithTextCounter.Text = Bulk_MobileCounter & " / " & DtCsv.Rows.Count

                    Try
                        If sender.Name = BtnBulkSendFileWithText.Name Then
                            MobileNo = row("A")
                            Message = row("B")
                            ' Column C exists only if some row had three or more fields; when it
                            ' exists but this row is shorter, ToString turns the DBNull into an
                            ' empty URL.
                            If DtCsv.Columns.Contains("C") = True Then
                                FileURL = row("C").ToString
                            Else
                                FileURL = ""
                            End If
                            ApiResult = ClsNotificationApp_I.SendFileWithText(MobileNo, FileURL, Message, "", "")
                            If ApiResult <> "" Then
                                ' Any non-empty reply lacking status:success, matched without
                                ' regard to case, is logged as a failure for this number; an empty
                                ' reply is not logged.
                                If InStr(ApiResult, "status:success", CompareMethod.Text) <= 0 Then
                                    Bulk_ERRORList = Bulk_ERRORList & "MobileNo. " & MobileNo & " | Api Error: " & ApiResult & vbNewLine
                                End If
                            End If
                        Else
                            Dim MessageRow = DtMessages.NewRow
                            MessageRow("MobileNo") = row("A")
                            MessageRow("Message") = TxtFileText.Text
                            For Each Col As DataColumn In DtCsv.Columns
                                ' Every placeholder named after a non-A column is replaced,
                                ' case-insensitively, in all its occurrences, e.g. template 'Dear
                                ' <b>, due <C>' with B=Ravi and C=500 becomes 'Dear Ravi, due
                                ' 500'.
                                If Col.ColumnName <> "A" Then MessageRow("Message") = Replace(MessageRow("Message"), "<" & Col.ColumnName & ">", row(Col.ColumnName).ToString, 1, , CompareMethod.Text)
                            Next

                            DtMessages.Rows.Add(MessageRow)
                        End If
                    Catch ex As System.Exception
                        ' Covers both modes, so a row whose values cannot be used is reported
                        ' under its number rather than stopping the whole run.
                        Bulk_ERRORList = Bulk_ERRORList & "MobileNo. " & row("A") & " | Api Error: " & ex.Message & vbNewLine
                    End Try
                    ' Pauses between rows; the gap is given in seconds and may be fractional, e.g.
                    ' 1.5 becomes 1500 ms.
                    System.Threading.Thread.Sleep(Convert.ToInt32(m_BulkSendGapInSecond * 1000))
                Next

                ' In template mode the sending happens only here, after every row has been built;
                ' the batch call gets the attachment path, the same progress controls and the
                ' error text gathered so far.
                If sender.Name = BtnBulkSendFileWithText_MobileNo.Name Then ClsNotificationApp_I.SendFileWithText(DtMessages, TxtFile_FILEText.Text, PGFileText, LblFileWithTextCounter, Bulk_ERRORList)

                If Bulk_ERRORList <> "" Then
                    MsgBox("Message Sending Completed." & vbNewLine & "Please Check Below Error Lines : " & vbNewLine & Bulk_ERRORList, MsgBoxStyle.Exclamation, Title:="Send Bulk Text")
                    If m_WriteLogFile = True Then
                        ' The file name carries the current date and time, so each run writes its
                        ' own log in the program folder.
                        Dim Filename As String = "Log_" & Format(Now(), "ddMMyyyy HHmmss tt") & ".txt"
                        Dim objWtr As New StreamWriter(Application.StartupPath & "\" & Filename)
                        objWtr.WriteLine("Error List :")
                        objWtr.WriteLine(Bulk_ERRORList)
                        objWtr.Flush()
                        objWtr.Dispose()
                        MsgBox("Error Log File Saved At : " + Application.StartupPath & "\" & Filename)
                    End If
                Else
                    MsgBox("Message Sending Completed Successfully", MsgBoxStyle.Information, Title:="Bulk Sending")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs even when the dialog is cancelled or an error occurs, putting the progress
            ' controls back in their idle state.
            PGFileText.Visible = False
            PGFileText.Style = ProgressBarStyle.Marquee
            LblFileWithTextCounter.Visible = False
        End Try
    End Sub
#End Region

#Region "Send Bulk Contact"
    ''' <summary>
    ''' Serves two buttons. The plain one reads the number, contact name and contact number from
    ''' each line. The _Number one treats each line as a number only and sends the contact typed in
    ''' TxtContactName and TxtContactNumber.
    ''' </summary>
    Private Sub BtnBulkSendContact_Click(sender As Object, e As EventArgs) Handles BtnBulkSendContact_Number.Click, BtnBulkSendContact.Click
        Try
            ' The typed contact is checked only in _Number mode, because file mode takes the
            ' contact from each line.
            If sender.Name = BtnBulkSendContact_Number.Name AndAlso (TxtContactName.Text = "" Or TxtContactNumber.Text = "") Then
                MsgBox("Enter Details First.", MsgBoxStyle.Critical, Title:="Send Bulk Contact")
                TxtContactName.Focus()
                Exit Sub
            End If
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "csv File|*.csv|txt File|*.txt"
            If OpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim MobileNo As String = ""
                Dim ContactName As String = ""
                Dim ContactNumber As String = ""

                Dim Counter = 0
                Dim ErrorList As String = ""
                ' Lines are split by hand on commas, so unlike the TextFieldParser handler, quotes
                ' get no special treatment here.
                Dim Lines() As String = IO.File.ReadAllLines(OpenFile.FileName)
                PGContact.Visible = True
                PGContact.Style = ProgressBarStyle.Blocks
                LblContactCounter.Visible = True
                For Each line In Lines
                    MobileNo = ""
                    ContactName = ""
                    ContactNumber = ""
                    Counter = Counter + 1
                    PGContact.Value = (Counter * 100) / Lines.Length
                    LblContactCounter.Text = Counter & " / " & Lines.Length
                    ' Lets the form repaint the bar and the counter, since the loop and its pauses
                    ' run on the UI thread.
                    Application.DoEvents()
                    Try
                        If sender.Name = BtnBulkSendContact.Name Then
                            ' A usable line needs at least three fields and a first field of ten
                            ' or more characters, e.g. '9876543210,Ravi,9123456789' passes, while
                            ' '12345,Ravi,9' is logged by its line number.
                            If Split(line, ",").Length > 2 Then
                                If Split(line, ",")(0).Length < 10 Then
                                    ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                                    Continue For
                                End If
                                If line.Length = Split(line, ",")(0).Length Then
                                    ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                                    Continue For
                                End If
                                MobileNo = Split(line, ",")(0)
                                ContactName = Split(line, ",")(1)
                                ContactNumber = Split(line, ",")(2)
                            Else
                                ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                                Continue For
                            End If

                        Else
                            ' The whole line, untrimmed, becomes the number.
                            MobileNo = line
                            ContactName = TxtContactName.Text
                            ContactNumber = TxtContactNumber.Text
                        End If
                        ' The inner Try reports send failures by number, keeping them apart from
                        ' line-format problems, which the outer Try reports by line number.
                        Try
                            ApiResult = ClsNotificationApp_I.SendContact(MobileNo, ContactName, ContactNumber, "", "")
                            If ApiResult <> "" Then
                                If InStr(ApiResult, "status:success", CompareMethod.Text) <= 0 Then
                                    ErrorList = ErrorList & "MobileNo. " & MobileNo & " | Api Error: " & ApiResult & vbNewLine
                                End If
                            End If
                        Catch ex As Exception
                            ErrorList = ErrorList & "MobileNo. " & MobileNo & " | Api Error: " & ex.Message & vbNewLine
                        End Try
                    Catch ex As Exception
                        ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                    End Try
                    System.Threading.Thread.Sleep(Convert.ToInt32(m_BulkSendGapInSecond * 1000))
                Next
                If ErrorList <> "" Then
                    MsgBox("Contact Sending Completed." & vbNewLine & "Please Check Below Error Lines : " & vbNewLine & ErrorList, MsgBoxStyle.Exclamation, Title:="Send Bulk Contact")
                    If m_WriteLogFile = True Then
                        Dim Filename As String = "Log_" & Format(Now(), "ddMMyyyy HHmmss tt") & ".txt"
                        Dim objWtr As New StreamWriter(Application.StartupPath & "\" & Filename)
                        objWtr.WriteLine("Error List :")
                        objWtr.WriteLine(ErrorList)
                        objWtr.Flush()
                        objWtr.Dispose()
                        MsgBox("Error Log File Saved At : " + Application.StartupPath & "\" & Filename)
                    End If
                Else
                    MsgBox("Contact Sending Completed Successfully", MsgBoxStyle.Information, Title:="Bulk Sending")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGContact.Visible = False
            PGContact.Style = ProgressBarStyle.Marquee
            LblContactCounter.Visible = False
        End Try
    End Sub
#End Region

#Region "Send Bulk Location"

    ''' <summary>
    ''' Same two-mode layout as the contact handler, but each line or the text boxes give the
    ''' latitude, the longitude and an optional name, address and URL.
    ''' </summary>
    Private Sub BtnBulkSendLocation_Click(sender As Object, e As EventArgs) Handles BtnBulkSendLocation_Number.Click, BtnBulkSendLocation.Click
        Try
            ' Only latitude and longitude are required in typed mode; name, address and URL may be
            ' left blank.
            If sender.Name = BtnBulkSendLocation_Number.Name AndAlso (TxtLatitude.Text = "" Or TxtLongitude.Text = "") Then
                MsgBox("Enter Details First.", MsgBoxStyle.Critical, Title:="Send Bulk Contact")
                TxtLatitude.Focus()
                Exit Sub
            End If
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "csv File|*.csv|txt File|*.txt"
            If OpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim MobileNo As String = ""
                Dim Latitude As String = ""
                Dim Longitude As String = ""
                Dim Name As String = ""
                Dim Address As String = ""
                Dim URL As String = ""

                Dim Counter = 0
                Dim ErrorList As String = ""
                Dim Lines() As String = IO.File.ReadAllLines(OpenFile.FileName)
                PGLocation.Visible = True
                PGLocation.Style = ProgressBarStyle.Blocks
                LblLocationCounter.Visible = True
                For Each line In Lines
                    MobileNo = ""
                    Latitude = ""
                    Longitude = ""
                    Name = ""
                    Address = ""
                    URL = ""
                    Counter = Counter + 1
                    PGLocation.Value = (Counter * 100) / Lines.Length
                    LblLocationCounter.Text = Counter & " / " & Lines.Length
                    Application.DoEvents()
                    Try
                        If sender.Name = BtnBulkSendLocation.Name Then
                            If Split(line, ",").Length > 2 Then
                                If Split(line, ",")(0).Length < 10 Then
                                    ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                                    Continue For
                                End If
                                If line.Length = Split(line, ",")(0).Length Then
                                    ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                                    Continue For
                                End If
                                MobileNo = Split(line, ",")(0)
                                Latitude = Split(line, ",")(1)
                                Longitude = Split(line, ",")(2)
                                ' Fields four to six are optional and taken by position, e.g.
                                ' '9876543210,19.07,72.87,Office' sends the name Office with an
                                ' empty address and URL. A blank middle field needs its comma kept
                                ' so that later fields stay in place.
                                If Split(line, ",").Length > 3 Then Name = Split(line, ",")(3)
                                If Split(line, ",").Length > 4 Then Address = Split(line, ",")(4)
                                If Split(line, ",").Length > 5 Then URL = Split(line, ",")(5)
                            Else
                                ErrorList = ErrorList & "Line No. " & Counter & vbNewLine
                                Continue For
                            End If

                        Else
                            MobileNo = line
                            Latitude = TxtLatitude.Text
                            Longitude = TxtLongitude.Text
                            Name = TxtLocationName.Text
                            Address = TxtLocationAddress.Text
                            URL = TxtLocationURL.Text
                        End If
                        Try
                            ApiResult = ClsNotificationApp_I.SendLocation(MobileNo, Latitude, Longitude, Name, Address, URL, "", "", "")
                            If ApiResult <> "" Then
                                If InStr(ApiResult, "status:success", CompareMethod.Text) <= 0 Then
                                    ErrorList = ErrorList & "MobileNo. " & MobileNo & " | Api Error: " & ApiResult & vbNewLine
                                End If
                            End If
                        Catch ex As Exception
                            ErrorList = ErrorList & "MobileNo. " & MobileNo & " | Api Error: " & ex.Message & vbNewLine
                        End Try
                    Catch ex As Exception
                        ' Unlike the contact handler, the exception text is added after the line
                        ' number.
                        ErrorList = ErrorList & "Line No. " & Counter & "|" & ex.Message & vbNewLine
                    End Try
                    System.Threading.Thread.Sleep(Convert.ToInt32(m_BulkSendGapInSecond * 1000))
                Next
                If ErrorList <> "" Then
                    MsgBox("Location Sending Completed." & vbNewLine & "Please Check Below Error Lines : " & vbNewLine & ErrorList, MsgBoxStyle.Exclamation, Title:="Send Bulk Location")
                    If m_WriteLogFile = True Then
                        Dim Filename As String = "Log_" & Format(Now(), "ddMMyyyy HHmmss tt") & ".txt"
                        Dim objWtr As New StreamWriter(Application.StartupPath & "\" & Filename)
                        objWtr.WriteLine("Error List :")
                        objWtr.WriteLine(ErrorList)
                        objWtr.Flush()
                        objWtr.Dispose()
                        MsgBox("Error Log File Saved At : " + Application.StartupPath & "\" & Filename)
                    End If
                Else
                    MsgBox("Location Sending Completed Successfully", MsgBoxStyle.Information, Title:="Bulk Sending")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGLocation.Visible = False
            PGLocation.Style = ProgressBarStyle.Marquee
            LblLocationCounter.Visible = False
        End Try
    End Sub
#End Region

#Region "QRCode"
    ''' <summary>
    ''' Builds the status or QR display from the Get_QRCode reply; the local ApiResult declared here
    ''' is separate from the ApiResult the other handlers assign.
    ''' </summary>
    Private Sub BtnGetQRCode_Click(sender As Object, e As EventArgs) Handles BtnGetQRCode.Click
        Dim ApiResult = ClsNotificationApp_I.Get_QRCode
        Try
            Dim DtResult As New DataTable
            Dim NoRows As DataRow() = Nothing
            Dim SubColumns As String = ""
            Dim LastPos As Integer = Nothing
            ' The first pass runs with the flag set to True and no row array, and fills DtResult,
            ' whose columns must match the row items copied later.
            ConvertJsonToDataTable(ApiResult.Trim, DtResult, NoRows, SubColumns, LastPos, True, True, "")

            Dim Rows() As DataRow
            ' Starts with one slot; after the second pass, the array's length at that point
            ' decides how many entries are copied.
            ReDim Rows(0)
            SubColumns = ""
            LastPos = Nothing
            ConvertJsonToDataTable(ApiResult.Trim, DtResult, Rows, SubColumns, LastPos, False, True, "")
            LastPos = Rows.Length - 1
            'Array turn Datatable
            For v = 0 To LastPos
                ' Empty slots are skipped, and each filled row is copied through ItemArray into a
                ' new row of DtResult.
                If Rows(v) Is Nothing = False Then
                    Dim dataRow As DataRow = DtResult.NewRow
                    dataRow.ItemArray = Rows(v).ItemArray
                    DtResult.Rows.Add(dataRow)
                End If
            Next
            ' With at most one column the reply has nothing to show, so the panel and the timer
            ' are left as they were.
            If DtResult.Columns.Count <= 1 Then Exit Sub

            ' Only the first row is read; every field shown below comes from it.
            Dim Dr As DataRow = DtResult.Rows(0)
            ' Everything is hidden first, then one of the two branches shows the controls for its
            ' state.
            PB_QRCode.Visible = False
            LblQRCode_Status.Visible = False
            BtnLogout.Visible = False
            If DtResult.Columns.Contains("Data_Status") AndAlso Dr("Data_Status").ToString.ToUpper = "TRUE" Then 'Connected
                LblQRCode_Status.Visible = True
                LblQRCode_Status.Text = ""
                ' Data_Status true means the instance is active; Info_Connected then tells whether
                ' the phone itself is linked.
                LblQRCode_Status.Text = "Status : " & vbTab & vbTab & IIf(Dr("Info_Connected").ToString.ToUpper = "TRUE", "Connected", "Phone Not Connected")
                LblQRCode_Status.Text &= vbNewLine & "InstanceID : " & vbTab & vbTab & Dr("Data_instanceID").ToString
                LblQRCode_Status.Text &= vbNewLine & "WhatsAppID : " & vbTab & vbTab & Dr("Info_WID").ToString
                LblQRCode_Status.Text &= vbNewLine & "Name : " & vbTab & vbTab & Dr("Info_Pushname").ToString
                ' Balance is quota minus usage, read with Val so a blank value counts as 0, e.g. a
                ' quota of 1000 and a usage of 250 show 750.
                LblQRCode_Status.Text &= vbNewLine & "Balance : " & vbTab & vbTab & Val(Dr("data_Quota").ToString) - Val(Dr("data_Usage").ToString) & vbTab & " | Expiry On : " & Format(CDate(Dr("data_Expired").ToString), "dd-MMM-yyyy")
                ' Polling stops once the account is connected, and only then is logout offered.
                TM_QRCode.Enabled = False
                BtnLogout.Visible = True
            Else 'Require Scan
                PB_QRCode.Visible = True
                ' Adds TLS 1.2 to whatever protocols are already enabled, rather than replacing
                ' them, before the image download.
                ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12
                Dim wc As WebClient = New WebClient()
                ' The data column holds the address of the QR image, which is fetched as raw
                ' bytes.
                Dim bytes As Byte() = wc.DownloadData(Dr("data").ToString)
                wc.Dispose()
                ' The stream stays open because an image made by Image.FromStream needs its source
                ' stream for as long as the image is in use.
                Dim ms As MemoryStream = New MemoryStream(bytes)
                Dim QRImage As Bitmap = CType(Image.FromStream(ms), Bitmap)
                ' The previous QR image is released before the new one takes its place, so
                ' repeated polling does not pile up bitmaps.
                If PB_QRCode.Image IsNot Nothing Then PB_QRCode.Image.Dispose()
                PB_QRCode.Image = QRImage

                ' The timer is started only once. Setting the skip flag makes its first tick do
                ' nothing, so the first automatic refresh comes one interval later than that tick
                ' would.
                If TM_QRCode.Enabled = False Then
                    Tm_Skip_Tik = True
                    TM_QRCode.Enabled = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Re-runs the QR check by clicking the button, which either refreshes the image or, once the
    ''' account is connected, turns this timer off.
    ''' </summary>
    Private Sub TM_QRCode_Tick(sender As Object, e As EventArgs) Handles TM_QRCode.Tick
        If Tm_Skip_Tik = True Then
            Tm_Skip_Tik = False
            Exit Sub
        End If
        BtnGetQRCode.PerformClick()
    End Sub
    Private Sub BtnLogoutPortal_Click(sender As Object, e As EventArgs) Handles BtnLogout.Click
        ' Nothing is called unless the user confirms.
        If MsgBox("Want To Logout From Portal ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Title:="Logout") = MsgBoxResult.Yes Then
            Try
                ApiResult = ClsNotificationApp_I.Logout
                ' Success is judged the same way as in the bulk sends, by a case-insensitive
                ' search for status:success in the reply.
                If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                    MsgBox("Logout Successfully.", MsgBoxStyle.Information, Title:="Logout")
                Else
                    MsgBox("Logout Fail !!!" & vbNewLine & "Result: " & ApiResult, MsgBoxStyle.Critical, Title:="Logout")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
#End Region

End Class
