' Stand-in for the TLAN08RL relay board, a device that can't be had here. It listens on 127.0.0.1
' only, on the port given on the command line (56346 when none is given), and serves one client
' after another. On connect it greets with a prompt; each command ended by CR LF gets a reply, CR LF
' and the prompt " >". "set contacts N" (N from 0 to 255) stores the eight contacts and answers OK,
' "get contacts" answers the stored number, anything else answers ERROR.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module RelayBoard
    Private contacts As Integer = 0

    Public Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 0, CInt(args(0)), 56346))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream())
                Catch ex As IOException
                    ' The client went away; wait for the next one.
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(stream As NetworkStream)
        Send(stream, "TLAN08RL stand-in" & vbCrLf & " >")
        Dim pending As String = ""
        Dim buffer(1023) As Byte
        Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
        While count > 0
            pending &= Encoding.ASCII.GetString(buffer, 0, count)
            Dim lineEnd As Integer = pending.IndexOf(vbCrLf)
            While lineEnd <> -1
                Send(stream, Answer(pending.Substring(0, lineEnd)) & vbCrLf & " >")
                pending = pending.Substring(lineEnd + 2)
                lineEnd = pending.IndexOf(vbCrLf)
            End While
            count = stream.Read(buffer, 0, buffer.Length)
        End While
    End Sub

    Private Function Answer(command As String) As String
        Dim value As Integer
        If command.StartsWith("set contacts ") AndAlso Integer.TryParse(command.Substring(13), value) AndAlso
           value >= 0 AndAlso value <= 255 Then
            contacts = value
            Return "OK"
        ElseIf command = "get contacts" Then
            Return CStr(contacts)
        End If
        Return "ERROR"
    End Function

    Private Sub Send(stream As NetworkStream, text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub
End Module
