' Runs a bulk WhatsApp send from the form and manages the list of attachments that feeds it. The
' two add handlers fill Dt_BulkSend_Files with file paths or column names, and the send handler
' reads that table. The send handler checks the inputs for the chosen mode and prepares
' per-recipient columns on Dt_BulkSend. If attachments exist, it passes the whole job to
' ClsNotificationApp_I. Otherwise it sends to each selected row itself, writes a Status for each
' row, and pauses m_BulkSendGapInSecond between rows. Rows that did not report Success can be
' written to a log file.
Imports notificationDll
Imports System.ComponentModel
Imports System.IO
Imports System.Data.OleDb

Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates input, then sends to every row of Dt_BulkSend whose Select column is true;
    ''' whatever happens, the Finally block hides the progress controls and clears the view filter.
    ''' </summary>
    Private Sub BtnBulkSend_Click(sender As Object, e As EventArgs) Handles BtnBulkSend.Click
        Try
            ' Normal mode needs only text or at least one file; every other mode needs text, at
            ' most one file, and further fields that depend on the mode.
            If RB_Normal.Checked = True Then
                If TxtBulkSend_Text.Text = "" And Dt_BulkSend_Files.Rows.Count = 0 Then
                    MsgBox("Please Enter Text or Select File For WhatsApp Seding..")
                    Exit Sub
                End If
            Else
                If Dt_BulkSend_Files.Rows.Count > 1 Then
                    MsgBox("Only Single File Allowed In QuickReply Button")
                    Exit Sub
                End If
                If TxtBulkSend_Text.Text = "" Then
                    MsgBox("Please Enter Text...")
                    Exit Sub
                End If
                ' When a dynamic option is ticked, the textbox is overwritten with the chosen
                ' column name in angle brackets, for example "<City>". The column step below
                ' recognises this bracket form, so the ticks must be applied before that step
                ' runs.
                If ChkDynamicText_Btn1.Checked = True Then
                    TxtButton1.Text = "<" & ComDynamicText_Btn1.Text & ">"
                End If
                If ChkDynamicText_Btn2.Checked = True Then
                    TxtButton2.Text = "<" & ComDynamicText_Btn2.Text & ">"
                End If
                If ChkDynamicText_Btn3.Checked = True Then
                    TxtButton3.Text = "<" & ComDynamicText_Btn3.Text & ">"
                End If

                If ChkDynamicText_CallNo.Checked = True Then
                    TxtCallNo.Text = "<" & ComDynamicText_CallNo.Text & ">"
                End If
                If ChkDynamicText_CallText.Checked = True Then
                    TxtCallText.Text = "<" & ComDynamicText_CallText.Text & ">"
                End If
                If ChkDynamicText_URL.Checked = True Then
                    TxtURL.Text = "<" & ComDynamicText_URL.Text & ">"
                End If
                If ChkDynamicText_URLText.Checked = True Then
                    TxtURLText.Text = "<" & ComDynamicText_URLText.Text & ">"
                End If
                ' Button 1 is required only when quick-reply or location mode is combined with the
                ' button-only option.
                If (RbQuickReply.Checked = True Or RbLocation.Checked = True) AndAlso RbQuickReply_OnlyButton.Checked = True AndAlso TxtButton1.Text = "" Then
                    MsgBox("Button 1 Text Is Compulsory")
                    Exit Sub
                End If
                ' The call-number-or-URL check runs only when both RbQuickReply and RbCallToAction
                ' are checked.
                If RbQuickReply.Checked = True And RbCallToAction.Checked = True Then
                    If TxtCallNo.Text = "" And TxtURL.Text = "" Then
                        MsgBox("Call Number or URL Is Compulsory For CallToAction.")
                        Exit Sub
                    End If
                End If
                If RbLocation.Checked = True Then
                    If TxtBulk_LocationName.Text = "" Then
                        MsgBox("Location Name Is Compulsory")
                        Exit Sub
                    End If
                    If TxtBulk_Latitude.Text = "" Then
                        MsgBox("Latitude Is Compulsory")
                        Exit Sub
                    End If
                    If TxtBulk_Longitude.Text = "" Then
                        MsgBox("Longitude Is Compulsory")
                        Exit Sub
                    End If
                End If


                If RbList.Checked = True Then
                    If Dt_BulkSend_List.Rows.Count = 0 Then
                        MsgBox("Please Enter List For Send.")
                        Exit Sub
                    End If
                    ' Header text is required only when the IsHeaderComplosy_ForList setting
                    ' converts to True.
                    If TxtHeader.Text = "" And CBool(ClsNotificationApp_I.IsHeaderComplosy_ForList) Then
                        MsgBox("Header Text Is Compulsory.")
                        Exit Sub
                    End If
                End If

            End If

            ' Each Status is cleared so that the "write only if empty" tests further down record
            ' this run's result instead of keeping the last run's.
            PG_BulkSend.Visible = True
            LblBulkSend_Counter.Visible = True

            For Each Row As DataRow In Dt_BulkSend.Rows
                Row("Status") = ""
            Next
            Dim FinalText As String = ""
            Dim ListString As String = ""
            ' Each list row that is not deleted adds "&rows=Group:Name:Description". Rows "A/B/C"
            ' and "D/E/F" give "&rows=A:B:C&rows=D:E:F", and SendList later receives this without
            ' the leading "&".
            If RbList.Checked = True Then
                For Each Row As DataRow In Dt_BulkSend_List.Rows
                    If Row.RowState <> DataRowState.Deleted Then
                        ListString = ListString & "&rows=" & Row("Group").ToString & ":" & Row("Name").ToString & ":" & Row("Description").ToString
                    End If

                Next
                If ListString = "" Then
                    Throw New Exception("Please Enter List.")
                End If
            End If

            ' This column, and each one below, is created only if the table lacks it, so editing a
            ' textbox after the first send does not redefine an existing column. A value such as
            ' "<City>" becomes an expression column whose expression is City, so every row copies
            ' its own City value. An empty or plain textbox gives an empty column, and the send
            ' call then falls back to the textbox text.
            If Dt_BulkSend.Columns.Contains("Button1") = False Then
                If TxtButton1.Text = "" Then
                    Dt_BulkSend.Columns.Add("Button1")
                ElseIf Mid(TxtButton1.Text, 1, 1) = "<" And Mid(TxtButton1.Text, Len(TxtButton1.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("Button1", GetType(System.String), Replace(Replace(TxtButton1.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("Button1")
                End If
            End If
            If Dt_BulkSend.Columns.Contains("Button2") = False Then
                If TxtButton2.Text = "" Then
                    Dt_BulkSend.Columns.Add("Button2")
                ElseIf Mid(TxtButton2.Text, 1, 1) = "<" And Mid(TxtButton2.Text, Len(TxtButton2.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("Button2", GetType(System.String), Replace(Replace(TxtButton2.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("Button2")
                End If
            End If
            If Dt_BulkSend.Columns.Contains("Button3") = False Then
                If TxtButton3.Text = "" Then
                    Dt_BulkSend.Columns.Add("Button3")
                ElseIf Mid(TxtButton3.Text, 1, 1) = "<" And Mid(TxtButton3.Text, Len(TxtButton3.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("Button3", GetType(System.String), Replace(Replace(TxtButton3.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("Button3")
                End If
            End If


            If Dt_BulkSend.Columns.Contains("URL") = False Then
                If TxtURL.Text = "" Then
                    Dt_BulkSend.Columns.Add("URL")
                ElseIf Mid(TxtURL.Text, 1, 1) = "<" And Mid(TxtURL.Text, Len(TxtURL.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("URL", GetType(System.String), Replace(Replace(TxtURL.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("URL")
                End If
            End If
            If Dt_BulkSend.Columns.Contains("URLText") = False Then
                If TxtURLText.Text = "" Then
                    Dt_BulkSend.Columns.Add("URLText")
                ElseIf Mid(TxtURLText.Text, 1, 1) = "<" And Mid(TxtURLText.Text, Len(TxtURLText.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("URLText", GetType(System.String), Replace(Replace(TxtURLText.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("URLText")
                End If
            End If

            If Dt_BulkSend.Columns.Contains("CallNo") = False Then
                If TxtCallNo.Text = "" Then
                    Dt_BulkSend.Columns.Add("CallNo")
                ElseIf Mid(TxtCallNo.Text, 1, 1) = "<" And Mid(TxtCallNo.Text, Len(TxtCallNo.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("CallNo", GetType(System.String), Replace(Replace(TxtCallNo.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("CallNo")
                End If
            End If
            If Dt_BulkSend.Columns.Contains("CallText") = False Then
                If TxtCallText.Text = "" Then
                    Dt_BulkSend.Columns.Add("CallText")
                ElseIf Mid(TxtCallText.Text, 1, 1) = "<" And Mid(TxtCallText.Text, Len(TxtCallText.Text), 1) = ">" Then
                    Dt_BulkSend.Columns.Add("CallText", GetType(System.String), Replace(Replace(TxtCallText.Text, "<", ""), ">", ""))
                Else
                    Dt_BulkSend.Columns.Add("CallText")
                End If
            End If

            ' With attachments, all per-row sending is delegated to SendFile (normal mode) or
            ' SendFile_Button (other modes). These receive a copy of the file table, the progress
            ' bar, the counter label, the gap and the ChkDynamicFiles flag, and this method sends
            ' nothing itself.
            If Dt_BulkSend_Files.Rows.Count > 0 Then
                If RB_Normal.Checked = True Then
                    ClsNotificationApp_I.SendFile(Dt_BulkSend, Dt_BulkSend_Files.Copy, PG_BulkSend, LblBulkSend_Counter, TxtBulkSend_Text.Text, TxtCountryCode.Text, m_BulkSendGapInSecond, ChkDynamicFiles.Checked)
                Else
                    ClsNotificationApp_I.SendFile_Button(Dt_BulkSend, Dt_BulkSend_Files.Copy, PG_BulkSend, LblBulkSend_Counter, TxtBulkSend_Text.Text, TxtCountryCode.Text, m_BulkSendGapInSecond, TxtButton1.Text, TxtButton2.Text, TxtButton3.Text, TxtFooter.Text, TxtCallText.Text, TxtCallNo.Text, TxtURLText.Text, TxtURL.Text, ChkDynamicFiles.Checked)
                End If
            Else
                If TxtBulkSend_Text.Text = "" Then
                Else
                    Dim lMsg As String = ""
                    ' DefaultView.Table is Dt_BulkSend itself, so every row is visited regardless
                    ' of any view filter, and rows not marked Select are skipped.
                    For Each DR As DataRow In Dt_BulkSend.DefaultView.Table.Rows
                        If DR("Select") = False Then
                            Continue For
                        End If
                        ' lMsg is reset for each recipient, so an error message from one row never
                        ' carries over to the next.
                        lMsg = ""
                        Try
                            FinalText = TxtBulkSend_Text.Text
                            ' Placeholders are matched case-insensitively, so "<name>" and
                            ' "<NAME>" are both replaced with the row's Name.
                            FinalText = Replace(FinalText, "<Name>", DR("Name").ToString, , , vbTextCompare)
                            ' Codes 67 to 77 are the letters C to M, so the placeholders <C>
                            ' through <M> are filled from the same-named columns. The loop stops
                            ' at the first letter that has no column. With columns C, D and F,
                            ' only <C> and <D> are replaced and <F> stays in the text.
                            For i As Integer = 67 To 77
                                If Dt_BulkSend.Columns.Contains(Chr(i)) = True Then
                                    FinalText = Replace(FinalText, "<" & Chr(i) & ">", DR(Chr(i)).ToString, , , vbTextCompare)
                                Else
                                    Exit For
                                End If
                            Next
                            If FinalText <> "" Then
                                ' The timestamp is taken separately for each recipient, and
                                ' <Random> becomes "#" followed by the result of Get_RandomNo(6).
                                FinalText = Replace(FinalText, "<DateTimeStamp>", Format(Now, "dd/MMM/yyyy hh:mm:ss:fff tt"), , , vbTextCompare)
                                FinalText = Replace(FinalText, "<Random>", "#" & ClsNotificationApp.Get_RandomNo(6), , , vbTextCompare)
                            End If

                            ' The recipient number is the country code joined directly to
                            ' MobileNo. For example, code "91" and MobileNo "9876543210" give
                            ' "919876543210".
                            If RB_Normal.Checked = True Then
                                ApiResult = ClsNotificationApp_I.SendText(TxtCountryCode.Text & DR("MobileNo").ToString, FinalText)
                            ElseIf RbQuickReply.Checked = True Then
                                ' For each button, call and URL field, a non-empty value from the
                                ' row's own column wins; an empty value falls back to the textbox.
                                ApiResult = ClsNotificationApp_I.SendText_Button(TxtCountryCode.Text & DR("MobileNo").ToString, FinalText, TxtFooter.Text, IIf(DR("Button1").ToString = "", TxtButton1.Text, DR("Button1").ToString), IIf(DR("Button2").ToString = "", TxtButton2.Text, DR("Button2").ToString), IIf(DR("Button3").ToString = "", TxtButton3.Text, DR("Button3").ToString), IIf(DR("CallText").ToString = "", TxtCallText.Text, DR("CallText").ToString), IIf(DR("CallNo").ToString = "", TxtCallNo.Text, DR("CallNo").ToString), IIf(DR("URLText").ToString = "", TxtURLText.Text, DR("URLText").ToString), IIf(DR("URL").ToString = "", TxtURL.Text, DR("URL").ToString))
                            ElseIf RbLocation.Checked = True Then
                                ApiResult = ClsNotificationApp_I.SendLocation_Button(TxtCountryCode.Text & DR("MobileNo").ToString, TxtBulk_Latitude.Text, TxtBulk_Longitude.Text, TxtBulk_LocationName.Text, FinalText, TxtFooter.Text, IIf(DR("Button1").ToString = "", TxtButton1.Text, DR("Button1").ToString), IIf(DR("Button2").ToString = "", TxtButton2.Text, DR("Button2").ToString), IIf(DR("Button3").ToString = "", TxtButton3.Text, DR("Button3").ToString), IIf(DR("CallText").ToString = "", TxtCallText.Text, DR("CallText").ToString), IIf(DR("CallNo").ToString = "", TxtCallNo.Text, DR("CallNo").ToString), IIf(DR("URLText").ToString = "", TxtURLText.Text, DR("URLText").ToString), IIf(DR("URL").ToString = "", TxtURL.Text, DR("URL").ToString))

                            ElseIf RbList.Checked = True Then
                                ApiResult = ClsNotificationApp_I.SendList(TxtCountryCode.Text & DR("MobileNO").ToString, FinalText, Nothing, TxtHeader.Text, TxtFooter.Text, TxtMenuButtonText.Text, Mid(ListString, 2))
                            End If

                        Catch ex As Exception
                            ' An exception is turned into an error message for this row, and the
                            ' loop moves on, so one failed number does not stop the rest of the
                            ' batch.
                            lMsg = "Error In Send-Text:" & TxtCountryCode.Text & DR("MobileNo").ToString & "-" & ex.Message & vbNewLine
                        End Try

                        ' A row becomes "Success" whenever no exception was raised. ApiResult is
                        ' not checked here.
                        If lMsg = "" Then
                            If DR("Status").ToString = "" Then
                                DR("Status") = "Success"
                            End If
                        Else
                            If DR("Status").ToString = "" Then
                                DR("Status") = lMsg
                            End If
                        End If

                        ' The gap is converted from seconds to milliseconds; a gap of 2 gives
                        ' Sleep(2000). The pause happens on the thread running the click handler,
                        ' after every selected row, including the last one.
                        System.Threading.Thread.Sleep(m_BulkSendGapInSecond * 1000)
                    Next
                End If
            End If
            If m_WriteLogFile Then
                ' A log file is created only when at least one selected row lacks "Success".
                If Dt_BulkSend.Select("Select = true And Status <> 'Success'").Length > 0 Then
                    ' The file name comes from the current time, and the file is placed in the
                    ' application's startup folder.
                    Dim LogFileName As String = "Log_" & Format(Now, "ddMMyyyy HHmmss tt") & ".txt"
                    Dim LogFile As StreamWriter = New StreamWriter(Application.StartupPath & "\" & LogFileName)
                    LogFile.WriteLine("Error List :")
                    ' The filter is applied to the view so that ToTable copies only the failing
                    ' selected rows; the Finally block removes it again.
                    Dt_BulkSend.DefaultView.RowFilter = "Select = true And Status <> 'Success'"
                    For Each Row As DataRow In Dt_BulkSend.DefaultView.ToTable.Rows
                        ' Rows with an empty Status are left out, so only rows that carry a
                        ' recorded message appear in the log.
                        If Row("Status").ToString <> "" Then
                            LogFile.WriteLine(Row("MobileNO").ToString & " - " & Row("Status").ToString)
                        End If

                    Next

                    LogFile.Flush()
                    LogFile.Dispose()
                    MsgBox("Error Log File Saved At : " & Application.StartupPath & "\" & LogFileName)
                End If
            End If
            MsgBox("Bulk Sending Completed.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PG_BulkSend.Visible = False
            LblBulkSend_Counter.Visible = False
            ' Clearing the filter here means later code and the bound grid see all rows again,
            ' even after an error.
            Dt_BulkSend.DefaultView.RowFilter = ""
        End Try
    End Sub
    ''' <summary>
    ''' Adds one or more chosen file paths to Dt_BulkSend_Files. In any mode other than normal,
    ''' nothing can be added once a row already exists.
    ''' </summary>
    Private Sub BtnBulkSend_File_Add_Click(sender As Object, e As EventArgs) Handles BtnBulkSend_File_Add.Click
        Try
            If RB_Normal.Checked = False And Dt_BulkSend_Files.Rows.Count > 0 Then
                MsgBox("Only One File Allowed In QuickReply Mode.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim ofd As OpenFileDialog = New OpenFileDialog()
            ofd.Multiselect = True
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim DR As DataRow
                For Each File As String In ofd.FileNames
                    ' Single quotes are doubled for the DataTable filter syntax. A path already in
                    ' the table is skipped, so the same file is never listed twice.
                    If Dt_BulkSend_Files.Select("FileNameWithPath = '" & Replace(File, "'", "''") & "'").Length = 0 Then
                        DR = Dt_BulkSend_Files.NewRow
                        DR("FileNameWithPath") = File
                        Dt_BulkSend_Files.Rows.Add(DR)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a column name, rather than a file path, to the same FileNameWithPath field. It follows
    ''' the same limit for modes other than normal and the same duplicate check as the file add
    ''' handler.
    ''' </summary>
    Private Sub BtnBulkSend_FileColumn_Add_Click(sender As Object, e As EventArgs) Handles BtnBulkSend_FileColumn_Add.Click
        Try
            If RB_Normal.Checked = False And Dt_BulkSend_Files.Rows.Count > 0 Then
                MsgBox("Only One File Allowed In QuickReply Mode.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If ComBulkSend_FileColumn.Text = "" Then
                MsgBox("Please Select Column Name.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' The same quote doubling lets a column name containing an apostrophe be compared
            ' without breaking the filter expression.
            If Dt_BulkSend_Files.Select("FileNameWithPath = '" & Replace(ComBulkSend_FileColumn.Text, "'", "''") & "' ").Length > 0 Then
                MsgBox("Column Already Added In List.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim DR As DataRow
            DR = Dt_BulkSend_Files.NewRow
            DR("FileNameWithPath") = ComBulkSend_FileColumn.Text
            Dt_BulkSend_Files.Rows.Add(DR)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
