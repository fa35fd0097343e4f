''' <summary>Starts the stand-ins (stubs/start) on a fresh store for the tests and stops them afterwards.</summary>
Public Class StandIns
    Implements IDisposable
    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "ndll" & Guid.NewGuid.ToString("N"))
    Private ReadOnly m_Stubs As String

    Public Sub New()
        Dim Root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Root, "BackEnd.slnx"))
            Root = Path.GetDirectoryName(Root.TrimEnd("/"c))
        Loop
        m_Stubs = Path.Combine(Root, "stubs")
        If Bash("start", DataDir) <> 0 Then Throw New Exception("stubs/start failed")
    End Sub

    ''' <summary>Creates an account (query: its settings other than the defaults) and hands back its token.</summary>
    Public Function NewAccount(Optional Query As String = "") As String
        Dim Token As String = Guid.NewGuid.ToString("N")
        Admin("account", Token, Query)
        Return Token
    End Function

    Public Function Admin(Action As String, Token As String, Optional Query As String = "") As String
        Using Client As New WebClient
            Return Client.DownloadString("http://127.0.0.1:5080/api/admin/" & Action & "?token=" & Token & "&" & Query)
        End Using
    End Function

    ''' <summary>The messages the service queued for the account, from its store.</summary>
    Public Function Messages(Token As String) As JArray
        Return JArray.Parse(File.ReadAllText(Path.Combine(DataDir, "messaging.json"))).Single(Function(A As JToken) A("Token").ToString = Token)("Messages")
    End Function

    Private Function Bash(Script As String, Optional Argument As String = "") As Integer
        Using P As Process = Process.Start(New ProcessStartInfo("bash", """" & Path.Combine(m_Stubs, Script) & """ """ & Argument & """") With {.UseShellExecute = False})
            P.WaitForExit()
            Return P.ExitCode
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Bash("stop")
        Directory.Delete(DataDir, True)
    End Sub
End Class
