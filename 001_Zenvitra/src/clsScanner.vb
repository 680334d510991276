''' <summary>
''' TCP connect port scanner. Scan runs on the caller's thread, so the events reach Form1 on the UI
''' thread: PortFound once per open port, then ScanCompleted.
''' </summary>
Public Class clsScanner

    Public Event PortFound(ByVal port As Integer)
    Public Event ScanCompleted()

    ''' <summary>
    ''' All connects start at once and share one timeout (ms), so silent ports add no time. A refused
    ''' connect is a closed port; one still pending at the timeout counts as filtered.
    ''' </summary>
    Public Sub Scan(ByVal host As String, ByVal ports() As Integer, ByVal timeout As Integer)
        Dim clients(ports.Length - 1) As System.Net.Sockets.TcpClient
        Dim pending(ports.Length - 1) As IAsyncResult
        Dim deadline As Date = Now.AddMilliseconds(timeout)

        For i As Integer = 0 To ports.Length - 1
            clients(i) = New System.Net.Sockets.TcpClient
            pending(i) = clients(i).BeginConnect(host, ports(i), Nothing, Nothing)
        Next

        For i As Integer = 0 To ports.Length - 1
            If pending(i).AsyncWaitHandle.WaitOne(Math.Max(0, CInt((deadline - Now).TotalMilliseconds))) Then
                Try
                    clients(i).EndConnect(pending(i))
                    RaiseEvent PortFound(ports(i))
                Catch ex As System.Net.Sockets.SocketException
                End Try
            End If
            clients(i).Close()
        Next

        RaiseEvent ScanCompleted()
    End Sub

End Class
