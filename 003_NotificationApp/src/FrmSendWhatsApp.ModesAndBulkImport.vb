' Switches each send tab between three modes, "Single Send", "Bulk Send From File" and "Bulk Send
' Common Msg", by hiding every send button, clearing and disabling the inputs, and then
' re-enabling only what the chosen mode uses. Changing tabs sets that tab's mode combo back to
' "Single Send", which drives the same mode handlers. Bulk recipients are gathered in the shared
' table Dt_BulkSend, filled from contacts, groups or a comma-delimited file, with MobileNo used to
' skip repeats. After each import, Fill_ComTAGForText rebuilds the tag combos from Dt_BulkSend's
' extra columns, and those tags can be put into the bulk text as <TAG> placeholders.
Imports System.Runtime.InteropServices
Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything is reset first so each mode starts from the same state. In "Bulk Send Common Msg"
    ''' only the text is editable because the numbers come from the bulk list, and in "Bulk Send
    ''' From File" both boxes stay disabled. The mode strings are compared exactly, so any other
    ''' text leaves every button hidden and every input disabled.
    ''' </summary>
    Private Sub ComSendText_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComSendText.SelectedIndexChanged
        BtnSendText.Visible = False
        BtnBulkSendText.Visible = False
        BtnBulkSendText_MobileNo.Visible = False

        TxtNumber.Text = ""
        TxtText.Text = ""

        TxtNumber.Enabled = False
        TxtText.Enabled = False
        If ComSendText.Text = "Single Send" Then
            TxtNumber.Enabled = True
            TxtText.Enabled = True
            BtnSendText.Visible = True
        ElseIf ComSendText.Text = "Bulk Send From File" Then
            BtnBulkSendText.Visible = True
        ElseIf ComSendText.Text = "Bulk Send Common Msg" Then
            TxtText.Enabled = True
            BtnBulkSendText_MobileNo.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same reset-then-enable pattern for sending a file. Bulk common mode unlocks only the file
    ''' path, not the number.
    ''' </summary>
    Private Sub ComSendFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComSendFile.SelectedIndexChanged
        BtnSendFILE.Visible = False
        BtnBulkSendFile.Visible = False
        BtnBulkSendFile_MobileNo.Visible = False

        TxtNumber_FILE.Text = ""
        TxtFile_FILE.Text = ""
        TxtNumber_FILE.Enabled = False
        TxtFile_FILE.Enabled = False
        If ComSendFile.Text = "Single Send" Then
            TxtNumber_FILE.Enabled = True
            TxtFile_FILE.Enabled = True
            BtnSendFILE.Visible = True
        ElseIf ComSendFile.Text = "Bulk Send From File" Then
            BtnBulkSendFile.Visible = True
        ElseIf ComSendFile.Text = "Bulk Send Common Msg" Then
            TxtFile_FILE.Enabled = True
            BtnBulkSendFile_MobileNo.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for a file with a caption. Bulk common mode keeps the caption and file path
    ''' editable and leaves the number disabled.
    ''' </summary>
    Private Sub ComSendFileWithText_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComSendFileWithText.SelectedIndexChanged
        BtnSendFILEText.Visible = False
        BtnBulkSendFileWithText.Visible = False
        BtnBulkSendFileWithText_MobileNo.Visible = False

        TxtNumber_FILEText.Text = ""
        TxtFileText.Text = ""
        TxtFile_FILEText.Text = ""
        TxtNumber_FILEText.Enabled = False
        TxtFileText.Enabled = False
        TxtFile_FILEText.Enabled = False
        If ComSendFileWithText.Text = "Single Send" Then
            TxtNumber_FILEText.Enabled = True
            TxtFileText.Enabled = True
            TxtFile_FILEText.Enabled = True
            BtnSendFILEText.Visible = True
        ElseIf ComSendFileWithText.Text = "Bulk Send From File" Then
            BtnBulkSendFileWithText.Visible = True
        ElseIf ComSendFileWithText.Text = "Bulk Send Common Msg" Then
            TxtFileText.Enabled = True
            TxtFile_FILEText.Enabled = True
            BtnBulkSendFileWithText_MobileNo.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for sending a contact card. The recipient number is editable only in single
    ''' mode, while the contact's own name and number stay editable for the common bulk send.
    ''' </summary>
    Private Sub ComContact_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComContact.SelectedIndexChanged
        BtnSendContact.Visible = False
        BtnBulkSendContact.Visible = False
        BtnBulkSendContact_Number.Visible = False

        TxtNumber_Contact.Text = ""
        TxtContactName.Text = ""
        TxtContactNumber.Text = ""

        TxtNumber_Contact.Enabled = False
        TxtContactName.Enabled = False
        TxtContactNumber.Enabled = False
        If ComContact.Text = "Single Send" Then
            TxtNumber_Contact.Enabled = True
            TxtContactName.Enabled = True
            TxtContactNumber.Enabled = True
            BtnSendContact.Visible = True
        ElseIf ComContact.Text = "Bulk Send From File" Then
            BtnBulkSendContact.Visible = True
        ElseIf ComContact.Text = "Bulk Send Common Msg" Then
            TxtContactName.Enabled = True
            TxtContactNumber.Enabled = True
            BtnBulkSendContact_Number.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for locations. All five location fields stay editable in both single and common
    ''' bulk modes, and only the recipient number depends on the mode.
    ''' </summary>
    Private Sub ComLocation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComLocation.SelectedIndexChanged
        BtnSendLocation.Visible = False
        BtnBulkSendLocation.Visible = False
        BtnBulkSendLocation_Number.Visible = False

        TxtNumber_Location.Text = ""
        TxtLongitude.Text = ""
        TxtLatitude.Text = ""
        TxtLocationName.Text = ""
        TxtLocationAddress.Text = ""
        TxtLocationURL.Text = ""

        TxtNumber_Location.Enabled = False
        TxtLongitude.Enabled = False
        TxtLatitude.Enabled = False
        TxtLocationName.Enabled = False
        TxtLocationAddress.Enabled = False
        TxtLocationURL.Enabled = False

        If ComLocation.Text = "Single Send" Then
            TxtNumber_Location.Enabled = True
            TxtLongitude.Enabled = True
            TxtLatitude.Enabled = True
            TxtLocationName.Enabled = True
            TxtLocationAddress.Enabled = True
            TxtLocationURL.Enabled = True
            BtnSendLocation.Visible = True
        ElseIf ComLocation.Text = "Bulk Send From File" Then
            BtnBulkSendLocation.Visible = True
        ElseIf ComLocation.Text = "Bulk Send Common Msg" Then
            TxtLongitude.Enabled = True
            TxtLatitude.Enabled = True
            TxtLocationName.Enabled = True
            TxtLocationAddress.Enabled = True
            TxtLocationURL.Enabled = True
            BtnBulkSendLocation_Number.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Only the newly selected tab's combo is reset, so other tabs keep their mode. If that combo
    ''' already shows "Single Send", setting the same text may not raise SelectedIndexChanged, and
    ''' the fields then keep whatever they held.
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl.SelectedIndexChanged
        If TabControl.SelectedTab Is TP_SendMessage Then
            ComSendText.Text = "Single Send"
        ElseIf TabControl.SelectedTab Is TP_SendFile Then
            ComSendFile.Text = "Single Send"
        ElseIf TabControl.SelectedTab Is TP_SendFileWithText Then
            ComSendFileWithText.Text = "Single Send"
        ElseIf TabControl.SelectedTab Is TP_Contact Then
            ComContact.Text = "Single Send"
        ElseIf TabControl.SelectedTab Is TP_Location Then
            ComLocation.Text = "Single Send"
        End If
    End Sub

    Private Sub BtnCopy_DeliveryReport_Click(sender As Object, e As EventArgs) Handles BtnCopy_DeliveryReport.Click
        ' GetClipboardContent copies only selected cells, so every cell is selected first. It
        ' returns Nothing when there is nothing to copy, such as an empty grid, which is the case
        ' reported here.
        DGV_DeliveryReport.SelectAll()
        Dim Content As DataObject = DGV_DeliveryReport.GetClipboardContent()
        If Content Is Nothing Then
            MsgBox("No Data Found...!!!")
        Else
            My.Computer.Clipboard.SetDataObject(Content)
        End If
    End Sub

    Private Sub BtnCopy_ReadInbox_Click(sender As Object, e As EventArgs) Handles BtnCopy_ReadInbox.Click
        ' Same select-all-then-copy step for the inbox grid.
        Dgv_Inbox.SelectAll()
        Dim Content As DataObject = Dgv_Inbox.GetClipboardContent()
        If Content Is Nothing Then
            MsgBox("No Data Found...!!!")
        Else
            My.Computer.Clipboard.SetDataObject(Content)
        End If
    End Sub

    Private Sub BtnImportFromContact_Click(sender As Object, e As EventArgs) Handles BtnImportFromContact.Click
        Try
            Dim sJSON As String = ClsNotificationApp_I.Get_ContactsList()
            Dim DtContacts As New DataTable
            ' The JSON goes through ConvertJsonToDataTable twice with different flags. The first
            ' call passes no row array, and the second passes Dr_Array, whose non-empty rows are
            ' then appended to DtContacts.
            ConvertJsonToDataTable(sJSON.Trim, DtContacts, Nothing, "", 0, True, True, "")
            Dim Dr_Array(0) As DataRow
            ConvertJsonToDataTable(sJSON.Trim, DtContacts, Dr_Array, "", 0, False, True, "")
            For I As Integer = 0 To Dr_Array.Length - 1
                If Dr_Array(I) IsNot Nothing Then
                    Dim newrow = DtContacts.NewRow
                    ' ItemArray copies values by position, so Dr_Array rows must have the same
                    ' column order as DtContacts.
                    newrow.ItemArray = Dr_Array(I).ItemArray
                    DtContacts.Rows.Add(newrow)
                End If
            Next
            ' A result with one column or none counts as no usable data. Leaving here still runs
            ' the Finally block, so the counter hides and the tag combos are rebuilt.
            If DtContacts.Columns.Count <= 1 Then
                Exit Sub
            End If
            LblBulkSend_Contact_Load_Counter.Visible = True
            Dim SNo As Integer = 0
            For Each dr As DataRow In DtContacts.Rows
                ' Each contact's Id becomes the MobileNo, with single quotes doubled so the Select
                ' filter stays valid. Ids already in the list are skipped and not counted, so
                ' adding 3 new of 5 contacts ends with the label at 3/5.
                If Dt_BulkSend.Select("MobileNo = '" & dr("Id").ToString.Replace("'", "''") & "' ").Length = 0 Then
                    Dim BulkRow = Dt_BulkSend.NewRow
                    BulkRow("Select") = True
                    BulkRow("MobileNo") = dr("Id").ToString
                    BulkRow("Name") = dr("Name").ToString
                    BulkRow("Status") = ""
                    Dt_BulkSend.Rows.Add(BulkRow)

                    SNo += 1
                    LblBulkSend_Contact_Load_Counter.Text = SNo & "/" & DtContacts.Rows.Count
                    ' DoEvents lets the counter repaint during the loop, but it also lets other UI
                    ' events run before the import ends.
                    Application.DoEvents()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            LblBulkSend_Contact_Load_Counter.Visible = False
            Call Fill_ComTAGForText()
        End Try
    End Sub

    Private Sub BtnImportGroups_Click(sender As Object, e As EventArgs) Handles BtnImportGroups.Click
        Try
            Dim sJSON As String = ClsNotificationApp_I.Get_GroupList()
            Dim DtGroups As New DataTable
            ConvertJsonToDataTable(sJSON.Trim, DtGroups, Nothing, "", 0, True, True, "")
            Dim Dr_Array(0) As DataRow
            ConvertJsonToDataTable(sJSON.Trim, DtGroups, Dr_Array, "", 0, False, True, "")
            For I As Integer = 0 To Dr_Array.Length - 1
                If Dr_Array(I) IsNot Nothing Then
                    Dim newrow = DtGroups.NewRow
                    newrow.ItemArray = Dr_Array(I).ItemArray
                    DtGroups.Rows.Add(newrow)
                End If
            Next
            If DtGroups.Columns.Count <= 1 Then
                Exit Sub
            End If
            ' Keeps distinct Id/Name pairs. The full table is stored in DGV_GroupList.Tag before
            ' DtGroups is replaced by the distinct copy.
            Dim DT_GROUP As DataTable = DtGroups.DefaultView.ToTable(True, Split("Id,Name", ","))
            Me.DGV_GroupList.Tag = DtGroups.Copy
            DtGroups = DT_GROUP.Copy
            DT_GROUP.Dispose()
            LblBulkSend_Contact_Load_Counter.Visible = True
            Dim SNo As Integer = 0
            For Each dr As DataRow In DtGroups.Rows
                ' Group Ids are written into the MobileNo column, so groups and contacts share one
                ' recipient list and one duplicate check.
                If Dt_BulkSend.Select("MobileNo = '" & dr("Id").ToString.Replace("'", "''") & "' ").Length = 0 Then
                    ' Blank Ids are not added, yet they still advance the counter, so the label
                    ' counts rows checked, not rows added.
                    If Not dr("Id").ToString = "" Then
                        Dim BulkRow = Dt_BulkSend.NewRow
                        BulkRow("Select") = True
                        BulkRow("MobileNo") = dr("Id").ToString
                        BulkRow("Name") = dr("Name").ToString
                        BulkRow("Status") = ""
                        Dt_BulkSend.Rows.Add(BulkRow)
                    End If
                    SNo += 1
                    LblBulkSend_Contact_Load_Counter.Text = SNo & "/" & DtGroups.Rows.Count
                    Application.DoEvents()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            LblBulkSend_Contact_Load_Counter.Visible = False
            Call Fill_ComTAGForText()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tag list from Dt_BulkSend's columns, leaving out MobileNo, Status and Select.
    ''' Each remaining column is upper-cased for both ID and Name, so Name and a file column C give
    ''' the tags NAME and C.
    ''' </summary>
    Private Sub Fill_ComTAGForText()
        Try
            Dim DT_Com As New DataTable
            DT_Com.Columns.Add("ID")
            DT_Com.Columns.Add("Name")
            For Each coL As DataColumn In Dt_BulkSend.Columns
                If UCase(coL.ColumnName) = "MOBILENO" Or UCase(coL.ColumnName) = "STATUS" Or UCase(coL.ColumnName) = "SELECT" Then
                ElseIf Not UCase(coL.ColumnName).Trim = "" Then
                    DT_Com.Rows.Add(Split(UCase(coL.ColumnName) & "," & UCase(coL.ColumnName), ","))
                End If
            Next
            ' Each combo gets its own copy of the table. Binding them all to one table would share
            ' a single currency position, and choosing an item in one combo would change the
            ' others.
            Me.ComDynamicText_Btn1.DataSource = DT_Com.Copy
            Me.ComDynamicText_Btn1.DisplayMember = "NAME"
            Me.ComDynamicText_Btn1.ValueMember = "ID"

            Me.ComDynamicText_Btn2.DataSource = DT_Com.Copy
            Me.ComDynamicText_Btn2.DisplayMember = "NAME"
            Me.ComDynamicText_Btn2.ValueMember = "ID"

            Me.ComDynamicText_Btn3.DataSource = DT_Com.Copy
            Me.ComDynamicText_Btn3.DisplayMember = "NAME"
            Me.ComDynamicText_Btn3.ValueMember = "ID"

            Me.ComDynamicText_CallNo.DataSource = DT_Com.Copy
            Me.ComDynamicText_CallNo.DisplayMember = "NAME"
            Me.ComDynamicText_CallNo.ValueMember = "ID"

            Me.ComDynamicText_CallText.DataSource = DT_Com.Copy
            Me.ComDynamicText_CallText.DisplayMember = "NAME"
            Me.ComDynamicText_CallText.ValueMember = "ID"

            Me.ComDynamicText_URL.DataSource = DT_Com.Copy
            Me.ComDynamicText_URL.DisplayMember = "NAME"
            Me.ComDynamicText_URL.ValueMember = "ID"

            Me.ComDynamicText_URLText.DataSource = DT_Com.Copy
            Me.ComDynamicText_URLText.DisplayMember = "NAME"
            Me.ComDynamicText_URLText.ValueMember = "ID"


            ' These two tags are added only after the button, call and URL combos are bound, so
            ' only ComTAGForText offers them. Unlike column tags, they keep their mixed case.
            DT_Com.Rows.Add(Split("DateTimeStamp,DateTimeStamp", ","))
            DT_Com.Rows.Add(Split("Random,Random", ","))


            Me.ComTAGForText.DataSource = DT_Com.Copy
            Me.ComTAGForText.DisplayMember = "NAME"
            Me.ComTAGForText.ValueMember = "ID"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnAddTagForText_Click(sender As Object, e As EventArgs) Handles BtnAddTagForText.Click
        Try
            ' Inserts <tag> at the caret using 1-based Mid: the first SelectionStart characters,
            ' then the tag, then the rest. With "Hi there", the caret at 3 and tag NAME, the text
            ' becomes "Hi <NAME>there". Any selected text is kept, not replaced.
            TxtBulkSend_Text.Text = Mid(TxtBulkSend_Text.Text, 1, TxtBulkSend_Text.SelectionStart) & "<" & ComTAGForText.Text & ">" & Mid(TxtBulkSend_Text.Text, TxtBulkSend_Text.SelectionStart + 1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnImportFromExcel_Click(sender As Object, e As EventArgs) Handles BtnImportFromExcel.Click
        Try
            Dim ofd As New OpenFileDialog
            ' Both .csv and .txt files are parsed as comma-delimited.
            ofd.Filter = "csv File|*.csv|" & "txt File|*.txt"
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim sno As Int32 = 0
                LblBulkSend_Contact_Load_Counter.Visible = True
                ' ColumnCode is reset for each line inside the loop.
                Dim ColumnCode As Int32 = Asc("A")
                Dim DR As DataRow
                Using TFP As New FileIO.TextFieldParser(ofd.FileName)
                    TFP.TextFieldType = FileIO.FieldType.Delimited
                    TFP.SetDelimiters(",")
                    Do While Not TFP.EndOfData
                        Try
                            Dim CurrentRow = TFP.ReadFields
                            ' ColumnCode maps field position to a letter. Field 1 (A) is MobileNo,
                            ' field 2 (B) is Name, and fields 3, 4, ... go to columns named C, D,
                            ' ... For example, "9199,Ann,X" gives MobileNo 9199, Name Ann and
                            ' column C = X.
                            ColumnCode = Asc("A")
                            DR = Dt_BulkSend.NewRow
                            For Each field In CurrentRow
                                If ColumnCode = Asc("A") Then

                                    ' The row is added as soon as the number is accepted, and
                                    ' later fields fill in the row already in the table. With
                                    ' ChkSkipRepeat checked, a number already listed exits the
                                    ' whole line, so that line's Name and extra fields are
                                    ' dropped. With it unchecked, repeats are added again.
                                    If Dt_BulkSend.Select("MobileNo = '" & field.Replace("'", "''") & "'").Length = 0 Or ChkSkipRepeat.Checked = False Then
                                        DR("Select") = True
                                        DR("MobileNo") = field
                                        DR("Name") = ""
                                        DR("Status") = ""
                                        Dt_BulkSend.Rows.Add(DR)
                                    Else
                                        Exit For
                                    End If
                                ElseIf ColumnCode = Asc("B") Then
                                    DR("Name") = field
                                Else

                                    ' A column is created the first time any line has that many
                                    ' fields. It stays in Dt_BulkSend for later imports, its <X>
                                    ' tag goes into ComBulkSend_FileColumn, and Fill_ComTAGForText
                                    ' later offers it as a tag. Lines with fewer fields leave
                                    ' those columns empty.
                                    If Not Dt_BulkSend.Columns.Contains(Chr(ColumnCode)) Then
                                        Dt_BulkSend.Columns.Add(Chr(ColumnCode))
                                        ComBulkSend_FileColumn.Items.Add("<" & Chr(ColumnCode) & ">")
                                    End If
                                    DR(Chr(ColumnCode)) = field

                                End If
                                ColumnCode += 1
                            Next
                            ' Counts every line read, including lines skipped as repeats, so the
                            ' label shows lines processed rather than recipients added.
                            sno += 1
                            LblBulkSend_Contact_Load_Counter.Text = sno
                            Application.DoEvents()
                        Catch exi As FileIO.MalformedLineException
                            ' A malformed line is reported and skipped, and parsing goes on with
                            ' the next line instead of ending the import.
                            MsgBox("Line " & exi.Message & "is not valid and will be skipped.")
                        End Try
                    Loop

                End Using


            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            LblBulkSend_Contact_Load_Counter.Visible = False
            ' Runs even when the dialog is cancelled or the import fails, so the tag combos always
            ' match Dt_BulkSend's current columns.
            Call Fill_ComTAGForText()
        End Try
    End Sub

End Class
