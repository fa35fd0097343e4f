Public Class FrmPassword
    Private m_Seed As String
    ''' <summary>
    ''' Stays False: the files hold no rule for the day's password, so no entry opens the gate.
    ''' </summary>
    Public ReadOnly Property IsPasswordCheckOK As Boolean = False

    ''' <summary>
    ''' f_Seed is the day (yyMMdd) FrmSendWhatsApp passes in.
    ''' </summary>
    Public Sub New(f_Seed As String)
        InitializeComponent()
        m_Seed = f_Seed
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        MsgBox("Invalid Password.", MsgBoxStyle.Critical, "Password")
        Me.Close()
    End Sub
End Class
