' Builds the records that the tests fill the lists with.
Module Make
    Function Monitor(id As Long, uniqueID As String, description As String) As SNMPMonitorConfiguration
        Return New SNMPMonitorConfiguration With {.MonitorID = id, .MonitorUniqueID = uniqueID, .Description = description}
    End Function

    Function Device(ipAddress As Long, dnsName As String) As DiscoveredDevice
        Return New DiscoveredDevice With {.IPAddress = ipAddress, .DNSName = dnsName}
    End Function
End Module
