''' <summary>
''' Pings a host. The reply's Message is "Success" when the host answers, else the ping's status or
''' the error that stopped it.
''' </summary>
Public Class ICMPClass

    Public Structure ICMPReplyStructure
        Public Message As String
    End Structure

    Public Function Ping(ByVal strHost As String, ByVal intTimeout As Integer, ByVal intSize As Integer, ByVal intTTL As Integer) As ICMPReplyStructure
        Dim udtReply As New ICMPReplyStructure
        Try
            Using png As New Net.NetworkInformation.Ping()
                udtReply.Message = png.Send(strHost, intTimeout, New Byte(intSize - 1) {}, New Net.NetworkInformation.PingOptions(intTTL, True)).Status.ToString()
            End Using
        Catch ex As Exception
            udtReply.Message = ex.Message
        End Try
        Return udtReply
    End Function
End Class
