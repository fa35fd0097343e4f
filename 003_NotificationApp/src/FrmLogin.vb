Public Class FrmLogin
    Private ReadOnly SourceObjectFile As String = Application.StartupPath & "\SourceObject.dll"

    ''' <summary>
    ''' The instance id signed in with is remembered as the first line of SourceObject.dll, which
    ''' BtnMenu_Logout rewrites with a blank first line. While that line holds an id, the sign-in
    ''' runs with it without asking.
    ''' </summary>
    Private Sub FrmLogin_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If IO.File.Exists(SourceObjectFile) Then
            Dim SourceFileText() As String = IO.File.ReadAllLines(SourceObjectFile)
            If SourceFileText.Length > 0 AndAlso SourceFileText(0).Trim <> "" Then
                TxtInstanceID.Text = SourceFileText(0).Trim
                BtnLogin.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The id is checked with the service's balance: only an account whose Status is Active
    ''' signs in. Closing the window without signing in leaves ClsNotificationApp_I Nothing, and
    ''' Module1 then ends the program.
    ''' </summary>
    Private Sub BtnLogin_Click(sender As Object, e As EventArgs) Handles BtnLogin.Click
        Try
            If TxtInstanceID.Text.Trim = "" Then
                MsgBox("Please Enter Instance ID.", MsgBoxStyle.Critical, "Login")
                TxtInstanceID.Focus()
                Exit Sub
            End If
            Dim ClsNotificationApp_Login As New notificationDll.ClsNotificationApp(TxtInstanceID.Text.Trim)
            Dim Result As String = ClsNotificationApp_Login.CheckBalance()
            Dim DT As New DataTable
            ConvertJsonToDataTable(Result, DT, , , , True)
            Dim Rows() As DataRow = New DataRow(0) {}
            ConvertJsonToDataTable(Result, DT, Rows, , , False)
            Dim Row As DataRow = Rows.LastOrDefault(Function(R) R IsNot Nothing)
            If Row Is Nothing OrElse Not DT.Columns.Contains("Status") OrElse Row("Status").ToString.ToUpper.Trim <> "ACTIVE" Then
                MsgBox("Login Fail." & vbCrLf & "Result: " & Result, MsgBoxStyle.Critical, "Login")
                Exit Sub
            End If

            ClsNotificationApp_I = ClsNotificationApp_Login
            IsInboxAvailable = DT.Columns.Contains("Inbox") AndAlso Row("Inbox").ToString.ToUpper = "TRUE"

            Dim SourceFileText() As String = {""}
            If IO.File.Exists(SourceObjectFile) Then
                SourceFileText = IO.File.ReadAllLines(SourceObjectFile)
            End If
            If SourceFileText.Length = 0 Then SourceFileText = {""}
            SourceFileText(0) = TxtInstanceID.Text.Trim
            IO.File.WriteAllLines(SourceObjectFile, SourceFileText)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
