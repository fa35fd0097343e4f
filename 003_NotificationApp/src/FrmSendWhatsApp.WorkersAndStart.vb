' Handles the form's send actions for contacts and locations, the file pickers, the background
' workers that call ClsNotificationApp_I, start-up configuration, the inbox view and logout. Each
' send click checks its text boxes and passes a one-element String array to its BackgroundWorker.
' It then pumps messages until the worker is idle, copies the reply from that array into the
' shared ApiResult field and tests it for "status:success". The Shown handler reads Notify.Lib,
' pushes the FTP settings into ClsNotificationApp_I and removes every tab that ShowTabList does
' not name. When no configuration file was found, Ctrl+W can later bring the core tabs back.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.IO

Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in order: number, number length, contact name, contact number. The first one
    ''' that fails shows a message, focuses its box and returns before any worker starts. Len counts
    ''' characters, so "98765 4321" (ten characters including the space) passes.
    ''' </summary>
    Private Sub BtnSendContact_Click(sender As Object, e As EventArgs) Handles BtnSendContact.Click
        Try
            If TxtNumber_Contact.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send Text")
                TxtNumber_Contact.Focus()
                Exit Sub
            ElseIf Len(TxtNumber_Contact.Text) < 10 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send Text")
                TxtNumber_Contact.Focus()
                Exit Sub
            ElseIf TxtContactName.Text = "" Then
                MsgBox("Please Enter Contact Name.", MsgBoxStyle.Critical, "Send Text")
                TxtContactName.Focus()
                Exit Sub
            ElseIf TxtContactNumber.Text = "" Then
                MsgBox("Please Enter Contact Number.", MsgBoxStyle.Critical, "Send Text")
                TxtContactNumber.Focus()
                Exit Sub
            End If
            PGContact.Visible = True
            ' As in the text send, the worker fills this send's own reply slot.
            Dim Reply(0) As String
            'Send Contact
            BGContact.RunWorkerAsync(Reply)
            ' DoEvents keeps the form painting while the worker runs. The handler does not
            ' continue until this worker has finished, whether its work returned or threw.
            Do
                Application.DoEvents()
            Loop While BGContact.IsBusy
            ' ApiResult is a form-level field that every send path and the F2 handler overwrite,
            ' so it only ever holds the latest reply.
            ApiResult = Reply(0)
            PGContact.Visible = False

            ' InStr with CompareMethod.Text matches case-insensitively anywhere in the reply, so a
            ' reply containing "Status:Success" counts as sent. An empty or Nothing reply gives 0
            ' and leads to the failure message.
            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("Contact Sent.", MsgBoxStyle.Information, "Send Message")
                ' The inputs are cleared only on success, so after a failure the same values stay
                ' in place for another try.
                TxtNumber_Contact.Text = ""
                TxtContactName.Text = ""
                TxtContactNumber.Text = ""
                TxtNumber_Contact.Focus()
            Else
                MsgBox("Contact Sending Fail." & vbCrLf & "Result: " & ApiResult, MsgBoxStyle.Critical, "Send Contact")
            End If
        Catch ex As Exception
            ' Catches exceptions from this thread, such as RunWorkerAsync throwing when BGContact
            ' is already busy.
            MsgBox(ex.Message)
        Finally
            ' Runs on every exit, including the validation returns, where hiding the bar that is
            ' already hidden does no harm.
            PGContact.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Only the number, latitude and longitude are required, and latitude and longitude are checked
    ''' only for being non-empty. Name, address and URL may be blank and are passed on as they are.
    ''' </summary>
    Private Sub BtnSendLocation_Click(sender As Object, e As EventArgs) Handles BtnSendLocation.Click
        Try
            If TxtNumber_Location.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send Location")
                TxtNumber_Location.Focus()
                Exit Sub
            ElseIf Len(TxtNumber_Location.Text) < 10 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send Location")
                TxtNumber_Location.Focus()
                Exit Sub
            ElseIf TxtLatitude.Text = "" Then
                MsgBox("Please Enter Latitude.", MsgBoxStyle.Critical, "Send Location")
                TxtLatitude.Focus()
                Exit Sub
            ElseIf TxtLongitude.Text = "" Then
                MsgBox("Please Enter Longitude.", MsgBoxStyle.Critical, "Send Location")
                TxtLongitude.Focus()
                Exit Sub
            End If
            PGLocation.Visible = True
            ' BGLocation_DoWork writes the reply into Reply(0), which is read once the wait loop
            ' below ends.
            Dim Reply(0) As String
            'Send Location
            BGLocation.RunWorkerAsync(Reply)
            Do
                Application.DoEvents()
            Loop While BGLocation.IsBusy
            ApiResult = Reply(0)
            PGLocation.Visible = False

            ' Uses the same case-insensitive "status:success" test as the contact send.
            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("Location Sent.", MsgBoxStyle.Information, "Send Message")
                TxtNumber_Location.Text = ""
                TxtLatitude.Text = ""
                TxtLongitude.Text = ""
                ' The optional fields are cleared together with the required ones, so the next
                ' location starts from empty boxes.
                TxtLocationName.Text = ""
                TxtLocationAddress.Text = ""
                TxtLocationURL.Text = ""
                TxtNumber_Location.Focus()
            Else
                MsgBox("Location Sending Fail." & vbCrLf & "Result: " & ApiResult, MsgBoxStyle.Critical, "Send Location")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGLocation.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' The chosen path is only stored in the text box, and nothing is opened or read here.
    ''' Cancelling leaves whatever path was there before.
    ''' </summary>
    Private Sub BtnBrowse_Image_Click(sender As Object, e As EventArgs) Handles BtnBrowse_Image.Click
        Dim OD As New OpenFileDialog
        ' A semicolon separates several patterns under one filter label, so jpg, jpeg and png
        ' files all show.
        OD.Filter = "Image File|*.jpg;*.jpeg;*.png"
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtFile_Image.Text = OD.FileName
        Else
            Exit Sub
        End If
    End Sub

    Private Sub BtnBrowse_PDF_Click(sender As Object, e As EventArgs) Handles BtnBrowse_PDF.Click
        Dim OD As New OpenFileDialog
        OD.Filter = "PDF File|*.pdf"
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtFile_PDF.Text = OD.FileName
        Else
            Exit Sub
        End If
    End Sub

    Private Sub BtnBrowse_FILE_Click(sender As Object, e As EventArgs) Handles BtnBrowse_FILE.Click
        Dim OD As New OpenFileDialog
        ' "*.*" lets any file be chosen. BGFILE_DoWork later reads the path from TxtFile_FILE.
        OD.Filter = "All File|*.*"
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtFile_FILE.Text = OD.FileName
        Else
            Exit Sub
        End If
    End Sub

    Private Sub BtnBrowse_FILEText_Click(sender As Object, e As EventArgs) Handles BtnBrowse_FILEText.Click
        Dim OD As New OpenFileDialog
        OD.Filter = "All File|*.*"
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' BGFileText_DoWork sends this path together with TxtFileText.
            TxtFile_FILEText.Text = OD.FileName
        Else
            Exit Sub
        End If
    End Sub

    Private Sub BtnBrowse_Excel_Click(sender As Object, e As EventArgs) Handles BtnBrowse_Excel.Click
        Dim OD As New OpenFileDialog
        OD.Filter = "Excel File|*.xls;*.xlsx"
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            TxtFile_Excel.Text = OD.FileName
        Else
            Exit Sub
        End If
    End Sub

    Private Sub TxtText_TextChanged(sender As Object, e As EventArgs) Handles TxtText.TextChanged
        ' Shows the length in UTF-16 characters, so "Hi there" gives "(8)".
        LblNoOfChar.Text = "(" & TxtText.Text.Length & ")"
    End Sub

    ''' <summary>
    ''' DoWork runs on a thread-pool thread. e.Argument is the Reply array typed as Object, so the
    ''' assignment is a late-bound store into element 0, which the waiting click handler then reads.
    ''' </summary>
    Private Sub BGText_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGText.DoWork
        'Send Text Message to mobile no.
        ' The reply goes into the slot the click handler passed as the argument.
        e.Argument(0) = ClsNotificationApp_I.SendText(TxtNumber.Text, TxtText.Text, "", "")
    End Sub

    Private Sub BGFILE_DoWork(sender As Object, e As DoWorkEventArgs) Handles BGFILE.DoWork
        'Send File
        e.Argument(0) = ClsNotificationApp_I.SendFile(TxtNumber_FILE.Text, TxtFile_FILE.Text, "", "")
    End Sub

    Private Sub BGFileText_DoWork(sender As Object, e As DoWorkEventArgs) Handles BGFileText.DoWork
        'Send File With Text
        e.Argument(0) = ClsNotificationApp_I.SendFileWithText(TxtNumber_FILEText.Text, TxtFile_FILEText.Text, TxtFileText.Text, "", "")
    End Sub

    Private Sub BGExcel_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGExcel.DoWork

        ' Writes nothing to e.Argument, so any reply slot passed here stays Nothing.
        MsgBox("-- NA --")
    End Sub

    Private Sub BGContact_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGContact.DoWork

        'Send Contact
        e.Argument(0) = ClsNotificationApp_I.SendContact(TxtNumber_Contact.Text, TxtContactName.Text, TxtContactNumber.Text, "", "")
    End Sub

    ''' <summary>
    ''' SendLocation receives the six location boxes in on-form order, then three empty strings.
    ''' </summary>
    Private Sub BGLocation_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGLocation.DoWork
        'Send Location
        e.Argument(0) = ClsNotificationApp_I.SendLocation(TxtNumber_Location.Text, TxtLatitude.Text, TxtLongitude.Text, TxtLocationName.Text, TxtLocationAddress.Text, TxtLocationURL.Text, "", "", "")
    End Sub

    Private Sub BtnAbout_Click(sender As Object, e As EventArgs)
        Dim f As New FrmAbout
        f.ShowDialog()
    End Sub

    Private Sub FrmSendWhatsApp_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' End stops the whole process at once, so no tab setup happens without a
            ' ClsNotificationApp_I instance.
            If ClsNotificationApp_I Is Nothing Then
                End
            End If
            If IO.File.Exists(Application.StartupPath & "\Notify.Lib") Then
                Try
                    ' This is set before any line is read, so even a file that fails to parse
                    ' turns off the Ctrl+W unlock in KeyDown.
                    m_IsConfigurationFileFound = True
                    Dim ArrFile() As String = IO.File.ReadAllLines(Application.StartupPath & "\Notify.Lib")
                    Dim CurrentLine As String
                    Dim FtpURL, FtpUserName, FtpPassword, FtpFolderPath As String
                    FtpURL = ""
                    FtpUserName = ""
                    FtpPassword = ""
                    FtpFolderPath = ""
                    For Each CurrentLine In ArrFile
                        ' Keys are matched case-insensitively on a fixed-length prefix, and Mid is
                        ' 1-based, so the value starts right after the hyphen. For example,
                        ' "FtpUrl-abc" has a seven-character prefix and Mid(…, 8) returns "abc". A
                        ' later line with the same key overwrites an earlier one.
                        If Mid(CurrentLine, 1, 12).ToUpper = "SHOWTABLIST-" Then
                            ShowTabList = Mid(CurrentLine, 13)
                        ElseIf Mid(CurrentLine, 1, 7).ToUpper = "FTPURL-" Then
                            FtpURL = Mid(CurrentLine, 8)
                        ElseIf Mid(CurrentLine, 1, 12).ToUpper = "FTPUSERNAME-" Then
                            FtpUserName = Mid(CurrentLine, 13)
                        ElseIf Mid(CurrentLine, 1, 12).ToUpper = "FTPPASSWORD-" Then
                            FtpPassword = Mid(CurrentLine, 13)
                        ElseIf Mid(CurrentLine, 1, 14).ToUpper = "FTPFOLDERPATH-" Then
                            FtpFolderPath = Mid(CurrentLine, 15)
                        ElseIf Mid(CurrentLine, 1, 14).ToUpper = "WRITELOGFILE-Y" Then
                            m_WriteLogFile = True
                        ElseIf Mid(CurrentLine, 1, 20).ToUpper = "BULKSENDGAPINSECOND-" Then
                            ' CDec throws on text that is not numeric. The inner Catch then shows
                            ' the message, and no later line is read. FTP values collected so far
                            ' are not applied either, because the check below is skipped.
                            m_BulkSendGapInSecond = CDec(Mid(CurrentLine, 21))
                        End If
                    Next
                    ' All four FTP values must be non-empty. Otherwise the m_Ftp fields keep what
                    ' they already held, so a partial set is never mixed in.
                    If FtpURL <> "" And FtpUserName <> "" And FtpPassword <> "" And FtpFolderPath <> "" Then
                        m_FtpURL = FtpURL
                        m_FtpUserName = FtpUserName
                        m_FtpPassword = FtpPassword
                        m_FtpFolderPath = FtpFolderPath
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Read Configuration File")
                End Try
            End If

            ' These are pushed whether or not Notify.Lib exists.
            ClsNotificationApp_I.FtpURL = m_FtpURL
            ClsNotificationApp_I.FtpUserName = m_FtpUserName
            ClsNotificationApp_I.FtpPassword = m_FtpPassword
            ClsNotificationApp_I.FtpFolderPath = m_FtpFolderPath
            ' The Image and PDF tabs, and the Excel tab further down, are always removed.
            TabControl.TabPages.Remove(TP_Image)
            TabControl.TabPages.Remove(TP_PDF)
            ' This is a case-insensitive substring test on the whole list.
            ' "SendFileWithText,Contact" also keeps TP_SendFile, because "SENDFILE" occurs inside
            ' "SENDFILEWITHTEXT". An empty ShowTabList removes all five tabs.
            If InStr(ShowTabList, "SENDMESSAGE", CompareMethod.Text) <= 0 Then
                TabControl.TabPages.Remove(TP_SendMessage)
            End If
            If InStr(ShowTabList, "SENDFILE", CompareMethod.Text) <= 0 Then
                TabControl.TabPages.Remove(TP_SendFile)
            End If
            If InStr(ShowTabList, "SENDFILEWITHTEXT", CompareMethod.Text) <= 0 Then
                TabControl.TabPages.Remove(TP_SendFileWithText)
            End If
            If InStr(ShowTabList, "CONTACT", CompareMethod.Text) <= 0 Then
                TabControl.TabPages.Remove(TP_Contact)
            End If
            If InStr(ShowTabList, "LOCATION", CompareMethod.Text) <= 0 Then
                TabControl.TabPages.Remove(TP_Location)
            End If
            ' The bulk-send tables and grids are built only when the list names BulkSend;
            ' otherwise that tab is removed.
            If InStr(ShowTabList, "BulkSend", CompareMethod.Text) > 0 Then


                '-------------------- Bulk Send -----------------------
                Dt_BulkSend = New DataTable
                Dt_BulkSend.Columns.Add("Select", GetType(Boolean))
                Dt_BulkSend.Columns.Add("MobileNo", GetType(String))
                Dt_BulkSend.Columns.Add("Name", GetType(String))
                Dt_BulkSend.Columns.Add("Status", GetType(String))

                ' The grid is bound to DefaultView, so sorting or filtering that view shows up in
                ' the grid.
                DGV_BulkSend.DataSource = Dt_BulkSend.DefaultView
                ' Every bound column is locked first, then Select is unlocked again, so the
                ' checkbox is the only editable cell.
                For Each Column As DataGridViewColumn In DGV_BulkSend.Columns
                    Column.ReadOnly = True
                Next
                DGV_BulkSend.Columns("Select").Width = 30
                DGV_BulkSend.Columns("Select").ReadOnly = False

                Dt_BulkSend_Files = New DataTable

                Dt_BulkSend_Files.Columns.Add("FileNameWithPath", GetType(String))

                DGV_BulkSend_File.DataSource = Dt_BulkSend_Files

                ' The button column is added after binding, so it appears to the right of the data
                ' column.
                Dim Delete_Btn_File As New DataGridViewButtonColumn
                Delete_Btn_File.Name = "Delete"
                Delete_Btn_File.HeaderText = "Delete"
                DGV_BulkSend_File.Columns.Add(Delete_Btn_File)

                DGV_BulkSend_File.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                DGV_BulkSend_File.Columns("Delete").Width = 40

                Dt_BulkSend_List = New DataTable

                Dt_BulkSend_List.Columns.Add("Group", GetType(String))
                Dt_BulkSend_List.Columns.Add("Name", GetType(String))
                Dt_BulkSend_List.Columns.Add("Description", GetType(String))

                DGV_BulkSend_List.DataSource = Dt_BulkSend_List

                Dim Delete_Btn_File_List As New DataGridViewButtonColumn
                Delete_Btn_File_List.Name = "Delete"
                Delete_Btn_File_List.HeaderText = "Delete"
                DGV_BulkSend_List.Columns.Add(Delete_Btn_File_List)

                DGV_BulkSend_List.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                Try
                    ' Messages are pumped, then only the Group width is set inside a Try that
                    ' ignores any exception. The other widths below have no such guard.
                    Application.DoEvents()
                    DGV_BulkSend_List.Columns("Group").Width = TxtBulk_List_Group.Width
                Catch ex As Exception

                End Try
                ' Each column takes the width of the input control above it.
                DGV_BulkSend_List.Columns("Name").Width = TxtBulk_List_Name.Width
                DGV_BulkSend_List.Columns("Description").Width = TxtBulk_List_Description.Width
                DGV_BulkSend_List.Columns("Delete").Width = BtnBulk_List_Add.Width
            Else
                TabControl.TabPages.Remove(TP_BulkSend)
            End If
            If Not IsInboxAvailable Then
                TabControl.TabPages.Remove(TP_Inbox)
            End If
            TabControl.TabPages.Remove(TP_Excel)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            LblLoading.Visible = False
        End Try
    End Sub

    Private Sub FrmSendWhatsApp_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.W And e.Control And Not m_IsConfigurationFileFound Then
            ' The password form gets the current date as a yyMMdd string, and only its
            ' IsPasswordCheckOK result decides whether the tabs return.
            Dim f As New FrmPassword(Format(Now, "yyMMdd"))
            f.ShowDialog()
            If f.IsPasswordCheckOK Then
                ' A page with no Parent is not in TabControl, so only removed pages come back.
                ' They go in at fixed positions 0 to 4 in the order Send Message, Send File, File
                ' With Text, Contact, Location.
                If TP_SendMessage.Parent Is Nothing Then
                    TabControl.TabPages.Insert(0, TP_SendMessage)
                End If
                If TP_SendFile.Parent Is Nothing Then
                    TabControl.TabPages.Insert(1, TP_SendFile)
                End If
                If TP_SendFileWithText.Parent Is Nothing Then
                    TabControl.TabPages.Insert(2, TP_SendFileWithText)
                End If
                If TP_Contact.Parent Is Nothing Then
                    TabControl.TabPages.Insert(3, TP_Contact)
                End If
                If TP_Location.Parent Is Nothing Then
                    TabControl.TabPages.Insert(4, TP_Location)
                End If
                TabControl.SelectedTab = TP_SendMessage
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' This creates a separate ClsNotificationApp with a fixed app id and calls three
            ' GreenTik methods with fixed arguments, ignoring their results. Only Get_ContactsList
            ' on the shared instance is shown to the user.
            Dim W As New notificationDll.ClsNotificationApp("YOUR-APP-ID")

            W.GreenTik_SendText("910000000000", "optin_hsm")
            ' Split on "," turns "VAR1,VAR2,VAR3" into a three-element array.
            W.GreenTik_SendText_WithPara("910000000000", "gehna_ank_text", Split("VAR1,VAR2,VAR3", ","))
            W.GreenTik_SendFile("910000000000", "gehna_ank_tst", Split("VAR1", ","), "d:\Google.png")
            ApiResult = ClsNotificationApp_I.Get_ContactsList
            MsgBox(ApiResult)
        End If
    End Sub

#Region "Read Inbox"
    Private Sub BtnReadInbox_Click(sender As Object, e As EventArgs) Handles BtnReadInbox.Click
        Try
            PGInbox.Visible = True
            PGInbox.Style = ProgressBarStyle.Marquee
            ' ReadInbox runs on the UI thread, and the two dates are passed as dd-MM-yyyy text.
            Dim Result As String = ClsNotificationApp_I.ReadInbox(Format(DTP_FromDate.Value, "dd-MM-yyyy"), Format(DTP_ToDate.Value, "dd-MM-yyyy"), ChkOnlyNewMesage.Checked, "0", 0)
            ' JSON literals are rewritten as quoted strings so that every value arrives as text.
            ' For example, "isMedia":true becomes "isMedia":"true", which the "TRUE" comparisons
            ' below depend on. Empty arrays become empty strings, escaped quotes become
            ' apostrophes, and the replacement ignores case.
            Result = Replace(Result, ":null", ":""null""", 1, -1, CompareMethod.Text)
            Result = Replace(Result, ":true", ":""true""", 1, -1, CompareMethod.Text)
            Result = Replace(Result, ":false", ":""false""", 1, -1, CompareMethod.Text)
            Result = Replace(Result, "[]", """""", 1, -1, CompareMethod.Text)
            Result = Replace(Result, "\""", "'", 1, -1, CompareMethod.Text)
            Dim Dt_Inbox As New DataTable
            ' The same text is converted twice: first with no row array and the flag True, then
            ' with a one-element row array and False. The rows used below are taken from Rows
            ' after the second call.
            ConvertJsonToDataTable(Result.Trim, Dt_Inbox, Nothing, "", 0, True, False, "")
            Dim Rows() As DataRow = New DataRow(0) {}
            ConvertJsonToDataTable(Result.Trim, Dt_Inbox, Rows, "", 0, False, False, "")

            ' Makes sure the File column exists, so the assignments to Row("File") below cannot
            ' fail for that reason.
            If Not Dt_Inbox.Columns.Contains("File") Then
                Dt_Inbox.Columns.Add("File")
            End If

            ' Nothing entries are skipped. Each remaining row is copied into a new Dt_Inbox row by
            ' ItemArray, which depends on both rows having the same column layout.
            For i = 0 To Rows.Length - 1
                If Rows(i) IsNot Nothing Then
                    Dim Row As DataRow
                    Row = Dt_Inbox.NewRow
                    Row.ItemArray = Rows(i).ItemArray
                    ' Columns such as Link, MediaPath, Name and DisplayName are read by name, so
                    ' if one is missing the indexer throws and the outer Catch reports it. For
                    ' media rows the file comes from Link, or from MediaPath when Link is empty.
                    If Row("isMedia").ToString.ToUpper = "TRUE" Then
                        Row("File") = Row("Link").ToString
                        If Row("File").ToString = "" Then
                            Row("File") = Row("MediaPath").ToString
                        End If
                    ElseIf Row("IsLocation").ToString.ToUpper = "TRUE" Then
                        ' For example, Name "Office", latitude 12.5 and longitude 77.1 give
                        ' "Office     12.5, 77.1", with five spaces after the name.
                        Row("Text") = Row("Name").ToString & Space(5) & Row("DegreesLatitude").ToString & ", " & Row("DegreesLongitude").ToString
                        Row("MediaType") = "Location"
                    ElseIf Row("IsContact").ToString.ToUpper = "TRUE" Then
                        Row("Text") = Row("DisplayName").ToString
                        Row("MediaType") = "Contact"
                    Else
                        Row("MediaType") = "Text"
                    End If
                    Dt_Inbox.Rows.Add(Row)
                End If

            Next
            ' DateStamp is filled from CreatedAt below, so each CreatedAt value must convert to
            ' DateTime. A Phone column is the test for whether any data came back.
            Dt_Inbox.Columns.Add("DateStamp", GetType(DateTime))
            If Dt_Inbox.Columns.Contains("Phone") Then
                For Each Dr As DataRow In Dt_Inbox.Rows
                    Dr("DateStamp") = Dr("CreatedAt")
                Next
                ' Binding a copy keeps the grid separate from Dt_Inbox, and rows are sorted newest
                ' first by CreatedAt.
                Dgv_Inbox.DataSource = Dt_Inbox.Copy
                Dgv_Inbox.Sort(Dgv_Inbox.Columns("CreatedAt"), System.ComponentModel.ListSortDirection.Descending)
                ' Puts the File column directly after Text.
                Dgv_Inbox.Columns("File").DisplayIndex = Dgv_Inbox.Columns("Text").DisplayIndex + 1
            Else
                MsgBox("No Data Found...!!!")
                Exit Sub
            End If

            ' Only Phone, Text, DateStamp, MediaType and File stay visible, matched
            ' case-insensitively.
            For Each dc As DataGridViewColumn In Dgv_Inbox.Columns
                If dc.Name.ToUpper = "PHONE" Or dc.Name.ToUpper = "TEXT" Or dc.Name.ToUpper = "DATESTAMP" Or dc.Name.ToUpper = "MEDIATYPE" Or dc.Name.ToUpper = "FILE" Then
                Else
                    dc.Visible = False
                End If
            Next
            Dgv_Inbox.Columns("DateStamp").DefaultCellStyle.Format = "dd-MM-yyyy HH:mm"
            Dgv_Inbox.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Dgv_Inbox.Columns("DateStamp").Width = 120
            Dgv_Inbox.Columns("Phone").Width = 120
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGInbox.Visible = False
        End Try
    End Sub

#End Region

    Private Sub BtnMenu_Logout_Click(sender As Object, e As EventArgs) Handles BtnMenu_Logout.Click
        ' The lines of SourceObject.dll are read first, then the file is deleted, ignoring any
        ' failure. It is written again with one blank first line followed by only the non-empty
        ' lines. For example, "A", "", "B" becomes "", "A", "B". StreamWriter overwrites the file
        ' even when the delete failed.
        Dim SourceFileText() As String = Nothing
        If IO.File.Exists(Application.StartupPath & "\SourceObject.dll") Then
            SourceFileText = IO.File.ReadAllLines(Application.StartupPath & "\SourceObject.dll")
            Try
                IO.File.Delete(Application.StartupPath & "\SourceObject.dll")
            Catch ex As Exception

            End Try
            Try
                Dim Writer As New StreamWriter(Application.StartupPath & "\SourceObject.dll")
                Writer.WriteLine("")
                For Each Line In SourceFileText
                    If Line <> "" Then
                        Writer.WriteLine(Line)
                    End If
                Next
                Writer.Flush()
                Writer.Dispose()
            Catch ex As Exception

            End Try
        End If
        ' The form closes whether or not the file existed or could be rewritten.
        Me.Close()
    End Sub

End Class
