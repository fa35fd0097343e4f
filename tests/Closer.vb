''' <summary>
''' Answers the windows a run opens, as a user would: every tick it takes the topmost open form,
''' notes its text (a message box's message, else its title), lets OnForm act on it, else closes it.
''' </summary>
Public Class Closer
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Public OnForm As Func(Of Form, Boolean)
    Private ReadOnly Tm As New Timer With {.Interval = 300}

    Public Sub New()
        AddHandler Tm.Tick, AddressOf Tick
        Tm.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        Dim Frm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault()
        If Frm Is Nothing Then Exit Sub
        Dim Text As FieldInfo = Frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Seen.Add(If(Text Is Nothing, Frm.Text, CStr(Text.GetValue(Frm))))
        If OnForm Is Nothing OrElse Not OnForm(Frm) Then Frm.Close()
    End Sub

    ''' <summary>Types the path into an open file dialog (mono's) and presses its Open button.</summary>
    Public Shared Sub ChooseFile(Dialog As Form, FileName As String)
        Dim Owner As Object = Dialog.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog)
        Dim Member As Func(Of String, Control) = Function(Name) CType(GetType(FileDialog).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Owner), Control)
        Member("fileNameComboBox").Text = FileName
        CType(Member("openSaveButton"), Button).PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tm.Dispose()
    End Sub
End Class
