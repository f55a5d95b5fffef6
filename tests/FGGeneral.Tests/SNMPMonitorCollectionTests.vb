''' <summary>
''' Checks SNMPMonitorCollection, where an Integer index means position and a Long means MonitorID.
''' Add and Remove return the resulting count. Save and Remove with an unknown ID leave the list
''' unchanged, and bad positions on an empty list return 0 instead of throwing.
''' </summary>
Public Class SNMPMonitorCollectionTests
    <Fact>
    Public Sub AddsLooksUpSavesRemovesAndLists()
        Dim monitors As New SNMPMonitorCollection
        Assert.Equal(1, monitors.Add(Monitor(10, "u10", "cpu")))
        monitors.Add(Monitor(2, "u2", "disk"))
        monitors.Add(Monitor(30, "u30", "memory"))

        Assert.Equal("memory", monitors(2).Description)
        ' 2L finds MonitorID 2, which sits at position 1, not position 2.
        Assert.Equal("disk", monitors(2L).Description)
        Assert.Equal(30L, monitors.getMonitorUnique("u30").MonitorID)

        monitors.Save(Monitor(2, "u2", "disk C"))
        Assert.Equal("disk C", monitors(1).Description)
        monitors.Save(Monitor(99, "u99", "unknown"))
        Assert.Equal(3, monitors.Count)
        Assert.Equal(-1, monitors.Find(99L))

        Dim table = monitors.getList()
        Assert.Equal(3, table.GetLength(1))
        ' Column 2 is the third monitor added, and its MonitorID comes back as text.
        Assert.Equal("30", CStr(table.GetValue(0, 2)))
        Assert.Equal("disk C", CStr(table.GetValue(1, 1)))

        Assert.Equal(3, monitors.Remove(99L))
        Assert.Equal(2, monitors.Remove(10L))
        Assert.Equal("disk C", monitors(0).Description)
    End Sub

    <Fact>
    Public Sub BadPositionsAndEmptyListAreSwallowed()
        Dim monitors As New SNMPMonitorCollection
        Assert.Equal(0, monitors.Insert(1, Monitor(1, "u1", "cpu")))
        Assert.Equal(0, monitors.RemoveAt(0))
        Assert.Equal(0, monitors.Count)

        Dim table = monitors.getList()
        Assert.Equal(1, table.Length)
        Assert.Null(table.GetValue(0, 0))
    End Sub
End Class
