' Holds the form's FTP settings, logging and bulk-send state fields, builds its controls on
' construction, and releases its component container before the base form is disposed.
Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    Private ShowTabList As String = ""
    'FTP Folder
    Private m_FtpURL As String = "ftp://files.example"
    Private m_FtpUserName As String = "userdata@files.example"
    Private m_FtpPassword As String = "YOUR_FTP_PASSWORD"
    Private m_FtpFolderPath As String = "http://files.example/userdata"

    Private m_IsConfigurationFileFound As Boolean = False
    Private m_WriteLogFile As Boolean = False
    Private m_BulkSendGapInSecond As Decimal = 1

    ''' <summary>
    ''' All three bulk-send tables start empty, with no columns, when the form is created.
    ''' </summary>
    Private Dt_BulkSend As New DataTable
    Private Dt_BulkSend_Files As New DataTable
    Private Dt_BulkSend_List As New DataTable
    Private Tm_Skip_Tik As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not when called from a
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
