''' <summary>
''' An asynchronous ping of one address. PingHosts makes one for each address of the range; a reply
''' hands the address to the main window's getValidIPs, and an address that does not reply adds
''' nothing. The completion runs on the form's thread, during its DoEvents.
''' </summary>
Public Class clsPingASync
    Dim m_sIPAddress As String                          'This string contains the address being pinged
    Dim WithEvents m_Pinger As New System.Net.NetworkInformation.Ping     'Ping instance, raises PingCompleted

    Public Sub New(ByVal sIPAddress As String)
        'FUNCTION:      CALLED FROM:    CALLS:              OPERATION:
        'New            PingHosts                           Starts an asynchronous ping of sIPAddress, 1 second timeout
        m_sIPAddress = sIPAddress
        m_Pinger.SendAsync(sIPAddress, 1000, Nothing)
    End Sub

    Private Sub m_Pinger_PingCompleted(ByVal sender As Object, ByVal e As System.Net.NetworkInformation.PingCompletedEventArgs) Handles m_Pinger.PingCompleted
        'FUNCTION:              CALLED FROM:    CALLS:                          OPERATION:
        'm_Pinger_PingCompleted  Ping           frmIPPhonePing.getValidIPs      Hands a replying address to the main window
        If e.Reply IsNot Nothing AndAlso e.Reply.Status = System.Net.NetworkInformation.IPStatus.Success Then
            frmIPPhonePing.getValidIPs(m_sIPAddress)
        End If
    End Sub
End Class
