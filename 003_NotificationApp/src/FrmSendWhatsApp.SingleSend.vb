' Sends a text message, an image, a PDF, a file, a file with text, or an Excel file from separate
' sections of the form, each with its own button handler. Each handler checks its inputs in a
' fixed order, shows a progress bar and starts a BackgroundWorker. It then pumps messages on the
' UI thread until the send is done. The text, file and file-with-text handlers hand the worker a
' one-element reply array and wait on IsBusy, while the image, PDF and Excel handlers reset the
' shared ApiResult and BGProcessCompleted fields and wait for the flag. Every handler judges
' success by finding "status:success" in ApiResult.
Imports System.Math
Imports System.IO

Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

#Region "Send Text"
    ''' <summary>
    ''' Checks the number, then its length, then the message, and stops at the first failure with
    ''' focus on the field at fault, so the worker starts only when all three pass.
    ''' </summary>
    Private Sub BtnSendText_Click(sender As Object, e As EventArgs) Handles BtnSendText.Click
        Try
            If TxtNumber.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send Text")
                TxtNumber.Focus()
                Exit Sub
            End If

            ' Len counts every character, spaces and signs included, so "98765 4321" passes with
            ' 10 characters and "987654321" fails with 9. This handler needs 10 characters,
            ' whereas the other handlers need 11.
            If Len(TxtNumber.Text) < 10 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send Text")
                TxtNumber.Focus()
                Exit Sub
            End If

            If TxtText.Text = "" Then
                MsgBox("Please Enter Message.", MsgBoxStyle.Critical, "Send Text")
                TxtText.Focus()
                Exit Sub
            End If

            ' The bar is made visible before the worker starts, so the DoEvents loop below can
            ' paint it for the whole wait.
            PGText.Visible = True
            ' Each send hands its worker a reply slot of its own and waits for that worker alone,
            ' so a send started on another tab during the wait below neither ends this wait nor
            ' replaces this reply. The slot stays Nothing if the worker fails.
            Dim Reply(0) As String
            BGText.RunWorkerAsync(Reply)
            ' Busy-waits on the UI thread, pumping messages with Application.DoEvents so the
            ' progress bar repaints and the form stays responsive. The loop ends when the worker
            ' has finished, whether its work returned or threw.
            Do
                Application.DoEvents()
            Loop While BGText.IsBusy
            ApiResult = Reply(0)
            PGText.Visible = False

            ' InStr with CompareMethod.Text ignores case and returns the 1-based position of the
            ' match, or 0 when it is absent, so "Status:Success" also counts as success. A Nothing
            ' reply is treated as an empty string, which gives 0 and takes the failure branch.
            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("Message Sent.", MsgBoxStyle.Information, "Send Message")
                TxtNumber.Text = ""
                TxtText.Text = ""
                TxtNumber.Focus()
            Else
                ' The raw reply is shown after "Result: ". When the reply slot stayed Nothing,
                ' that part is empty.
                MsgBox("Message Sending Fail." & vbCrLf & "Result: " & ApiResult, MsgBoxStyle.Critical, "Send Message")
            End If

        Catch ex As Exception
            ' This also catches the InvalidOperationException that RunWorkerAsync raises when the
            ' same worker is still busy from an earlier send.
            MsgBox(ex.Message)
        Finally
            ' Finally runs on every Exit Sub as well as after errors, so the bar is hidden on
            ' every path out of the handler.
            PGText.Visible = False
        End Try
    End Sub

#End Region

#Region "Send Image"

    Private Sub BtnSendImage_Click(sender As Object, e As EventArgs) Handles BtnSendImage.Click
        Try
            If TxtNumber_Image.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send Image")
                TxtNumber_Image.Focus()
                Exit Sub
            End If

            ' Image, PDF, file and Excel numbers must have at least 11 characters, so a
            ' 10-character entry is rejected here.
            If Len(TxtNumber_Image.Text) < 11 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send Image")
                TxtNumber_Image.Focus()
                Exit Sub
            End If

            If TxtFile_Image.Text = "" Then
                MsgBox("Please Select Image.", MsgBoxStyle.Critical, "Send Image")
                TxtFile_Image.Focus()
                Exit Sub
            End If

            ' File.Exists returns False instead of throwing for a missing path, a folder path or a
            ' malformed path, so all three cases end at this message.
            If File.Exists(TxtFile_Image.Text) = False Then
                MsgBox("File Not Found.", MsgBoxStyle.Critical, "Sent Image")
                TxtFile_Image.Focus()
                Exit Sub
            End If

            PGImage.Visible = True
            ' Clearing the shared result first keeps a success reply left over from an earlier
            ' send from being read as this send's outcome.
            ApiResult = ""
            ' The flag is reset before the worker starts, so a True left over from a previous send
            ' cannot end the wait below at once.
            BGProcessCompleted = False
            BGImage.RunWorkerAsync()
            ' Unlike the IsBusy wait, this loop ends only when BGProcessCompleted turns True. It
            ' reads the same shared field that the PDF and Excel sends use.
            Do
                Application.DoEvents()
            Loop Until BGProcessCompleted
            PGImage.Visible = False

            ' Only success gets a message and clears the number and path fields. Any other result
            ' leaves the inputs in place for another try.
            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("Image Sent.", MsgBoxStyle.Information, "Send Image")
                TxtNumber_Image.Text = ""
                TxtFile_Image.Text = ""
                TxtNumber_Image.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGImage.Visible = False
        End Try
    End Sub


#End Region

#Region "Send PDF"

    Private Sub BtnSendPDF_Click(sender As Object, e As EventArgs) Handles BtnSendPDF.Click
        Try
            If TxtNumber_PDF.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send PDF")
                TxtNumber_PDF.Focus()
                Exit Sub
            End If

            If Len(TxtNumber_PDF.Text) < 11 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send PDF")
                TxtNumber_PDF.Focus()
                Exit Sub
            End If

            If TxtFile_PDF.Text = "" Then
                MsgBox("Please Select PDF.", MsgBoxStyle.Critical, "Send PDF")
                TxtFile_PDF.Focus()
                Exit Sub
            End If

            If File.Exists(TxtFile_PDF.Text) = False Then
                MsgBox("File Not Found.", MsgBoxStyle.Critical, "Sent PDF")
                TxtFile_PDF.Focus()
                Exit Sub
            End If

            PGPDF.Visible = True
            ApiResult = ""
            BGProcessCompleted = False
            ' This uses the same shared-flag handshake as the image send, with ApiResult and
            ' BGProcessCompleted reset on the lines just above.
            BGPDF.RunWorkerAsync()
            Do
                Application.DoEvents()
            Loop Until BGProcessCompleted
            PGPDF.Visible = False

            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("PDF File Sent.", MsgBoxStyle.Information, "Send PDF")
                TxtNumber_PDF.Text = ""
                TxtFile_PDF.Text = ""
                TxtNumber_PDF.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGPDF.Visible = False
        End Try
    End Sub

#End Region

#Region "Send File"

    Private Sub BtnSendFILE_Click(sender As Object, e As EventArgs) Handles BtnSendFILE.Click
        Try
            If TxtNumber_FILE.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send FILE")
                TxtNumber_FILE.Focus()
                Exit Sub
            End If

            If Len(TxtNumber_FILE.Text) < 11 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send FILE")
                TxtNumber_FILE.Focus()
                Exit Sub
            End If

            If TxtFile_FILE.Text = "" Then
                MsgBox("Please Select FILE.", MsgBoxStyle.Critical, "Send FILE")
                TxtFile_FILE.Focus()
                Exit Sub
            End If

            If File.Exists(TxtFile_FILE.Text) = False Then
                MsgBox("File Not Found.", MsgBoxStyle.Critical, "Sent FILE")
                TxtFile_FILE.Focus()
                Exit Sub
            End If

            PGFILE.Visible = True
            ' This uses the per-send reply slot and IsBusy wait, as the text send does, so this
            ' result is not shared with the flag-based sends.
            Dim Reply(0) As String
            BGFILE.RunWorkerAsync(Reply)
            Do
                Application.DoEvents()
            Loop While BGFILE.IsBusy
            ApiResult = Reply(0)
            PGFILE.Visible = False

            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("File Sent.", MsgBoxStyle.Information, "Send FILE")
                TxtNumber_FILE.Text = ""
                TxtFile_FILE.Text = ""
                TxtNumber_FILE.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGFILE.Visible = False
        End Try
    End Sub

#End Region

#Region "Send File (Text](PDF,)"
    Private Sub BtnSendFILEText_Click(sender As Object, e As EventArgs) Handles BtnSendFILEText.Click
        Try
            If TxtNumber_FILEText.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send FILE")
                TxtNumber_FILEText.Focus()
                Exit Sub
            End If

            If Len(TxtNumber_FILEText.Text) < 11 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send FILE")
                TxtNumber_FILEText.Focus()
                Exit Sub
            End If

            If TxtFile_FILEText.Text = "" Then
                MsgBox("Please Select FILE.", MsgBoxStyle.Critical, "Send FILE")
                TxtFile_FILEText.Focus()
                Exit Sub
            End If

            If File.Exists(TxtFile_FILEText.Text) = False Then
                MsgBox("File Not Found.", MsgBoxStyle.Critical, "Sent FILE")
                TxtFile_FILEText.Focus()
                Exit Sub
            End If

            PGFileText.Visible = True
            Dim Reply(0) As String
            BGFileText.RunWorkerAsync(Reply)
            Do
                Application.DoEvents()
            Loop While BGFileText.IsBusy
            ' The worker's reply is copied into the shared ApiResult only after IsBusy turns
            ' False, so the check below sees this send's outcome.
            ApiResult = Reply(0)
            PGFileText.Visible = False

            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("File Sent.", MsgBoxStyle.Information, "Send FILE")
                TxtNumber_FILEText.Text = ""
                TxtFile_FILEText.Text = ""
                ' On success, the text that goes with the file is cleared along with the number
                ' and path.
                TxtFileText.Text = ""
                TxtNumber_FILEText.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            PGFileText.Visible = False
        End Try
    End Sub

#End Region

#Region "Send Excel"

    Private Sub BtnSendExcel_Click(sender As Object, e As EventArgs) Handles BtnSendExcel.Click
        Try
            If TxtNumber_Excel.Text = "" Then
                MsgBox("Please Enter Number.", MsgBoxStyle.Critical, "Send Excel")
                TxtNumber_Excel.Focus()
                Exit Sub
            End If

            If Len(TxtNumber_Excel.Text) < 11 Then
                MsgBox("Invalid Number.", MsgBoxStyle.Critical, "Send Exce")
                TxtNumber_Excel.Focus()
                Exit Sub
            End If

            If TxtFile_Excel.Text = "" Then
                MsgBox("Please Select Excel.", MsgBoxStyle.Critical, "Send Excel")
                TxtFile_Excel.Focus()
                Exit Sub
            End If

            If File.Exists(TxtFile_Excel.Text) = False Then
                MsgBox("File Not Found.", MsgBoxStyle.Critical, "Sent Excel")
                TxtFile_Excel.Focus()
                Exit Sub
            End If

            PGExcel.Visible = True
            ApiResult = ""
            BGProcessCompleted = False
            ' This uses the same shared-flag handshake as the image and PDF sends, with both
            ' fields reset just before the worker starts.
            BGExcel.RunWorkerAsync()
            Do
                Application.DoEvents()
            Loop Until BGProcessCompleted
            PGExcel.Visible = False

            If InStr(ApiResult, "status:success", CompareMethod.Text) > 0 Then
                MsgBox("Excel File Sent.", MsgBoxStyle.Information, "Send Excel")
                TxtNumber_Excel.Text = ""
                TxtFile_Excel.Text = ""
                TxtNumber_Excel.Focus()
            End If

        Catch ex As Exception
            ' Unlike the other handlers, this one prefixes the exception text with "Error: ".
            MsgBox("Error: " & ex.Message)
        Finally
            PGExcel.Visible = False
        End Try
    End Sub

#End Region


End Class
