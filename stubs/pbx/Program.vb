' Stand-in for the phone system (PBX) the softphone talks to, written from the project's calls: command line and console commands.
Module Program
    ''' <summary>
    ''' The SIP and RTP sockets bind to this loopback address, and no option changes it, so only a
    ''' softphone on the same machine can reach them.
    ''' </summary>
    Public Host As String = "127.0.0.1"
    Public SipPort As Integer = 5060
    Public HttpPort As Integer = 80
    Public Users As New Dictionary(Of String, String)
    Public AdminLogin As String = ""
    Public AdminPass As String = ""
    Public Perms As New List(Of String()) From {New String() {"dnd", "true"}, New String() {"transfer", "true"}, New String() {"follow", "true"}}
    Public Contacts As New List(Of String())
    Public UpdateVersion As String = ""
    Public UpdateFile As String = ""
    Private ReadOnly OutLock As New Object

    Const Usage As String = "usage: mono pbx.exe [--sip-port 5060] [--http-port 80] [--user EXT:PASSWORD ...] [--admin LOGIN:PASSWORD]" & vbLf &
        "  [--perm dnd=false,transfer=true,follow=true] [--contact ""NAME;NUMBER"" ...] [--contacts-file FILE]" & vbLf &
        "  [--update-version 1.2.38 --update-file FILE]" & vbLf &
        "commands: call EXT NUMBER [NAME] | answer | reject [CODE [NUMBER]] | bye | refer NUMBER | status | quit"

    ''' <summary>Writes one whole line to standard output (several threads print).</summary>
    Public Sub Say(line As String)
        SyncLock OutLock
            Console.WriteLine(line)
        End SyncLock
    End Sub

    Function Main(args As String()) As Integer
        Try
            For i As Integer = 0 To args.Length - 1 Step 2
                If i + 1 >= args.Length Then Throw New ArgumentException("no value for " & args(i))
                Dim v As String = args(i + 1)
                Select Case args(i)
                    Case "--sip-port" : SipPort = CInt(v)
                    Case "--http-port" : HttpPort = CInt(v)
                    Case "--user"
                        Dim p = Pair(v, ":"c)
                        Users(p(0)) = p(1)
                    Case "--admin"
                        Dim p = Pair(v, ":"c)
                        AdminLogin = p(0)
                        AdminPass = p(1)
                    Case "--perm"
                        Perms.Clear()
                        For Each kv In v.Split(","c)
                            Perms.Add(Pair(kv, "="c))
                        Next
                    Case "--contact" : Contacts.Add(Pair(v, ";"c))
                    Case "--contacts-file"
                        For Each l In IO.File.ReadAllLines(v)
                            If l.Trim <> "" Then Contacts.Add(Pair(l.Trim, ";"c))
                        Next
                    Case "--update-version" : UpdateVersion = v
                    Case "--update-file" : UpdateFile = v
                    Case Else : Throw New ArgumentException("unknown option " & args(i))
                End Select
            Next
            Sip.Start()
            Http.Start()
        Catch ex As Exception
            Console.Error.WriteLine("pbx: " & ex.Message)
            Console.Error.WriteLine(Usage)
            Return 2
        End Try
        Say("READY sip udp " & Host & ":" & SipPort & ", http " & Host & ":" & HttpPort)

        Do
            Dim line As String = Console.ReadLine()
            ' Without a console (started in the background) it keeps serving until it is stopped.
            If line Is Nothing Then Thread.Sleep(Timeout.Infinite)
            If line.Trim.ToLower = "quit" Then Exit Do
            Try
                Sip.Command(line)
            Catch ex As Exception
                Say("ERROR " & ex.Message)
            End Try
        Loop
        Return 0
    End Function

    ''' <summary>Splits "a:b" at the first separator; both parts must be there.</summary>
    Private Function Pair(v As String, sep As Char) As String()
        Dim p = v.Split(New Char() {sep}, 2)
        If p.Length < 2 Then Throw New ArgumentException("expected two parts separated by '" & sep & "': " & v)
        Return New String() {p(0).Trim, p(1).Trim}
    End Function
End Module
