<CollectionDefinition("StandIns")>
Public Class StandInsCollection
    Implements ICollectionFixture(Of StandIns)
End Class

''' <summary>
''' Starts the stand-ins (stubs/start) once on a fresh store for the tests and stops them after.
''' Each test makes its own account, so the store's messages of one test are its own.
''' </summary>
Public Class StandIns
    Implements IDisposable
    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "si" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Root As String = AppDomain.CurrentDomain.BaseDirectory

    Public Sub New()
        Me.New("")
    End Sub

    ''' <summary>Arguments: stubs/start's after DATA_DIR, such as --load; {0} is the repository's root.</summary>
    Protected Sub New(Arguments As String)
        Do Until File.Exists(Path.Combine(Root, "BackEnd.slnx"))
            Root = Path.GetDirectoryName(Root.TrimEnd("/"c))
        Loop
        Bash("start", """" & DataDir & """ " & String.Format(Arguments, Root))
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
