' Runs the bulk-send part of a WhatsApp sending form. It keeps a table of named lists, keeps the
' recipient and attachment tables, and shows or hides panels and button inputs to suit the chosen
' message type and sub-type. It imports the members of picked groups from the notification service
' into the recipient table. It also reads the service's queue count and webhook and can change
' them, picking values out of the comma and colon separated text the service returns. The handlers
' share the form-level tables Dt_BulkSend, Dt_BulkSend_List and Dt_BulkSend_Files and the
' ApiResult field.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net.Mail
Imports notificationDll

Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    Private Sub BtnBulk_List_Add_Click(sender As Object, e As EventArgs) Handles BtnBulk_List_Add.Click
        Try

            ' An empty name adds nothing, but the group may be blank.
            If TxtBulk_List_Name.Text = "" Then
                Exit Sub
            End If
            ' The Group and Name pair must be unique, and a duplicate pair is ignored without a
            ' message. Single quotes are doubled so that a name such as O'Neil does not break the
            ' Select filter expression.
            If Dt_BulkSend_List.Select("Group = '" & TxtBulk_List_Group.Text.Replace("'", "''") & "' And Name = '" & TxtBulk_List_Name.Text.Replace("'", "''") & "'").Length = 0 Then
                Dim dr As DataRow = Dt_BulkSend_List.NewRow
                dr("Group") = TxtBulk_List_Group.Text
                dr("Name") = TxtBulk_List_Name.Text
                dr("Description") = TxtBulk_List_Description.Text
                Dt_BulkSend_List.Rows.Add(dr)
                ' Only the name and description are cleared and the group is kept, so several
                ' names can be typed into one group in a row.
                TxtBulk_List_Name.Text = ""
                TxtBulk_List_Description.Text = ""
                TxtBulk_List_Name.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ChkBulkSend_CheckAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBulkSend_CheckAll.CheckedChanged
        ' Loops over the table rows rather than the view, so rows hidden by the search filter are
        ' ticked or unticked as well.
        For Each ROW As DataRow In Dt_BulkSend.Rows
            ROW("Select") = ChkBulkSend_CheckAll.Checked
        Next
    End Sub
    Private Sub BtnBulkSend_Clear_Click(sender As Object, e As EventArgs) Handles BtnBulkSend_Clear.Click
        Try
            TxtBulkSend_Text.Text = ""
            ' Both tables keep their columns, and only their rows are removed; any error is
            ' ignored.
            Dt_BulkSend.Rows.Clear()
            Dt_BulkSend_Files.Clear()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub DGV_BulkSend_File_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_BulkSend_File.CellContentClick
        Try
            ' The column name is compared in upper case, so a column named Delete or delete
            ' matches. An exception, such as one from a header click that carries row index -1, is
            ' ignored.
            If DGV_BulkSend_File.Columns(e.ColumnIndex).Name.ToUpper = "DELETE" Then
                Me.DGV_BulkSend_File.Rows.Remove(DGV_BulkSend_File.Rows(e.RowIndex))
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DGV_BulkSend_List_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_BulkSend_List.CellContentClick
        Try
            If DGV_BulkSend_List.Columns(e.ColumnIndex).Name.ToUpper = "DELETE" Then
                Me.DGV_BulkSend_List.Rows.Remove(DGV_BulkSend_List.Rows(e.RowIndex))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves four radio buttons, so it runs for both the unchecked and the checked
    ''' button on each switch. It first resets a baseline, then applies the rules for Normal versus
    ''' the other types, then the rules for List and Location. The result depends only on which
    ''' button ends up checked.
    ''' </summary>
    Private Sub RbMessageType_CheckedChanged(sender As Object, e As EventArgs) Handles RbQuickReply.CheckedChanged, RB_Normal.CheckedChanged, RbList.CheckedChanged, RbLocation.CheckedChanged
        PnFiles.Visible = True
        PnHeader.Visible = False
        PnFooter.Visible = False
        BtnBulkSend_File_Add.Visible = True
        ' Normal hides the quick-reply and sub-type panels, and every other type shows them
        ' together with the footer.
        If RB_Normal.Checked Then
            PnQuickReply.Visible = False
            PnSubType.Visible = False
        Else
            PnQuickReply.Visible = True
            PnSubType.Visible = True
            PnFooter.Visible = True
        End If
        PnList.Visible = RbList.Checked
        PnLocation.Visible = RbLocation.Checked
        ' List messages carry no call or URL details and no manual files, so those fields are
        ' cleared and hidden.
        If RbList.Checked Then
            PnCallDetails.Visible = False
            PnURLDetails.Visible = False
            TxtCallNo.Text = ""
            TxtCallText.Text = ""
            TxtURL.Text = ""
            TxtURLText.Text = ""


            BtnBulkSend_File_Add.Visible = False
        Else
            PnCallDetails.Visible = True
            PnURLDetails.Visible = True
            BtnBulkSend_File_Add.Visible = True
        End If

        ' Location overrides the earlier steps and hides the files panel whatever else was set.
        If RbLocation.Checked Then
            PnFiles.Visible = False
            BtnBulkSend_File_Add.Visible = False
        End If
        ' Re-applies the sub-type rules, which clear the button, call and URL text and may show or
        ' hide the call and URL panels set just above.
        RbSubType_CheckedChanged(Nothing, Nothing)
        PnQuickReplyButton.Visible = True

        ' Runs after the sub-type call so that List has the last word. Setting
        ' RbQuickReply_OnlyButton raises RbSubType_CheckedChanged again if its state changes. For
        ' example, switching to List while Call To Action is chosen enables all three buttons and
        ' hides the call and URL panels.
        If RbList.Checked Then
            PnSubType.Visible = False
            RbQuickReply_OnlyButton.Checked = True
            PnQuickReplyButton.Visible = False
            PnFiles.Visible = False
            PnHeader.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Every change clears all button, call and URL text. Call To Action allows only the first
    ''' button plus the call and URL details, while Quick Reply enables three buttons and hides
    ''' those details. If neither is checked, only the clearing happens.
    ''' </summary>
    Private Sub RbSubType_CheckedChanged(sender As Object, e As EventArgs) Handles RbCallToAction.CheckedChanged, RbQuickReply_OnlyButton.CheckedChanged
        TxtButton1.Text = ""
        TxtButton2.Text = ""
        TxtButton3.Text = ""
        TxtCallNo.Text = ""
        TxtCallText.Text = ""
        TxtURL.Text = ""
        TxtURLText.Text = ""
        If RbCallToAction.Checked Then
            TxtButton1.Enabled = True
            ComDynamicText_Btn1.Enabled = True
            ChkDynamicText_Btn1.Enabled = True
            TxtButton2.Enabled = False
            ComDynamicText_Btn2.Enabled = False
            ChkDynamicText_Btn2.Enabled = False
            TxtButton3.Enabled = False
            ComDynamicText_Btn3.Enabled = False
            ChkDynamicText_Btn3.Enabled = False

            PnCallDetails.Visible = True
            PnURLDetails.Visible = True
        ElseIf RbQuickReply_OnlyButton.Checked Then
            TxtButton1.Enabled = True
            ComDynamicText_Btn1.Enabled = True
            ChkDynamicText_Btn1.Enabled = True
            TxtButton2.Enabled = True
            ComDynamicText_Btn2.Enabled = True
            ChkDynamicText_Btn2.Enabled = True
            TxtButton3.Enabled = True
            ComDynamicText_Btn3.Enabled = True
            ChkDynamicText_Btn3.Enabled = True

            PnCallDetails.Visible = False
            PnURLDetails.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Swaps the manual file button for a column picker. RbMessageType_CheckedChanged sets
    ''' BtnBulkSend_File_Add.Visible without looking at this box.
    ''' </summary>
    Private Sub ChkDynamicFiles_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicFiles.CheckedChanged
        If ChkDynamicFiles.Checked Then
            ComBulkSend_FileColumn.Visible = True
            BtnBulkSend_FileColumn_Add.Visible = True
            BtnBulkSend_File_Add.Visible = False
        Else
            ComBulkSend_FileColumn.Visible = False
            BtnBulkSend_FileColumn_Add.Visible = False
            BtnBulkSend_File_Add.Visible = True
        End If
    End Sub
    Private Sub BtnImportGroupContacts_Click(sender As Object, e As EventArgs) Handles BtnImportGroupContacts.Click
        Try
            Dim Json As String = ClsNotificationApp_I.Get_GroupList()
            Dim DtGroup As New DataTable
            ' The first call passes no row array and True, and the second passes the Groups array
            ' and False. The loop then copies every non-empty row left in Groups into DtGroup.
            ConvertJsonToDataTable(Json.Trim, DtGroup, Nothing, "", 0, True, False, "")

            Dim Groups(0) As DataRow
            ConvertJsonToDataTable(Json.Trim, DtGroup, Groups, "", 0, False, False, "")
            For co As Integer = 0 To Groups.Length - 1
                If Groups(co) IsNot Nothing Then
                    Dim newr As DataRow = DtGroup.NewRow
                    newr.ItemArray = Groups(co).ItemArray
                    DtGroup.Rows.Add(newr)
                    ' Progress is 100 * co / Groups.Length. With four rows it shows 0, 25, 50 and
                    ' 75, never reaching 100. DoEvents lets the bar repaint during the loop.
                    Me.PGGroupList.Value = (100 * co / Groups.Length)
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
            Dim DtGroupDt As New DataTable
            ' The picker is shown only when DtGroup has more than one column; otherwise the
            ' handler does nothing visible.
            If DtGroup.Columns.Count > 1 Then
                ' Distinct Id and Name pairs let each group appear once in the picker, although
                ' DtGroup is later searched by Id for its many member rows.
                DtGroupDt = DtGroup.DefaultView.ToTable(True, Split("Id,Name", ","))
                Dim Frm As New FrmSelect
                DtGroupDt.Columns.Add("Tik", GetType(Boolean))
                For Each CRow As DataRow In DtGroupDt.Rows
                    CRow("Tik") = False
                Next
                Frm.DGV_GroupList.DataSource = DtGroupDt
                Frm.SearchColumnName = "ID"
                Frm.SearchColumnName = "Name"
                Frm.DGV_GroupList.DataSource = DtGroupDt
                Frm.DGV_GroupList.ReadOnly = False
                Frm.DGV_GroupList.MultiSelect = False
                Frm.DGV_GroupList.SelectionMode = DataGridViewSelectionMode.CellSelect
                Frm.DGV_GroupList.Columns("Tik").DisplayIndex = 0
                ' Every column is made read-only except Tik, so the user can only tick groups.
                For Each Col As DataGridViewColumn In Frm.DGV_GroupList.Columns
                    Col.ReadOnly = True
                Next
                Frm.DGV_GroupList.Columns("Tik").ReadOnly = False
                Frm.Text = "Please Select Group"
                Frm.Width = 500
                Frm.ShowDialog()
                If Frm.isOKPressed Then
                    LblBulkSend_Contact_Load_Counter.Visible = True
                    LblBulkSend_Contact_Load_Counter.Text = "Loading ..."
                    ' Concatenating True yields the filter text "Tik = True".
                    Dim Ticked As DataRow() = DtGroupDt.Select("Tik = " & True & " ")
                    For Each Group As DataRow In Ticked
                        Dim Members As DataRow() = DtGroup.Select("Id = '" & Group("ID").ToString() & "' ")
                        For Each Member As DataRow In Members
                            ' Numbers are taken from the member column named Unknown and checked
                            ' against MobileNo. A number found in several ticked groups, or
                            ' already listed, is added only once.
                            If Dt_BulkSend.Select("MobileNo = '" & Member("Unknown").ToString() & "' ").Length = 0 Then
                                'Add
                                Dim dr As DataRow = Dt_BulkSend.NewRow
                                dr("Select") = True
                                dr("MobileNo") = Member("Unknown").ToString()
                                dr("Name") = ""
                                dr("Status") = ""
                                Dt_BulkSend.Rows.Add(dr)
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on OK, cancel and error alike, hiding the counter and refreshing the tag list
            ' from the current recipients.
            LblBulkSend_Contact_Load_Counter.Visible = False
            Fill_ComTAGForText()
        End Try
    End Sub
    Private Sub TxtGroupSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtGroupSearch.TextChanged
        Try
            ' Matches the text anywhere in ID or Name, with quotes doubled. A pattern the filter
            ' rejects raises an error, which is ignored, and the previous filter stays.
            DtGroupListDt.DefaultView.RowFilter = "ID Like '*" & Me.TxtGroupSearch.Text.Replace("'", "''") & "*'" & " or " & "Name Like '*" & Me.TxtGroupSearch.Text.Replace("'", "''") & "*'"
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BtnGetQueueCount_Click(sender As Object, e As EventArgs) Handles BtnGetQueueCount.Click
        Try
            LblQueueCount.Text = "Queue Count: "
            BtnCancelQueue.Visible = False
            ' The count is read from the third comma part in key:value form. For example,
            ' "status:success,message:ok,data:5" gives "data:5" and so 5. A reply with fewer than
            ' three parts raises an exception, which sets the label to Error. Val turns
            ' non-numeric text into 0.
            ApiResult = ClsNotificationApp_I.QueueCount()
            Dim QueueCount As Integer = 0
            If Split(ApiResult, ",").Length > 0 Then
                If Split(Split(ApiResult, ",")(2), ":").Length > 1 Then
                    If Split(Split(ApiResult, ",")(2), ":")(0).ToUpper = "DATA" Then
                        QueueCount = Val(Split(Split(ApiResult, ",")(2), ":")(1))
                        LblQueueCount.Text = "Queue Count: " & QueueCount.ToString
                        If QueueCount > 0 Then BtnCancelQueue.Visible = True
                    End If
                End If
            End If
        Catch ex As Exception
            LblQueueCount.Text = "Queue Count: Error"
        End Try
    End Sub

    Private Sub BtnCancelQueue_Click(sender As Object, e As EventArgs) Handles BtnCancelQueue.Click
        If MsgBox("Want To Cancel All Queue ?", vbQuestion + vbYesNo, "Cancel Queue") = vbYes Then
            Try
                ApiResult = ClsNotificationApp_I.FailQueue
                ' Success is found by a case-insensitive search for "status:success" anywhere in
                ' the reply.
                If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                    MsgBox("Queue Cancelled.", vbInformation, "Cancel Queue")
                    BtnCancelQueue.Visible = False
                Else
                    MsgBox("Fail !!!" & vbNewLine & "Result: " & ApiResult, vbCritical, "Cancel Queue")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    Private Sub BtnLoadWebhookURL_Click(sender As Object, e As EventArgs) Handles BtnLoadWebhookURL.Click
        Try
            ApiResult = ClsNotificationApp_I.Get_Webhook
            If Split(ApiResult, ",").Length > 0 Then
                ' The URL comes from the second comma part when its key is message. The split is
                ' limited to two pieces so that colons inside the URL, such as the one after the
                ' scheme, stay in the value.
                If Split(Split(ApiResult, ",")(1), ":").Length > 1 Then
                    If Split(Split(ApiResult, ",")(1), ":")(0).ToUpper = "MESSAGE" Then
                        TxtWebhookURL.Text = Split(Split(ApiResult, ",")(1), ":", 2)(1)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub BtnUpdateWebhookURL_Click(sender As Object, e As EventArgs) Handles BtnUpdateWebhookURL.Click
        Try
            If TxtWebhookURL.Text = "" Then
                MsgBox("Enter Webhook URL.")
                TxtWebhookURL.Focus()
                Exit Sub
            End If
            ' Nothing is sent unless the field is filled and the user confirms.
            If MsgBox("Are You Sure To Update Webhook ?", vbYesNo, "Update Webhook") = vbNo Then
                Exit Sub
            End If
            ApiResult = ClsNotificationApp_I.Set_Webhook(TxtWebhookURL.Text)
            If Split(ApiResult, ",").Length > 0 Then
                ' The update counts as done only when the second comma part has the key message;
                ' otherwise no message is shown.
                If Split(Split(ApiResult, ",")(1), ":").Length > 1 Then
                    If Split(Split(ApiResult, ",")(1), ":")(0).ToUpper = "MESSAGE" Then
                        MsgBox("Webhook URL Updated.")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ChkDynamicText_Btn1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_Btn1.CheckedChanged
        ' Ticking shows the combo for picking dynamic text, and unticking clears the typed button
        ' text; the other button, call and URL boxes follow the same pattern.
        ComDynamicText_Btn1.Visible = ChkDynamicText_Btn1.Checked
        If ChkDynamicText_Btn1.Checked = False Then TxtButton1.Text = ""
    End Sub

    Private Sub ChkDynamicText_Btn2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_Btn2.CheckedChanged
        ComDynamicText_Btn2.Visible = ChkDynamicText_Btn2.Checked
        If ChkDynamicText_Btn2.Checked = False Then TxtButton2.Text = ""
    End Sub

    Private Sub ChkDynamicText_Btn3_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_Btn3.CheckedChanged
        ComDynamicText_Btn3.Visible = ChkDynamicText_Btn3.Checked
        If ChkDynamicText_Btn3.Checked = False Then TxtButton3.Text = ""
    End Sub

    Private Sub ChkDynamicText_CallNo_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_CallNo.CheckedChanged
        ComDynamicText_CallNo.Visible = ChkDynamicText_CallNo.Checked
        If ChkDynamicText_CallNo.Checked = False Then TxtCallNo.Text = ""
    End Sub

    Private Sub ChkDynamicText_CallText_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_CallText.CheckedChanged
        ComDynamicText_CallText.Visible = ChkDynamicText_CallText.Checked
        If ChkDynamicText_CallText.Checked = False Then TxtCallText.Text = ""
    End Sub


    Private Sub ChkDynamicText_URL_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_URL.CheckedChanged
        ComDynamicText_URL.Visible = ChkDynamicText_URL.Checked
        If ChkDynamicText_URL.Checked = False Then TxtURL.Text = ""
    End Sub

    Private Sub ChkDynamicText_URLText_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDynamicText_URLText.CheckedChanged
        ComDynamicText_URLText.Visible = ChkDynamicText_URLText.Checked
        If ChkDynamicText_URLText.Checked = False Then TxtURLText.Text = ""
    End Sub

    Private Sub TxtBulk_Search_TextChanged(sender As Object, e As EventArgs) Handles TxtBulk_Search.TextChanged
        Try
            ' Filters only when the table has rows and the search text is not empty. Any filter
            ' error resets the view so that all rows show again.
            If Dt_BulkSend.Rows.Count > 0 And TxtBulk_Search.Text <> "" Then
                Dt_BulkSend.DefaultView.RowFilter = " Name like '*" & TxtBulk_Search.Text.Replace("'", "''") & "*' or MobileNO like '*" & TxtBulk_Search.Text.Replace("'", "''") & "*' "
            Else
                Dt_BulkSend.DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            Dt_BulkSend.DefaultView.RowFilter = ""
        End Try
    End Sub
End Class
