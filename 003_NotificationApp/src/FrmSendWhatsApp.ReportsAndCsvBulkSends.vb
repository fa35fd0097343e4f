' Backs the form's account, report and bulk-send buttons. The balance, delivery-report and
' group-list handlers all follow the same path: an API call on ClsNotificationApp_I returns JSON
' text, and ConvertJsonToDataTable is called twice on it, once with the empty table and once with
' the DtRowCol array. The non-empty elements of DtRowCol are then copied into that table, which is
' shaped for a label or grid. The two bulk-send handlers read a CSV or TXT file into columns A, B,
' C and so on, call the API once per row with a pause between calls, and collect failures in
' ErrorText. At the end that text is shown and, when m_WriteLogFile is set, written to a log file.
Imports System.Drawing.Text
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.Text.Encoding
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports notificationDll

Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    Private Sub BtnLoadBalance_Click(sender As Object, e As EventArgs) Handles BtnLoadBalance.Click
        Try
            ' ApiResult is a form-level field, so the later bulk-send handlers overwrite the same
            ' value.
            ApiResult = ClsNotificationApp_I.CheckBalance
            Dim DtResult As New DataTable
            ' Rows are taken only from DtRowCol after the second call, so the order of these two
            ' calls matters.
            ConvertJsonToDataTable(ApiResult.Trim, DtResult,,,, True, True, "")
            Dim DtRowCol(0) As DataRow
            ConvertJsonToDataTable(ApiResult.Trim, DtResult, DtRowCol,,, False, True, "")
            For I = 0 To DtRowCol.Length - 1
                If DtRowCol(I) IsNot Nothing Then
                    Dim dr As DataRow = DtResult.NewRow()
                    dr.ItemArray = DtRowCol(I).ItemArray
                    DtResult.Rows.Add(dr)
                End If
            Next

            ' The label changes only when at least one row came back, and only the first row is
            ' read. Each part is added only when its column exists, so missing keys drop out of
            ' the text.
            If DtResult.Rows.Count > 0 Then
                'JSON={"Quota":24002,"expiryDate":"2021-01-01","data_Quota":25,"data_Expired":"2020-12-31"}
                Dim StrBalance As String = ""
                If DtResult.Columns.Contains("Quota") Then
                    StrBalance = "Balance : " & DtResult.Rows(0)("Quota").ToString
                End If
                If DtResult.Columns.Contains("expiryDate") Then
                    ' This assumes a yyyy-MM-dd value and reorders it by character position, for
                    ' example "2021-03-15" gives Mid 9,2 = "15", Mid 6,2 = "03" and Mid 1,4 =
                    ' "2021", so "15-03-2021".
                    StrBalance &= " | Expiry Date : " & Mid(DtResult.Rows(0)("expiryDate"), 9, 2) & "-" & Mid(DtResult.Rows(0)("expiryDate"), 6, 2) & "-" & Mid(DtResult.Rows(0)("expiryDate"), 1, 4)
                End If
                If DtResult.Columns.Contains("data_Quota") Then
                    StrBalance &= "  |  Backup Credit : " & DtResult.Rows(0)("data_Quota").ToString
                End If
                If DtResult.Columns.Contains("data_Expired") Then
                    StrBalance &= " | Backup Credit Days : " & DtResult.Rows(0)("data_Expired").ToString
                End If
                LblBalanceCount.Text = StrBalance

            End If
        Catch ex As Exception
            ' The text "message:" is removed in any letter case before the error is shown.
            MsgBox(Replace(ex.Message, "message:", "", , , CompareMethod.Text))
        End Try
    End Sub
    Private Sub BtnGetDeliveryReport_Click(sender As Object, e As EventArgs) Handles BtnGetDeliveryReport.Click
        Try
            ' Marquee style animates without a value, since no progress count is known while the
            ' report call runs.
            PGDeliveryReport.Visible = True
            PGDeliveryReport.Style = ProgressBarStyle.Marquee

            Dim ReportResult As String = ClsNotificationApp_I.Get_CampaignReport(ClsNotificationApp.CampaignType.Message, ClsNotificationApp.CampaignStatus.Processed, Format(DTP_DeliveryFromDate.Value, "dd-MM-yyyy"), Format(DTP_DeliveryToDate.Value, "dd-MM-yyyy"), 0)
            ' Bare null, true and false values and empty arrays become quoted strings, so
            ' "isMedia":true arrives as the text "true". The upper-case comparisons below rely on
            ' that text form.
            ReportResult = Replace(Replace(Replace(Replace(ReportResult, ":null", ":""null""", , , CompareMethod.Text), ":true", ":""true""", , , CompareMethod.Text), ":false", ":""false""", , , CompareMethod.Text), "[]", """""", , , CompareMethod.Text)
            Dim DtResult As New DataTable
            ConvertJsonToDataTable(ReportResult.Trim, DtResult,,,, True, False, "")
            Dim DtRowCol(0) As DataRow
            ConvertJsonToDataTable(ReportResult.Trim, DtResult, DtRowCol,,, False, False, "")
            ' The File column is added before rows are copied, so every row below can take a file
            ' value.
            If Not DtResult.Columns.Contains("File") Then
                DtResult.Columns.Add("File")
            End If
            For I = 0 To DtRowCol.Length - 1
                If DtRowCol(I) IsNot Nothing Then
                    Dim dr As DataRow = DtResult.NewRow()
                    dr.ItemArray = DtRowCol(I).ItemArray
                    ' Only one branch applies to each row, in order: media, then location, then
                    ' contact, else plain text. For media, File takes Link and falls back to
                    ' MediaPath when Link is empty.
                    If dr("isMedia").ToString.ToUpper = "TRUE" Then
                        dr("File") = dr("Link").ToString
                        If dr("File").ToString = "" Then
                            dr("File") = dr("MediaPath").ToString
                        End If
                    ElseIf dr("IsLocation").ToString.ToUpper = "TRUE" Then
                        ' The location text is the name, five spaces, then latitude and longitude,
                        ' for example "Office     12.5, 77.6".
                        dr("Text") = dr("Name").ToString & Space(5) & dr("DegreesLatitude").ToString & ", " & dr("DegreesLongitude").ToString
                        dr("MediaType") = "Location"
                    ElseIf dr("IsContact").ToString.ToUpper = "TRUE" Then
                        dr("Text") = dr("DisplayName").ToString
                        dr("MediaType") = "Contact"
                    Else
                        dr("MediaType") = "Text"
                    End If
                    DtResult.Rows.Add(dr)
                End If
            Next

            ' A table with one column or none is left unshown, with no message.
            If DtResult.Columns.Count > 1 Then
                DtResult.Columns.Add("Delivered_At", GetType(Date))
                DtResult.Columns.Add("Read_At", GetType(Date))
                ' Both source columns must exist, otherwise the "No Data Found" message below is
                ' shown instead of the grid.
                If DtResult.Columns.Contains("DELIVEREDAT") And DtResult.Columns.Contains("READAT") Then
                    For Each Dr As DataRow In DtResult.Rows
                        ' Val reads only the leading number of the text, so the string "null" left
                        ' by the earlier replacement yields 0 and the new date cell stays empty.
                        If Val(Dr("UPDATEDAT").ToString) <> 0 Then
                            Dr("Delivered_At") = Dr("UPDATEDAT")
                        End If
                        If Val(Dr("ReadAT").ToString) <> 0 Then
                            Dr("Read_AT") = Dr("ReadAT")
                        End If
                    Next

                    ' The grid is bound to a copy of the table.
                    DGV_DeliveryReport.DataSource = (DtResult.Copy)
                    ' This moves File to just after Text. It needs both columns in the grid, which
                    ' the earlier Add and the Text assignments make likely.
                    DGV_DeliveryReport.Columns("File").DisplayIndex = DGV_DeliveryReport.Columns("Text").DisplayIndex + 1
                    For Each Col As DataGridViewColumn In DGV_DeliveryReport.Columns
                        ' Only these seven columns stay visible and get proper-cased headers;
                        ' every other field of the report is hidden.
                        If Col.Name.ToUpper = "PHONE" Or Col.Name.ToUpper = "TEXT" Or Col.Name.ToUpper = "STATUSINFO" Or Col.Name.ToUpper = "DELIVERED_AT" Or Col.Name.ToUpper = "READ_AT" Or Col.Name.ToUpper = "MEDIATYPE" Or Col.Name.ToUpper = "FILE" Then
                            Col.HeaderText = StrConv(Col.Name, vbProperCase)
                            If Col.Name.ToUpper = "DELIVERED_AT" Or Col.Name.ToUpper = "READ_AT" Then
                                Col.Width = 120
                            End If
                        Else
                            Col.Visible = False
                        End If
                    Next
                Else
                    MsgBox("No Data Found...!!!")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGDeliveryReport.Visible = False
        End Try
    End Sub

    Private Sub BtnLoadGroupList_Click(sender As Object, e As EventArgs) Handles BtnLoadGroupList.Click
        PGGroupList.Visible = True
        PGGroupList.Style = ProgressBarStyle.Marquee
        ' DoEvents lets the progress bar paint before the blocking group-list call.
        Application.DoEvents()

        Try
            Dim GroupList As String = ClsNotificationApp_I.Get_GroupList
            Dim DtResult As New DataTable
            ConvertJsonToDataTable(GroupList.Trim, DtResult,,,, True, False, "")
            Dim DtRowCol(0) As DataRow
            ConvertJsonToDataTable(GroupList.Trim, DtResult, DtRowCol,,, False, False, "")
            PGGroupList.Style = ProgressBarStyle.Continuous
            For I = 0 To DtRowCol.Length - 1
                If DtRowCol(I) IsNot Nothing Then
                    Dim dr As DataRow = DtResult.NewRow()
                    dr.ItemArray = DtRowCol(I).ItemArray
                    DtResult.Rows.Add(dr)
                    ' The percentage uses the index before it is incremented, so with 4 rows the
                    ' last value set is 100 * 3 / 4 = 75.
                    PGGroupList.Value = (100 * I) / DtRowCol.Length
                    Application.DoEvents()
                End If
            Next
            ' As in the report handler, a result with one column or none leaves the grid
            ' unchanged.
            If DtResult.Columns.Count > 1 Then

                Dim DtViewGroupList As New DataTable
                ' ToTable with True keeps distinct Id and Name pairs, so each group shows once
                ' even when the full result has one row per member.
                DtViewGroupList = DtResult.DefaultView.ToTable(True, Split("Id,Name", ","))
                ' The Tag keeps every member row so that DGV_GroupList_CellContentClick can look
                ' up a group's numbers later. DtGroupListDt is a form-level table that the grid
                ' binds to through its default view.
                DGV_GroupList.Tag = (DtResult.Copy)
                DtGroupListDt = (DtViewGroupList.Copy)
                DtViewGroupList.Dispose()
                DGV_GroupList.DataSource = DtGroupListDt.DefaultView
                If DGV_GroupList.Columns.Contains("Status") Then
                    DGV_GroupList.Columns("Status").Visible = False
                End If
                If DGV_GroupList.Columns.Contains("message") Then
                    DGV_GroupList.Columns("message").Visible = False
                End If
                If DGV_GroupList.Columns.Contains("responsetime") Then
                    DGV_GroupList.Columns("responsetime").Visible = False
                End If

                ' The click on this column is handled in DGV_GroupList_CellContentClick. A reload
                ' replaces the column that the previous load added.
                If DGV_GroupList.Columns.Contains("MobileNo") Then DGV_GroupList.Columns.Remove("MobileNo")
                Dim ColBtnMobileNo As New DataGridViewButtonColumn
                ColBtnMobileNo.Name = "MobileNo"
                DGV_GroupList.Columns.Add(ColBtnMobileNo)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGGroupList.Visible = False
        End Try
    End Sub

    Private Sub DGV_GroupList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_GroupList.CellContentClick
        ' Only clicks in the MobileNo button column open the number list; the Tag must have been
        ' set by a successful group load.
        If DGV_GroupList.Columns(e.ColumnIndex).Name.ToUpper = "MOBILENO" Then
            If DGV_GroupList.Tag IsNot Nothing Then
                Dim DtMobileNo As New DataTable
                DtMobileNo.Columns.Add("MobileNO")
                Dim DR As DataRow
                ' The filter matches the full-result rows whose ID equals the clicked row's Id,
                ' compared as text.
                For Each Dr_Temp As DataRow In DirectCast(DGV_GroupList.Tag, DataTable).Select("ID = '" & DGV_GroupList.Rows(e.RowIndex).Cells("Id").Value.ToString & "'")
                    ' Rows with an empty Unknown value are skipped, so they add nothing to the
                    ' list.
                    If Dr_Temp("Unknown").ToString = "" Then Continue For
                    DR = DtMobileNo.NewRow()
                    DR("MobileNO") = Dr_Temp("Unknown").ToString
                    DtMobileNo.Rows.Add(DR)
                Next

                ' The dialog opens only when at least one number was found, and it is disposed
                ' once the modal window closes.
                If DtMobileNo.Rows.Count > 0 Then
                    Dim MobileNoList As New FrmSelect
                    MobileNoList.DGV_GroupList.DataSource = DtMobileNo
                    ' FrmSelect is reused in copy mode: selection is hidden and copying all
                    ' numbers is offered.
                    MobileNoList.BtnSelect.Visible = False
                    MobileNoList.BtnCopyAllNumbers.Visible = True
                    MobileNoList.ShowDialog()
                    MobileNoList.Dispose()
                End If
            End If
        End If
    End Sub

    Private Sub BtnCopyAllGroupId_Click(sender As Object, e As EventArgs) Handles BtnCopyAllGroupId.Click
        ' Everything is selected first, so this button copies the whole grid, while the button
        ' below copies only the current selection.
        DGV_GroupList.SelectAll()
        Dim Content As DataObject = DGV_GroupList.GetClipboardContent
        ' GetClipboardContent gives Nothing when no cells are selected, which here means an empty
        ' grid.
        If Content Is Nothing Then
            MsgBox("No Data Found...!!!")
        Else
            Clipboard.SetDataObject(Content)
        End If
    End Sub

    Private Sub BtnCopySelectedGroupId_Click(sender As Object, e As EventArgs) Handles BtnCopySelectedGroupId.Click
        Dim Content As DataObject = DGV_GroupList.GetClipboardContent
        If Content Is Nothing Then
            MsgBox("No Data Found...!!!")
        Else
            Clipboard.SetDataObject(Content)
        End If
    End Sub

    ''' <summary>
    ''' Both buttons share this handler; sender.Name later chooses between a template message from
    ''' TxtText and a message from column B of the file.
    ''' </summary>
    Private Sub BtnBulkSendText_Click(sender As Object, e As EventArgs) Handles BtnBulkSendText.Click, BtnBulkSendText_MobileNo.Click
        Try
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "csv File|*.csv|txt File|*.txt"
            If OpenFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Dim MobileNo As String = ""
                Dim SendText As String = ""
                Dim SubCounter As Integer = 0
                Dim ErrorText As String = ""
                PGText.Visible = True
                PGText.Style = ProgressBarStyle.Blocks
                LblTextCounter.Visible = True

                Dim DtCsv As New DataTable
                Dim row As DataRow
                Dim col() As String
                Dim c As String
                ' Columns are named by letter from Chr(65), so the first field goes to "A", the
                ' second to "B" and so on. A row with fewer fields leaves its later columns empty.
                Dim n As Integer = 65
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(OpenFile.FileName)
                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(",")

                    ' Loop through all fields in the file. If any lines are corrupt, report an error and continue parsing.
                    While Not MyReader.EndOfData
                        Try
                            col = MyReader.ReadFields ' Parse field into fields.
                            n = 65
                            row = DtCsv.NewRow()
                            For Each c In col ' Loop through the date area
                                ' Insert column into temporary DataTable.
                                If Not DtCsv.Columns.Contains(Chr(n)) Then
                                    DtCsv.Columns.Add(Chr(n))
                                End If
                                row(Chr(n)) = c
                                n = n + 1
                            Next
                            DtCsv.Rows.Add(row)
                        Catch ex As FileIO.MalformedLineException
                            MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                        End Try
                    End While
                End Using

                For Each Dr As DataRow In DtCsv.Rows
                    ' Column A always holds the mobile number in both modes.
                    MobileNo = Dr("A").ToString
                    ' In template mode, each placeholder such as <B> or <c> is replaced, in any
                    ' letter case, by that row's column value. For example "Hi <B>" with B =
                    ' "Order 12" becomes "Hi Order 12".
                    If sender.Name = BtnBulkSendText_MobileNo.Name Then
                        SendText = TxtText.Text
                        For Each DataCol As DataColumn In DtCsv.Columns
                            If DataCol.ColumnName <> "A" Then
                                SendText = Replace(SendText, "<" & DataCol.ColumnName & ">", Dr(DataCol.ColumnName).ToString, , , CompareMethod.Text)
                            End If
                        Next
                    Else
                        SendText = Dr("B").ToString
                    End If

                    SubCounter += 1
                    ' The bar reaches 100 on the last row, for example row 3 of 4 gives 3 * 100 /
                    ' 4 = 75.
                    PGText.Value = (SubCounter * 100) / DtCsv.Rows.Count
                    LblTextCounter.Text = SubCounter & " / " & DtCsv.Rows.Count
                    ' The loop runs on the UI thread, so DoEvents is what lets the bar and counter
                    ' repaint between sends.
                    Application.DoEvents()
                    Try
                        ApiResult = ClsNotificationApp_I.SendText(MobileNo, SendText, "", "")
                        ' An empty reply counts as success; any other reply lacking
                        ' "status:success", in any case, is logged with its number.
                        If ApiResult <> "" AndAlso InStr(ApiResult, "status:success", CompareMethod.Text) <= 0 Then
                            ErrorText &= "MobileNo. " & MobileNo & " | Api Error: " & ApiResult & vbNewLine
                        End If
                    Catch ex As Exception
                        ErrorText &= "MObileNo. " & MobileNo & " | Api Error: " & ex.Message & vbNewLine
                    End Try
                    ' The pause blocks the UI thread for m_BulkSendGapInSecond seconds after every
                    ' row, including the last; a value of 0 sends back to back.
                    Thread.Sleep(m_BulkSendGapInSecond * 1000)
                Next
                If ErrorText <> "" Then
                    MsgBox("Message Sending Completed." & vbNewLine & "Please Check Below Error Lines : " & vbNewLine & ErrorText, MsgBoxStyle.Exclamation, "Send Bulk Text")
                    If m_WriteLogFile Then
                        ' The log name comes from the current time, so each run writes a new file
                        ' in the application's startup folder.
                        Dim LogFileName As String = "Log_" & Format(Now, "ddMMyyyy HHmmss tt") & ".txt"
                        Dim sw As New StreamWriter(Application.StartupPath & "\" & LogFileName)
                        sw.WriteLine("Error List :")
                        sw.WriteLine(ErrorText)
                        sw.Flush()
                        sw.Dispose()
                        MsgBox("Error Log File Saved At : " & Application.StartupPath & "\" & LogFileName)
                    End If
                Else
                    ' This success message appears only when no row added an error.
                    MsgBox("Message Sending Completed Successfully", MsgBoxStyle.Information, "Bulk Sending")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on cancel, success and error alike. Any other exception ends the run with its
            ' message. The bar goes back to Marquee for its next use.
            PGText.Visible = False
            PGText.Style = ProgressBarStyle.Marquee
            LblTextCounter.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Both file-send buttons share this handler; BtnBulkSendFile sends column B per row, and the
    ''' MobileNo button gathers numbers for one call after the loop.
    ''' </summary>
    Private Sub BtnBulkSendFile_Click(sender As Object, e As EventArgs) Handles BtnBulkSendFile.Click, BtnBulkSendFile_MobileNo.Click

        Try
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "csv File|*.csv|txt File|*.txt"
            If OpenFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim DtMobileNo As New DataTable
                DtMobileNo.Columns.Add("MobileNo")
                Dim SubCounter As Integer = 0
                Dim ErrorText As String = ""
                PGFILE.Visible = True
                PGFILE.Style = ProgressBarStyle.Blocks
                LblFileCounter.Visible = True

                Dim DtCsv As New DataTable
                Dim row As DataRow
                Dim col() As String
                Dim c As String
                Dim n As Integer = 65
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(OpenFile.FileName)
                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(",")

                    ' Loop through all fields in the file. If any lines are corrupt, report an error and continue parsing.
                    While Not MyReader.EndOfData
                        Try
                            col = MyReader.ReadFields ' Parse field into fields.
                            n = 65
                            row = DtCsv.NewRow()
                            For Each c In col ' Loop through the date area
                                ' Insert column into temporary DataTable.
                                If Not DtCsv.Columns.Contains(Chr(n)) Then
                                    DtCsv.Columns.Add(Chr(n))
                                End If
                                row(Chr(n)) = c
                                n = n + 1
                            Next
                            DtCsv.Rows.Add(row)
                        Catch ex As FileIO.MalformedLineException
                            MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                        End Try
                    End While
                End Using

                For Each Dr As DataRow In DtCsv.Rows
                    ' SubCounter counts parsed rows, so the "Line No." in errors shifts past any
                    ' malformed lines skipped while parsing.
                    SubCounter += 1
                    PGFILE.Value = (SubCounter * 100) / DtCsv.Rows.Count
                    LblFileCounter.Text = SubCounter & " / " & DtCsv.Rows.Count
                    Try
                        ' Numbers shorter than 10 characters are logged by their row position and
                        ' not sent, for example "12345" in the first row logs "Line No. 1".
                        If Dr("A").Length < 10 Then
                            ErrorText &= "Line No. " & SubCounter & vbNewLine
                            Continue For
                        Else
                            ' In per-row mode, column B gives the file for that number, and a row
                            ' without it is logged and skipped.
                            If sender.Name = BtnBulkSendFile.Name Then
                                If Dr("B").ToString = "" Then
                                    ErrorText &= "Line No. " & SubCounter & vbNewLine
                                    Continue For
                                End If

                                ApiResult = ClsNotificationApp_I.SendFile(Dr("A").ToString, Dr("B").ToString)
                                If ApiResult <> "" And InStr(ApiResult, "status:success", CompareMethod.Text) <= 0 Then
                                    ErrorText &= "MobileNo. " & Dr("A").ToString & " | Api Error: " & ApiResult & vbNewLine
                                End If
                            Else
                                ' In the other mode, rows are only collected here; nothing is sent
                                ' until the loop ends.
                                row = DtMobileNo.NewRow()
                                row("MobileNo") = Dr("A")
                                DtMobileNo.Rows.Add(row)
                            End If
                        End If
                    Catch ex As Exception
                        ErrorText &= "MobileNo. " & Dr("A").ToString & " | Api Error: " & ex.Message & vbNewLine
                    End Try
                    ' The pause runs per row in both modes, even for rows that are only collected.
                    Thread.Sleep(m_BulkSendGapInSecond * 1000)
                Next
                If sender.Name = BtnBulkSendFile_MobileNo.Name Then
                    ' TxtFile_FILE.Text is the single file sent to all collected numbers. This
                    ' call also receives the bar, the counter and ErrorText, and the report below
                    ' uses ErrorText as it stands after the call.
                    ClsNotificationApp_I.SendFile(DtMobileNo, TxtFile_FILE.Text, PGFILE, LblFileCounter, ErrorText)
                End If


                If ErrorText <> "" Then
                    MsgBox("Message Sending Completed." & vbNewLine & "Please Check Below Error Lines : " & vbNewLine & ErrorText, MsgBoxStyle.Exclamation, "Send Bulk Text")
                    If m_WriteLogFile Then
                        Dim LogFileName As String = "Log_" & Format(Now, "ddMMyyyy HHmmss tt") & ".txt"
                        Dim sw As New StreamWriter(Application.StartupPath & "\" & LogFileName)
                        sw.WriteLine("Error List :")
                        sw.WriteLine(ErrorText)
                        sw.Flush()
                        sw.Dispose()
                        MsgBox("Error Log File Saved At : " & Application.StartupPath & "\" & LogFileName)
                    End If
                Else
                    MsgBox("Message Sending Completed Successfully", MsgBoxStyle.Information, "Bulk Sending")
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The bar and counter are hidden on cancel, success and error alike, and the bar goes
            ' back to Marquee for its next use.
            PGFILE.Visible = False
            PGFILE.Style = ProgressBarStyle.Marquee
            LblFileCounter.Visible = False
        End Try
    End Sub

End Class
