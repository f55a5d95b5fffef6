''' <summary>
''' Checks DiscoveredDevicesCollection, which Find keys by IPAddress given as text. Save puts in the
''' new object, so IndexOf finds the replacement and no longer the old record, both directly and
''' through IList. An unknown address makes Save throw, and Insert past the end adds nothing.
''' </summary>
Public Class DiscoveredDevicesCollectionTests
    <Fact>
    Public Sub FindsSavesIndexesAndListsDevices()
        Dim devices As New DiscoveredDevicesCollection
        Dim first = Device(12345, "router")
        Dim second = Device(12346, "printer")
        devices.Add(first)
        devices.Add(second)

        Assert.Equal(1, devices.Find("12346"))
        Assert.Equal(-1, devices.Find("12347"))

        Dim renamed = Device(12346, "printer2")
        devices.Save(renamed)
        Assert.Equal("printer2", devices.Item(1).DNSName)
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() devices.Save(Device(12347, "unknown")))
        devices.Insert(3, Device(12348, "late"))
        Assert.Equal(2, devices.Count)

        Dim list As IList(Of DiscoveredDevice) = devices
        Assert.Equal(1, devices.IndexOf(renamed))
        Assert.Equal(1, list.IndexOf(renamed))
        Assert.Equal(-1, devices.IndexOf(second))
        Assert.Equal(-1, list.IndexOf(second))

        Dim table = devices.getList()
        Assert.Equal(2, table.GetLength(1))
        Assert.Equal("12346", CStr(table.GetValue(0, 1)))
        Assert.Equal("printer2", CStr(table.GetValue(1, 1)))

        devices.Clear()
        table = devices.getList()
        ' An empty list still yields a one-cell table holding Nothing.
        Assert.Equal(1, table.Length)
        Assert.Null(table.GetValue(0, 0))
    End Sub
End Class
