' Stand-in for one member of System.Net.NetworkInformation.NetworkInterface, whose
' GetIsNetworkAvailable is a fixed True under Mono. It answers as .NET Framework does: True when an
' interface other than the loopback or a tunnel is up. The interfaces are Mono's own list, which
' is the network namespace's; this class hides that type's name, so it is reached by reflection.
Namespace Global.System.Net.NetworkInformation

    Public Class NetworkInterface
        Public Shared Function GetIsNetworkAvailable() As Boolean
            Dim framework As Type = GetType(IPGlobalProperties).Assembly.GetType("System.Net.NetworkInformation.NetworkInterface")
            For Each nic As Object In framework.GetMethod("GetAllNetworkInterfaces").Invoke(Nothing, Nothing)
                If nic.OperationalStatus = OperationalStatus.Up AndAlso nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback _
                    AndAlso nic.NetworkInterfaceType <> NetworkInterfaceType.Tunnel Then Return True
            Next
            Return False
        End Function
    End Class

End Namespace
