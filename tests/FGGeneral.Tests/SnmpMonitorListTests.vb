''' <summary>
''' Checks SnmpMonitorList through IList(Of SNMPMonitorConfiguration). A new record with the same
''' field values is not found. Remove and Insert shift later positions. SaveUnique replaces the
''' record with the same MonitorUniqueID even when its MonitorID differs.
''' </summary>
Public Class SnmpMonitorListTests
    <Fact>
    Public Sub BehavesAsAnIListAndSavesByUniqueID()
        Dim typed As New SnmpMonitorList
        Dim first = Monitor(1, "u1", "cpu")
        Dim second = Monitor(2, "u2", "disk")
        Dim third = Monitor(3, "u3", "memory")
        Dim list As IList(Of SNMPMonitorConfiguration) = typed
        list.Add(first)
        list.Add(second)
        list.Add(third)

        Assert.Equal(1, list.IndexOf(second))
        Assert.Equal(2, list.IndexOf(third))
        Assert.Equal(-1, list.IndexOf(Monitor(1, "u1", "cpu")))
        Assert.True(list.Contains(third))

        Assert.True(list.Remove(second))
        Assert.False(list.Contains(second))
        Assert.Equal(1, list.IndexOf(third))
        list.Insert(1, second)
        Assert.Same(second, list(1))
        ' Inserting at 1 pushes third back to position 2.
        Assert.Equal(2, list.IndexOf(third))

        typed.SaveUnique(Monitor(30, "u3", "memory 2"))
        Assert.Equal(30L, typed(2).MonitorID)
        Assert.Equal("memory 2", typed(2).Description)
        Assert.Equal(3, typed.Count)
    End Sub
End Class
