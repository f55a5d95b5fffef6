' What a caller of FGGeneral does: fill the settings and lists, look entries up, save a change.
Module Program
    Sub Main()
        ' StartIP and EndIP are plain numbers here, 1 to 254, and ID names the scan in the output
        ' line.
        Dim settings As New DiscoverySettings With {.ID = "scan1", .StartIP = 1, .EndIP = 254}
        settings.Credentials.Add(New DeviceCredential With {.ID = "snmp-public"})
        Console.WriteLine("Scan " & settings.ID & " uses " & settings.Credentials.Count & " credential(s)")

        Dim devices As New DiscoveredDevicesCollection
        ' CredentialSNMP_ID holds a DeviceCredential ID, so this device refers to the entry added
        ' above.
        devices.Add(New DiscoveredDevice With {.IPAddress = 1, .DNSName = "router", .CredentialSNMP_ID = settings.Credentials(0).ID})
        devices.Add(New DiscoveredDevice With {.IPAddress = 2, .DNSName = "printer"})
        ' Find takes the IP address as text and returns the zero-based position, so "2" gives 1.
        Console.WriteLine("Device 2 is at position " & devices.Find("2"))
        ' Save replaces the entry with the same IPAddress, renaming the second device in place.
        devices.Save(New DiscoveredDevice With {.IPAddress = 2, .DNSName = "printer-2nd-floor"})
        PrintTable("Devices", devices.getList())

        Dim monitors As New SNMPMonitorCollection
        monitors.Add(New SNMPMonitorConfiguration With {.MonitorID = 7, .MonitorUniqueID = "m7", .Description = "CPU load"})
        monitors.Add(New SNMPMonitorConfiguration With {.MonitorID = 9, .MonitorUniqueID = "m9", .Description = "Free disk"})
        ' A Long argument selects by MonitorID, while an Integer such as 9 would select by
        ' position.
        Console.WriteLine("Monitor 9 is " & monitors(9L).Description)
        PrintTable("Monitors", monitors.getList())

        Dim charts As New ChartCacheConfCollection
        charts.Add(New ChartCacheConf With {.ChartCacheID = "cpu-chart", .ReportName = "CPU last hour", .MonitorID = 7})
        Console.WriteLine("Chart cpu-chart shows " & charts("cpu-chart").ReportName)
    End Sub

    ''' <summary>
    ''' getList tables have two rows: row 0 holds each key as text and row 1 the name or
    ''' description, one column per entry.
    ''' </summary>
    Sub PrintTable(title As String, table As Array)
        For column = 0 To table.GetLength(1) - 1
            Console.WriteLine(title & ": " & CStr(table.GetValue(0, column)) & " = " & CStr(table.GetValue(1, column)))
        Next
    End Sub
End Module
