<CollectionDefinition("StandIns")>
Public Class StandInsCollection
    Implements ICollectionFixture(Of StandIns)
End Class

''' <summary>
''' Starts the stand-ins (stubs/start) once for the test classes and stops them after. Each test
''' makes its own account, so the store's messages of one test are its own.
''' </summary>
Public Class StandIns
    Implements IDisposable
    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "na" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Root As String

    Public Sub New()
        Root = Path.GetDirectoryName(New Uri(GetType(StandIns).Assembly.CodeBase).LocalPath)
        Do Until File.Exists(Path.Combine(Root, "BackEnd.slnx"))
            Root = Path.GetDirectoryName(Root)
        Loop
        Bash("start", DataDir)
    End Sub

    Private Sub Bash(Script As String, Optional Args As String = "")
        Using P As Process = Process.Start(New ProcessStartInfo("bash", """" & Path.Combine(Root, "stubs", Script) & """ " & Args) With {.UseShellExecute = False})
            P.WaitForExit()
            If P.ExitCode <> 0 Then Throw New Exception("stubs/" & Script & " failed")
        End Using
    End Sub

    ''' <summary>A new account on the service; Query adds its other admin fields.</summary>
    Public Function NewAccount(Optional Query As String = "") As String
        Dim Token As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 10)
        Admin("account", Token, Query)
        Return Token
    End Function

    Public Function Admin(Action As String, Token As String, Optional Query As String = "") As String
        Using Client As New WebClient
            Return Client.DownloadString("http://127.0.0.1:5080/api/admin/" & Action & "?token=" & Token & "&" & Query)
        End Using
    End Function

    ''' <summary>The account as the service keeps it in DATA_DIR/messaging.json.</summary>
    Public Function Account(Token As String) As JObject
        Return JArray.Parse(File.ReadAllText(Path.Combine(DataDir, "messaging.json"))).Children(Of JObject).First(Function(A) A("Token").ToString = Token)
    End Function

    Public Function Messages(Token As String) As List(Of JObject)
        Return Account(Token)("Messages").Children(Of JObject).ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Bash("stop")
        Directory.Delete(DataDir, True)
    End Sub
End Class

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
