' Starts a TCP listener bound to a fixed local IPv4 address on port 5432.
Imports System.Net.Sockets
Imports System.Net

Module mdl_tcp_commands
    Public Sub iniciaServico()
        Dim ip As String = "10.32.48.92"
        Dim porta As Integer = 5432
        Dim ouvinte As New TcpListener(IPAddress.Parse(ip), porta)
        ouvinte.Start()
    End Sub

End Module
