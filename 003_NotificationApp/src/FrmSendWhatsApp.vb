' Partial, designer-attributed form class that only declares its controls as fields and keeps
' three private values for use by the rest of the class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSendWhatsApp
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable anywhere in the assembly, and WithEvents lets Handles
    ''' clauses elsewhere in the partial class bind to its events.
    ''' </summary>
    Friend WithEvents BtnLoadWebhookURL As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblGetBalance As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LblBalanceCount As System.Windows.Forms.Label
    Friend WithEvents BtnLoadBalance As System.Windows.Forms.Button
    Friend WithEvents BtnAddTagForText As System.Windows.Forms.Button
    Friend WithEvents ComTAGForText As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each ComDynamicText_ combo box has a ChkDynamicText_ check box with the same suffix
    ''' (Btn1–Btn3, URLText, URL, CallText, CallNo), so a change to one slot usually means touching
    ''' both.
    ''' </summary>
    Friend WithEvents ComDynamicText_Btn1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComDynamicText_Btn3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComDynamicText_Btn2 As System.Windows.Forms.ComboBox
    Friend WithEvents ChkDynamicText_Btn1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDynamicText_Btn3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDynamicText_Btn2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDynamicText_URLText As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDynamicText_URL As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDynamicText_CallText As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDynamicText_CallNo As System.Windows.Forms.CheckBox
    Friend WithEvents ComDynamicText_URLText As System.Windows.Forms.ComboBox
    Friend WithEvents ComDynamicText_URL As System.Windows.Forms.ComboBox
    Friend WithEvents ComDynamicText_CallText As System.Windows.Forms.ComboBox
    Friend WithEvents ComDynamicText_CallNo As System.Windows.Forms.ComboBox
    Friend WithEvents TxtBulk_Search As System.Windows.Forms.TextBox
    Friend WithEvents LblBulk_Search As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level is Private; until assigned, the String and the DataTable hold Nothing and
    ''' the Boolean holds False.
    ''' </summary>
    Dim ApiResult As String
    Dim BGProcessCompleted As Boolean
    Dim DtGroupListDt As DataTable

End Class
