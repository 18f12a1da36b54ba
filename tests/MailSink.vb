Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The mail server smtp.com stands for in the test network that .ci/testnet makes (smtp.com is
''' 127.0.0.1 there): it answers SMTP on port 25 and keeps each message it receives. It refuses to
''' start where any network leads out, since the registration requests ping and mail real hosts.
''' </summary>
Public Class MailSink
    Implements IDisposable

    Public ReadOnly Mails As New List(Of String)
    Private ReadOnly lsn As New TcpListener(IPAddress.Loopback, 25)

    Public Sub New()
        Assert.True(NetworkInterface.GetAllNetworkInterfaces().All(Function(n) n.NetworkInterfaceType = NetworkInterfaceType.Loopback), "Needs the test network: run the tests with bash .ci/run")
        lsn.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        lsn.Start()
        Call New Thread(AddressOf Serve) With {.IsBackground = True}.Start()
    End Sub

    Private Sub Serve()
        Try
            Do
                Using c As TcpClient = lsn.AcceptTcpClient()
                    Dim r As New StreamReader(c.GetStream())
                    Dim w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                    w.WriteLine("220 sink")
                    Dim strLine As String = r.ReadLine()
                    Do Until strLine Is Nothing OrElse strLine = "QUIT"
                        If strLine = "DATA" Then
                            w.WriteLine("354 go on")
                            Dim strMail As String = ""
                            strLine = r.ReadLine()
                            Do Until strLine Is Nothing OrElse strLine = "."
                                strMail &= strLine & vbCrLf
                                strLine = r.ReadLine()
                            Loop
                            Mails.Add(strMail)
                        End If
                        w.WriteLine("250 OK")
                        strLine = r.ReadLine()
                    Loop
                    w.WriteLine("221 bye")
                End Using
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        lsn.Stop()
    End Sub
End Class
