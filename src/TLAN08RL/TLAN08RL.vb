' Connects to an instrument over TCP and exchanges ASCII text with it through two string buffers.
' The constructor connects within 3 seconds, waits for an initial ">" prompt, and then starts a
' background thread. That thread polls the non-blocking socket, appends received text to the
' receive buffer, and sends whatever Write has queued. Read removes one ">"-delimited response
' from the receive buffer and returns -1 until a ">" has arrived. Both buffers are shared with the
' thread and guarded by one lock object, and Close stops the thread before it closes the socket.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text

Class TLAN08RL
    ' TLAN08RL クラス
    '
    '   TCP/IPインタフェース用クラス
    '
    Public err As Integer = 0

    ''' <summary>
    ''' Text received but not yet taken by Read; shared with the receive thread under cs.
    ''' </summary>
    Private recvBuff As String = ""
    ''' <summary>
    ''' Text queued by Write; the receive thread sends and empties it under cs.
    ''' </summary>
    Private sendBuff As String = ""

    Private ipAddr As IPAddress
    Private portNum As Integer
    Private sock As Socket
    Private endpoint As IPEndPoint

    'Declare variables for thread
    Private EtherComThread As Thread
    Private loopThread As Boolean = True
    ''' <summary>
    ''' Single lock for recvBuff and sendBuff.
    ''' </summary>
    Private cs As New Object

    Public Sub New(ByVal distIp As String, ByVal distPort As Integer)
        ' インスタンス生成
        '
        ' distIp    : 計測器の IPアドレス
        ' distPort  : 計測器のポート番号

        Try
            ipAddr = IPAddress.Parse(distIp)
        Catch e As ArgumentNullException
            MsgBox("ipString is Nothing.", , "error")
            err = 1
            Exit Sub
        Catch e As FormatException
            MsgBox("ipString is not a valid IP address.", , "error")
            err = 1
            Exit Sub
        End Try
        ' Accepts 0 through 65535.
        If distPort < 0 Or distPort > 65535 Then
            MsgBox("PortNumberString is not a valid port number.", , "error")
            err = 1
            Exit Sub
        End If

        portNum = distPort
        '２つのオプションを使わないと応答がない
        sock = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        ' Both timeouts are in milliseconds and act only while the socket is blocking, as in the
        ' first receive below.
        sock.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 3000)
        sock.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 3000)
        endpoint = New IPEndPoint(ipAddr, portNum)

        'connect to tcp socket
        sock.Blocking = False
        ' A non-blocking Connect normally throws at once while the connection is still pending, so
        ' the exception is ignored. Poll then waits up to 3,000,000 microseconds (3 s) for the
        ' socket to become writable, which signals that the connection is complete.
        Try
            sock.Connect(endpoint)
        Catch e As SocketException
        End Try
        'polling for connect to tcp socket
        If Not (sock.Poll(3000000, SelectMode.SelectWrite)) Then
            MsgBox("Timeout - Socket.Connect()", , "error")
            sock.Close()
            err = 1
            Exit Sub
        End If

        'dammy receive
        sock.Blocking = True
        ' Declares 2049 bytes, indices 0 through 2048.
        Dim rcvBytes(2048) As Byte
        Try
            sock.Receive(rcvBytes)
        Catch e As SocketException
            MsgBox("Timeout - Socket.Receive()", , "error")
            err = 1
            Exit Sub
        End Try
        recvBuff = Encoding.GetEncoding("US-ASCII").GetString(rcvBytes)
        ' The buffer decodes with its trailing NULs, which do not affect the search for the
        ' prompt.
        If recvBuff.IndexOf(">") = -1 Then
            sock.Close()
            MsgBox(""" > "" was not received.", , "error")
            err = 1
            Exit Sub
        Else
            recvBuff = ""
        End If

        'start thread
        sock.Blocking = False
        ' The socket is made non-blocking before the thread starts, so each Receive returns at
        ' once and a pending send is never held up waiting for input.
        EtherComThread = New Thread(AddressOf EtherComMethod)
        EtherComThread.Start()
    End Sub

    Public Sub Close()
        ' インスタンス消去
        '
        loopThread = False
        ' Joining before closing keeps the thread from using a closed socket. Since cs is cleared
        ' afterwards, Read, Write and ClrBuff cannot be used after Close.
        If Not EtherComThread Is Nothing Then
            EtherComThread.Join()
        End If
        If Not sock Is Nothing Then
            sock.Close()
        End If
        EtherComThread = Nothing
        sock = Nothing
        endpoint = Nothing
        cs = Nothing
    End Sub

    Private Sub EtherComMethod()
        Dim rcvBytes(2048) As Byte
        Dim rcvSize As Integer
        While loopThread
            Array.Clear(rcvBytes, 0, rcvBytes.Length)
            Try
                rcvSize = sock.Receive(rcvBytes)
            Catch e As SocketException
                ' With the socket non-blocking, a Receive with no data pending raises WouldBlock. The
                ' loop skips it and keeps polling.
                If e.SocketErrorCode <> SocketError.WouldBlock Then
                    MsgBox("Error - Socket.Receive() at EtherComMethod", , "error")
                    err = 1
                    Exit While
                End If
            End Try
            Dim str As String
            str = Encoding.GetEncoding("US-ASCII").GetString(rcvBytes)
            ' The buffer is zeroed each pass, so the first NUL marks the end of the received bytes.
            ' A full buffer has no NUL and is taken whole.
            str = str.Split(vbNullChar)(0)

            ' Nothing for an Integer is 0, so only a nonzero byte count appends text.
            If rcvSize <> Nothing Then
                'add to recieve buffer
                SyncLock cs
                    recvBuff += str
                End SyncLock
            End If

            SyncLock cs
                If sendBuff <> "" Then
                    ' Sending inside the lock means a concurrent Write waits until the send
                    ' finishes.
                    sock.Send(Encoding.GetEncoding("US-ASCII").GetBytes(sendBuff))
                    sendBuff = ""
                End If
            End SyncLock

            ' Paces the polling loop, and also bounds how long Close waits in Join.
            Thread.Sleep(5)
        End While
    End Sub

    Public Function Read(ByRef readstr As String)
        ' レスポンス取得関数
        '
        ' readstr    : レスポンス
        ' 戻り値     : 受信バッファ内の ">" の位置
        '
        SyncLock cs
            Dim readnum As Integer
            readnum = recvBuff.IndexOf(">")

            ' Drops leading ">" characters so that a bare prompt is not returned as an empty
            ' response.
            While readnum = 0
                recvBuff = recvBuff.Substring(1)
                readnum = recvBuff.IndexOf(">")
            End While

            If readnum <> -1 Then
                ' Takes the text before the character that immediately precedes ">". For example,
                ' "OK\r>" gives readnum 3 and readstr "OK".
                readstr = recvBuff.Substring(0, readnum - 1)
                ' If ">" is the last character, nothing remains; otherwise the text after it is
                ' kept for the next Read.
                If readnum >= recvBuff.Length - 1 Then 'If "recvBuff" reaches end of buffer,clear it
                    recvBuff = ""
                Else
                    recvBuff = recvBuff.Substring(readnum + 1)
                End If
            Else
                readstr = ""
            End If

            '----- 終端文字の削除 -----
            Dim idx As Integer
            ' A CRLF is removed only when it ends the string; an earlier one stays.
            idx = readstr.LastIndexOf(vbCrLf)
            If idx <> -1 Then
                If idx = readstr.Length - 2 Then
                    readstr = readstr.Substring(0, idx)
                End If
            Else
                ' Failing that, a single LF, or else a CR, is removed only when it is the final
                ' character.
                idx = readstr.LastIndexOf(vbLf)
                If idx = -1 Then
                    idx = readstr.LastIndexOf(vbCr)
                End If
                If idx <> -1 Then
                    If idx = readstr.Length - 1 Then
                        readstr = readstr.Substring(0, idx)
                    End If
                End If
            End If
            Return readnum
        End SyncLock
    End Function

    Public Sub Write(ByVal str As String)
        ' コマンド送信処理
        '
        ' str    : コマンド文字列(終端文字列は含まない)
        '

        'add to send buffer
        SyncLock cs
            sendBuff += str
        End SyncLock

    End Sub

    ''' <summary>
    ''' Discards received text only; commands queued by Write are still sent.
    ''' </summary>
    Public Sub ClrBuff()
        ' 受信バッファのクリア
        SyncLock cs
            recvBuff = ""
        End SyncLock
    End Sub

End Class
