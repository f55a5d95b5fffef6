''' <summary>
''' Checks ChartCacheConfCollection, keyed by ChartCacheID. Add returns the new count, and the
''' string indexer gives Nothing for a missing key. Save replaces the entry with the same ID, and
''' Remove returns the count left.
''' </summary>
Public Class ChartCacheConfCollectionTests
    <Fact>
    Public Sub AddsLooksUpSavesAndRemovesByID()
        Dim charts As New ChartCacheConfCollection
        charts.Add(New ChartCacheConf With {.ChartCacheID = "cpu", .ReportName = "CPU"})
        Assert.Equal(2, charts.Add(New ChartCacheConf With {.ChartCacheID = "disk", .ReportName = "Disk"}))

        Assert.Equal("Disk", charts("disk").ReportName)
        Assert.Null(charts("none"))

        charts.Save(New ChartCacheConf With {.ChartCacheID = "disk", .ReportName = "Disk C"})
        Assert.Equal("Disk C", charts(1).ReportName)
        ' An unknown ID is not added, so Count stays 2 and Find still gives -1.
        charts.Save(New ChartCacheConf With {.ChartCacheID = "none", .ReportName = "None"})
        Assert.Equal(2, charts.Count)
        Assert.Equal(-1, charts.Find("none"))

        Assert.Equal(1, charts.Remove("cpu"))
        Assert.False(charts.Contains("cpu"))
        Assert.True(charts.Contains("disk"))
        Assert.Equal(0, charts.Find("disk"))
    End Sub
End Class
