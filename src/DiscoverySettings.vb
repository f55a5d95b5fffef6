' Holds serializable data records and hand-written list wrappers that other parts of the program
' fill, look up and pass around; none of these types perform I/O themselves. Three wrappers index
' monitor settings and chart cache settings by position or by an ID field. Their linear Find scans
' return the first matching position or -1, and Save, SaveUnique and the keyed Remove methods
' build on that result to replace or drop an entry in place. The discovered-device list does the
' same, keyed on the decimal text of a device's Long IPAddress. Many mutating wrapper methods
' catch and discard exceptions, so a miss or a bad index shows up as an unchanged list and a
' default return value rather than an error. The remaining classes are plain field bags for
' discovery scans, ping results, Windows services and baselines, event log data and per-device log
' counters.
''' <summary>
''' Untyped ArrayList-backed collection of monitor configurations. SyncRoot returns this wrapper
''' and no member of the class takes a lock, so concurrent callers must agree on their own lock.
''' </summary>
<Serializable()> Public Class SNMPMonitorCollection
    Implements System.Collections.ICollection

    ''' <summary>
    ''' Stored as free text; no method in this class sets or reads it.
    ''' </summary>
    Public CreationDate As String
    ''' <summary>
    ''' Untyped storage, so each typed getter converts the element on read and fails only when
    ''' it meets an element of another type.
    ''' </summary>
    Private SNMPMonitorArray As ArrayList
    Public Sub New()

        SNMPMonitorArray = New ArrayList
    End Sub

    ''' <summary>
    ''' Positional indexer. Because Item is also overloaded on Long, the argument type picks the
    ''' meaning: coll(2) returns the third entry, while coll(2L) returns the monitor whose
    ''' MonitorID is 2. Out-of-range indexes throw from the ArrayList.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As SNMPMonitorConfiguration
        Get
            Return SNMPMonitorArray(index)
        End Get
        Set(ByVal value As SNMPMonitorConfiguration)
            SNMPMonitorArray(index) = value
        End Set
    End Property
    ''' <summary>
    ''' Linear scan returning the first entry with a matching MonitorID, or Nothing when none
    ''' matches, so duplicate IDs hide every entry but the earliest.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal MonitorID As Long) As SNMPMonitorConfiguration
        Get
            Dim tmpMonitor As SNMPMonitorConfiguration
            For Each tmpMonitor In SNMPMonitorArray
                If tmpMonitor.MonitorID = MonitorID Then
                    Return tmpMonitor
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Same first-match scan as the Long indexer but on MonitorUniqueID, returning Nothing on a
    ''' miss.
    ''' </summary>
    Public ReadOnly Property getMonitorUnique(ByVal UniqueID As String) As SNMPMonitorConfiguration
        Get
            Dim tmpMonitor As SNMPMonitorConfiguration
            For Each tmpMonitor In SNMPMonitorArray
                If tmpMonitor.MonitorUniqueID = UniqueID Then
                    Return tmpMonitor
                End If
            Next
            Return Nothing
        End Get
    End Property

#Region "Collection implementation"
    ''' <summary>
    ''' Copies the stored references into a starting at index; the target must have room and an
    ''' element type that accepts them, or the ArrayList throws.
    ''' </summary>
    Public Sub CopyTo(ByVal a As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        SNMPMonitorArray.CopyTo(a, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return SNMPMonitorArray.Count
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.ICollection.GetEnumerator
        Return SNMPMonitorArray.GetEnumerator
    End Function


#End Region

    ''' <summary>
    ''' Appends at the end and returns the new Count, not the new item's index: adding to a list
    ''' of 3 returns 4, and the item sits at index 3.
    ''' </summary>
    Public Function Add(ByVal SNMPMonitor As SNMPMonitorConfiguration) As Integer

        SNMPMonitorArray.Add(SNMPMonitor)
        Return (SNMPMonitorArray.Count)
    End Function

    ''' <summary>
    ''' Removes by position; Integer arguments bind here and Long arguments bind to the ID
    ''' overload below. A bad index is swallowed and the function then returns the Integer
    ''' default 0, the same value as removing the last remaining entry.
    ''' </summary>
    Public Function Remove(ByVal Index As Integer) As Integer

        Try
            SNMPMonitorArray.RemoveAt(Index)
            Return (SNMPMonitorArray.Count)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Deletes only the first entry whose MonitorID matches and returns the remaining count. On
    ''' a miss the list is unchanged and the current count is returned, so the return value
    ''' alone can't tell a miss from a removal.
    ''' </summary>
    Public Function Remove(ByVal snmpMonitorID As Long) As Integer

        Try
            Dim tmpMonitorConfiguration As SNMPMonitorConfiguration
            Dim Index As Integer

            For Index = 0 To SNMPMonitorArray.Count - 1
                tmpMonitorConfiguration = SNMPMonitorArray(Index)
                If tmpMonitorConfiguration.MonitorID = snmpMonitorID Then
                    SNMPMonitorArray.RemoveAt(Index)
                    ' Returning right after RemoveAt matters: the For bound was computed
                    ' before the removal, so continuing would read one past the shortened
                    ' list.
                    Return (SNMPMonitorArray.Count)
                End If
            Next
            Return (SNMPMonitorArray.Count)

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same as Remove(Integer), but the 0 on failure is returned explicitly.
    ''' </summary>
    Public Function RemoveAt(ByVal Index As Integer) As Integer

        Try
            SNMPMonitorArray.RemoveAt(Index)
            Return (SNMPMonitorArray.Count)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Takes Object because ArrayList does. An item that isn't an SNMPMonitorConfiguration is
    ''' stored anyway and later makes the typed indexers and Find throw InvalidCastException
    ''' when they reach it. Inserting at Count appends; beyond Count the exception is caught and
    ''' 0 returned.
    ''' </summary>
    Public Function Insert(ByVal Index As Integer, ByVal Item As Object) As Integer

        Try
            SNMPMonitorArray.Insert(Index, Item)
            Return (SNMPMonitorArray.Count)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Replaces the stored entry that has the same MonitorID with the given object. If no entry
    ''' matches, Find yields -1, the assignment throws and the exception is swallowed, so Save
    ''' never adds a new monitor; Add does that.
    ''' </summary>
    Public Sub Save(ByVal SNMPMonitor As SNMPMonitorConfiguration)

        Try
            'Find correct SNMPMonitor Index
            Dim MonitorID As Long
            Dim Index As Integer

            MonitorID = SNMPMonitor.MonitorID
            Index = Me.Find(MonitorID)

            SNMPMonitorArray(Index) = SNMPMonitor

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Like Save, but matched on MonitorUniqueID through the String overload of Find.
    ''' </summary>
    Public Sub SaveUnique(ByVal Monitor As SNMPMonitorConfiguration)

        Try
            'Find correct SNMPMonitor Index
            Dim UniqueMonitorID As String
            Dim Index As Integer

            UniqueMonitorID = Monitor.MonitorUniqueID
            Index = Me.Find(UniqueMonitorID)

            SNMPMonitorArray(Index) = Monitor

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a 2-row String table with one column per monitor: row 0 holds the MonitorID as
    ''' text and row 1 the Description. For example, 3 monitors give a(1, 2), with a(0, 2)
    ''' holding the third ID. Members are read late-bound from the untyped ArrayList, so the
    ''' lower-case names resolve case-insensitively at run time.
    ''' </summary>
    Public Function getList() As Array


        Dim a(0, 0) As String
        If SNMPMonitorArray.Count > 0 Then
            ReDim a(1, SNMPMonitorArray.Count - 1)
            Dim i As Long

            For i = 0 To SNMPMonitorArray.Count - 1
                a(0, i) = SNMPMonitorArray(i).monitorid
                a(1, i) = SNMPMonitorArray(i).description
            Next
        Else
            ' An empty collection yields a 1x1 array whose only element is Nothing, so the
            ' array's length doesn't reveal emptiness; check Count instead.
            ReDim a(0, 0)
        End If

        Return a
    End Function

    ''' <summary>
    ''' Returns the index of the first entry with the given MonitorID, or -1; the Long loop
    ''' counter is narrowed to Integer on return. Save relies on the -1 to turn unknown IDs into
    ''' a no-op.
    ''' </summary>
    Public Function Find(ByVal MonitorID As Long) As Integer

        Dim tmpsnmpMonitor As New SNMPMonitorConfiguration
        Dim i As Long

        For i = 0 To SNMPMonitorArray.Count - 1
            tmpsnmpMonitor = SNMPMonitorArray(i)
            If tmpsnmpMonitor.MonitorID = MonitorID Then
                Return (i)
            End If
        Next
        tmpsnmpMonitor = Nothing
        Return -1
    End Function
    ''' <summary>
    ''' String counterpart of Find used by SaveUnique: first match on MonitorUniqueID, -1 on a
    ''' miss.
    ''' </summary>
    Public Function Find(ByVal UniqueMonitorID As String) As Integer

        Dim tmpsnmpMonitor As New SNMPMonitorConfiguration
        Dim i As Long

        For i = 0 To SNMPMonitorArray.Count - 1
            tmpsnmpMonitor = SNMPMonitorArray(i)
            If tmpsnmpMonitor.MonitorUniqueID = UniqueMonitorID Then
                Return (i)
            End If
        Next
        tmpsnmpMonitor = Nothing
        Return -1
    End Function


End Class

''' <summary>
''' Generic List-backed counterpart of SNMPMonitorCollection that also satisfies IList(Of
''' SNMPMonitorConfiguration), so it can be handed to code expecting that interface; its ID
''' lookups, Save and getList mirror the untyped class.
''' </summary>
<Serializable()> Public Class SnmpMonitorList
    Implements System.Collections.Generic.IList(Of SNMPMonitorConfiguration)
    Public CreationDate As String

    Private SNMPMonitorArray As List(Of SNMPMonitorConfiguration)

    Public Sub New()
        SNMPMonitorArray = New List(Of SNMPMonitorConfiguration)
    End Sub

    Public Sub Add(ByVal item As SNMPMonitorConfiguration) Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).Add
        SNMPMonitorArray.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).Clear
        SNMPMonitorArray.Clear()
    End Sub

    Public Function Contains(ByVal item As SNMPMonitorConfiguration) As Boolean Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).Contains
        Return SNMPMonitorArray.Contains(item)
    End Function

    Public Sub CopyTo(ByVal array() As SNMPMonitorConfiguration, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).CopyTo
        SNMPMonitorArray.CopyTo(array, arrayIndex)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).Count
        Get
            Return SNMPMonitorArray.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).IsReadOnly
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Three Remove overloads share the name: an Integer picks this positional version, a Long
    ''' picks removal by MonitorID, and an SNMPMonitorConfiguration picks the interface method
    ''' that removes by equality. A bad index here is swallowed and 0 returned.
    ''' </summary>
    Public Function Remove(ByVal Index As Integer) As Integer

        Try
            SNMPMonitorArray.RemoveAt(Index)
            Return (SNMPMonitorArray.Count)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' First-match removal by MonitorID with an early return after RemoveAt, because the For
    ''' bound was fixed before the list shrank; a miss leaves the list unchanged and returns the
    ''' current count.
    ''' </summary>
    Public Function Remove(ByVal snmpMonitorID As Long) As Integer

        Try
            Dim tmpMonitorConfiguration As SNMPMonitorConfiguration
            Dim Index As Integer

            For Index = 0 To SNMPMonitorArray.Count - 1
                tmpMonitorConfiguration = SNMPMonitorArray(Index)
                If tmpMonitorConfiguration.MonitorID = snmpMonitorID Then
                    SNMPMonitorArray.RemoveAt(Index)
                    Return (SNMPMonitorArray.Count)
                End If
            Next
            Return (SNMPMonitorArray.Count)

        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Interface removal through List.Remove, which uses the default equality comparer for the
    ''' item type and returns False when nothing was removed.
    ''' </summary>
    Public Function Remove(ByVal item As SNMPMonitorConfiguration) As Boolean Implements System.Collections.Generic.ICollection(Of SNMPMonitorConfiguration).Remove
        Return SNMPMonitorArray.Remove(item)
    End Function

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of SNMPMonitorConfiguration) Implements System.Collections.Generic.IEnumerable(Of SNMPMonitorConfiguration).GetEnumerator
        Return SNMPMonitorArray.GetEnumerator
    End Function

    Public Function IndexOf(ByVal item As SNMPMonitorConfiguration) As Integer Implements System.Collections.Generic.IList(Of SNMPMonitorConfiguration).IndexOf
        Return SNMPMonitorArray.IndexOf(item)
    End Function

    ''' <summary>
    ''' Unlike SNMPMonitorCollection.Insert, errors are not caught: an index beyond Count throws
    ''' ArgumentOutOfRangeException to the caller.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As SNMPMonitorConfiguration) Implements System.Collections.Generic.IList(Of SNMPMonitorConfiguration).Insert
        SNMPMonitorArray.Insert(index, item)
    End Sub

    Default Public Property Item(ByVal index As Integer) As SNMPMonitorConfiguration Implements System.Collections.Generic.IList(Of SNMPMonitorConfiguration).Item
        Get
            Return SNMPMonitorArray.Item(index)
        End Get
        Set(ByVal value As SNMPMonitorConfiguration)
            SNMPMonitorArray.Item(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Positional removal that lets out-of-range indexes throw, in contrast to the swallowing
    ''' Remove(Integer) above.
    ''' </summary>
    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of SNMPMonitorConfiguration).RemoveAt
        SNMPMonitorArray.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' Non-generic enumerator required by IEnumerable; it hands out the same List enumerator,
    ''' so changing the list during a For Each throws InvalidOperationException.
    ''' </summary>
    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return SNMPMonitorArray.GetEnumerator
    End Function


    Public ReadOnly Property getMonitorUnique(ByVal UniqueID As String) As SNMPMonitorConfiguration
        Get
            Dim tmpMonitor As SNMPMonitorConfiguration
            For Each tmpMonitor In SNMPMonitorArray
                If tmpMonitor.MonitorUniqueID = UniqueID Then
                    Return tmpMonitor
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Replaces the entry with the same MonitorID; an unknown ID makes Find return -1, the List
    ''' indexer throws and the error is swallowed, leaving the list unchanged.
    ''' </summary>
    Public Sub Save(ByVal SNMPMonitor As SNMPMonitorConfiguration)

        Try
            'Find correct SNMPMonitor Index
            Dim MonitorID As Long
            Dim Index As Integer

            MonitorID = SNMPMonitor.MonitorID
            Index = Me.Find(MonitorID)

            SNMPMonitorArray(Index) = SNMPMonitor

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same replace-in-place rule as Save, keyed on MonitorUniqueID.
    ''' </summary>
    Public Sub SaveUnique(ByVal Monitor As SNMPMonitorConfiguration)

        Try
            'Find correct SNMPMonitor Index
            Dim UniqueMonitorID As String
            Dim Index As Integer

            UniqueMonitorID = Monitor.MonitorUniqueID
            Index = Me.Find(UniqueMonitorID)

            SNMPMonitorArray(Index) = Monitor

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same 2-row layout as SNMPMonitorCollection.getList, but members are typed here and the
    ''' Long MonitorID is converted to String on assignment. An empty list returns a 1x1 array
    ''' holding Nothing.
    ''' </summary>
    Public Function getList() As Array

        Dim a(0, 0) As String
        If SNMPMonitorArray.Count > 0 Then
            ReDim a(1, SNMPMonitorArray.Count - 1)
            Dim i As Long

            For i = 0 To SNMPMonitorArray.Count - 1
                a(0, i) = SNMPMonitorArray(i).MonitorID
                a(1, i) = SNMPMonitorArray(i).Description
            Next
        Else
            ReDim a(0, 0)
        End If

        Return a
    End Function

    ''' <summary>
    ''' First index with the given MonitorID, or -1; Save relies on the -1 to make unknown
    ''' monitors a no-op.
    ''' </summary>
    Public Function Find(ByVal MonitorID As Long) As Integer

        Dim tmpsnmpMonitor As New SNMPMonitorConfiguration
        Dim i As Long

        For i = 0 To SNMPMonitorArray.Count - 1
            tmpsnmpMonitor = SNMPMonitorArray(i)
            If tmpsnmpMonitor.MonitorID = MonitorID Then
                Return (i)
            End If
        Next
        tmpsnmpMonitor = Nothing
        Return -1
    End Function
    Public Function Find(ByVal UniqueMonitorID As String) As Integer

        Dim tmpsnmpMonitor As New SNMPMonitorConfiguration
        Dim i As Long

        For i = 0 To SNMPMonitorArray.Count - 1
            tmpsnmpMonitor = SNMPMonitorArray(i)
            If tmpsnmpMonitor.MonitorUniqueID = UniqueMonitorID Then
                Return (i)
            End If
        Next
        tmpsnmpMonitor = Nothing
        Return -1
    End Function

End Class


''' <summary>
''' Settings for one cached dashboard chart, keyed by ChartCacheID inside
''' ChartCacheConfCollection. It has no constructor, so DeviceGroups and ConfigurationList stay
''' Nothing until a caller assigns lists to them.
''' </summary>
<Serializable()> Public Class ChartCacheConf
    Public ChartCacheID As String
    Public ChartToken As String
    Public ChartGroup As String
    Public Enabled As Boolean
    Public LastRun As Long
    Public LastQueryTime As Long
    Public UpdateTimeRange As DashboardReportQueryInterval
    Public PredefinedTimerange As PredefinedReportTime

    Public DashboardDescription As String
    Public ReportName As String
    Public ReportDescription As String
    Public Style As DashboardObjectStyle
    Public GaugeStyle As DashboardGaugeStyle
    Public Devicedescription As String
    Public deviceip As Long

    Public DeviceGroups As List(Of DeviceGroupData)

    Public MonitorType As MonitorType
    Public SNMPInterfaceDescrition As String
    Public SNMPInterfaceNr As Long
    Public SNMPInterfaceType As SNMP_InterfaceType
    Public MonitorDescription As String
    Public MonitorID As Long
    Public MonitorLegend As String
    Public MonitorBucketKey As String
    Public MonitorListID As String
    Public ValueFormat As ScaleFormat

    Public AutoScaleMaxValue As Boolean
    Public MinValue As Double
    Public MaxValue As Double

    Public EnableThresHold As Boolean
    Public WarningThreshold As Double
    Public AlertThreshold As Double
    Public NormalColor As String
    Public WarningColor As String
    Public AlertColor As String
    Public MaxColor As String
    Public ShowNormalColor As Boolean
    Public ShowMaxColor As Boolean
    Public TableStyle As DashboardTableStyle
    Public Url As String
    Public Zoom As Integer
    Public ConfigurationList As List(Of String)

End Class

''' <summary>
''' ArrayList-backed store of chart cache settings keyed by ChartCacheID. Only the String
''' indexer locks, and it locks the inner ArrayList's SyncRoot rather than the object the
''' SyncRoot property returns. Callers who lock on SyncRoot therefore don't exclude that lookup,
''' and the other members take no lock at all.
''' </summary>
<Serializable()> Public Class ChartCacheConfCollection
    Implements System.Collections.ICollection
    Public CreationDate As String
    Private ChartCacheArray As ArrayList

    Public Sub New()
        ChartCacheArray = New ArrayList
    End Sub

    Default Public Property Item(ByVal index As Integer) As ChartCacheConf
        Get
            Return ChartCacheArray(index)
        End Get
        Set(ByVal value As ChartCacheConf)
            ChartCacheArray(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the first entry whose ChartCacheID matches, or Nothing for a null or empty ID, a
    ''' miss or any exception. It iterates a ToArray copy, so changes to the collection during
    ''' the loop can't raise the enumerator's InvalidOperationException. Returning from inside
    ''' SyncLock still releases the lock.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal ChartCacheID As String) As ChartCacheConf
        Get

            If String.IsNullOrEmpty(ChartCacheID) = False Then
                Try
                    SyncLock ChartCacheArray.SyncRoot
                        For Each ChartConf As ChartCacheConf In ChartCacheArray.ToArray()
                            If ChartConf.ChartCacheID = ChartCacheID Then
                                Return ChartConf
                            End If
                        Next
                    End SyncLock
                Catch ex As Exception

                End Try
            End If
            Return Nothing

        End Get
    End Property

#Region "Collection implementation"
    Public Sub CopyTo(ByVal a As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        ChartCacheArray.CopyTo(a, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return ChartCacheArray.Count
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.ICollection.GetEnumerator
        Return ChartCacheArray.GetEnumerator
    End Function


#End Region

    ''' <summary>
    ''' Returns the new Count, not the index of the added entry. Duplicate ChartCacheIDs are
    ''' accepted, and ID lookups then see only the earliest one.
    ''' </summary>
    Public Function Add(ByVal ChartConf As ChartCacheConf) As Integer

        ChartCacheArray.Add(ChartConf)
        Return (ChartCacheArray.Count)
    End Function

    ''' <summary>
    ''' Positional removal; the String overload below removes by ID. A bad index is swallowed
    ''' and the default 0 returned.
    ''' </summary>
    Public Function Remove(ByVal Index As Integer) As Integer

        Try
            ChartCacheArray.RemoveAt(Index)
            Return (ChartCacheArray.Count)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Removes the first entry with the given ChartCacheID and returns the remaining count, or
    ''' the unchanged count on a miss. The early return after RemoveAt keeps the loop from
    ''' reading past the list that just shrank.
    ''' </summary>
    Public Function Remove(ByVal ChartCacheID As String) As Integer

        Try
            Dim ChartConf As ChartCacheConf
            Dim i As Integer

            For i = 0 To ChartCacheArray.Count - 1
                ChartConf = ChartCacheArray(i)
                If ChartConf.ChartCacheID = ChartCacheID Then
                    ChartCacheArray.RemoveAt(i)
                    Return (ChartCacheArray.Count)
                End If
            Next
            Return (ChartCacheArray.Count)

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Positional removal that returns 0 on failure, the same value as removing the only entry.
    ''' </summary>
    Public Function RemoveAt(ByVal Index As Integer) As Integer

        Try
            ChartCacheArray.RemoveAt(Index)
            Return (ChartCacheArray.Count)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Accepts any Object. Something that isn't a ChartCacheConf makes the positional getter
    ''' and Find throw InvalidCastException when they reach it, while the String indexer,
    ''' Contains and Save catch it, returning Nothing, returning False and saving nothing.
    ''' </summary>
    Public Function Insert(ByVal Index As Integer, ByVal Item As Object) As Integer

        Try
            ChartCacheArray.Insert(Index, Item)
            Return (ChartCacheArray.Count)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Replaces the entry with the same ChartCacheID; an unknown ID gives -1 from Find, the
    ''' assignment throws and is swallowed, so Save never adds.
    ''' </summary>
    Public Sub Save(ByVal ChartCache As ChartCacheConf)

        Try
            'Find correct ChartCache Index
            Dim ChartCacheID As String
            Dim Index As Integer

            ChartCacheID = ChartCache.ChartCacheID
            Index = Me.Find(ChartCacheID)

            ChartCacheArray(Index) = ChartCache

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Linear first-match search returning the index or -1; Save depends on the -1 to skip
    ''' unknown IDs.
    ''' </summary>
    Public Function Find(ByVal ChartCacheID As String) As Integer

        Dim tmpChartCacheConf As New ChartCacheConf
        Dim i As Long

        For i = 0 To ChartCacheArray.Count - 1
            tmpChartCacheConf = ChartCacheArray(i)
            If tmpChartCacheConf.ChartCacheID = ChartCacheID Then
                Return (i)
            End If
        Next
        tmpChartCacheConf = Nothing
        Return -1
    End Function

    ''' <summary>
    ''' Same scan as Find reduced to a Boolean; any exception during the scan is swallowed and
    ''' yields the default False.
    ''' </summary>
    Public Function Contains(ByVal ChartCacheID As String) As Boolean

        Try
            Dim tmpChartCacheConf As New ChartCacheConf
            Dim i As Long

            For i = 0 To ChartCacheArray.Count - 1
                tmpChartCacheConf = ChartCacheArray(i)
                If tmpChartCacheConf.ChartCacheID = ChartCacheID Then
                    Return True
                End If
            Next
            tmpChartCacheConf = Nothing
            Return False
        Catch ex As Exception

        End Try
    End Function


End Class

''' <summary>
''' List-backed IList of devices found by a discovery run, plus summary fields for the run.
''' DiscoveredDevices, NotDiscoveredetDevices and DiscoveryTimespan are plain fields that Add,
''' Remove and Clear never update, so they can disagree with Count unless the caller maintains
''' them.
''' </summary>
<Serializable()> Public Class DiscoveredDevicesCollection
    Implements System.Collections.Generic.IList(Of DiscoveredDevice)

    Public DiscoveredDevices As Long
    Public NotDiscoveredetDevices As Long
    Public DiscoveryTimespan As TimeSpan
    Private DeviceSettingsArray As List(Of DiscoveredDevice)

    Public Sub New()
        DeviceSettingsArray = New List(Of DiscoveredDevice)
    End Sub

#Region "IList"
    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public Function IndexOf(ByVal Item As DiscoveredDevice) As Integer
        Return DeviceSettingsArray.IndexOf(Item)
    End Function

    Public Function Contains(ByVal Item As DiscoveredDevice) As Boolean Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).Contains
        Return DeviceSettingsArray.Contains(Item)
    End Function


    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).Count
        Get
            Return DeviceSettingsArray.Count
        End Get
    End Property

    ''' <summary>
    ''' Not marked Default, so through a variable of this class type the list is indexed as
    ''' Item(i) rather than coll(i); through an IList(Of DiscoveredDevice) reference the
    ''' interface's default indexer applies.
    ''' </summary>
    Public Property Item(ByVal index As Integer) As DiscoveredDevice Implements System.Collections.Generic.IList(Of DiscoveredDevice).Item
        Get
            Return DeviceSettingsArray(index)
        End Get
        Set(ByVal value As DiscoveredDevice)
            DeviceSettingsArray(index) = value
        End Set
    End Property

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of DiscoveredDevice) Implements System.Collections.Generic.IEnumerable(Of DiscoveredDevice).GetEnumerator
        Return DeviceSettingsArray.GetEnumerator
    End Function


    Public Sub Add(ByVal newDeviceSettings As DiscoveredDevice) Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).Add
        DeviceSettingsArray.Add(newDeviceSettings)
    End Sub

    ''' <summary>
    ''' Errors are swallowed: an index beyond Count leaves the list unchanged with no sign to
    ''' the caller.
    ''' </summary>
    Public Sub Insert(ByVal Index As Integer, ByVal Item As DiscoveredDevice) Implements System.Collections.Generic.IList(Of DiscoveredDevice).Insert
        Try
            DeviceSettingsArray.Insert(Index, Item)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).Clear
        DeviceSettingsArray.Clear()
    End Sub

    ''' <summary>
    ''' Removes by the item's equality and returns False when it was not present.
    ''' </summary>
    Public Function Remove(ByVal Item As DiscoveredDevice) As Boolean Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).Remove
        Try
            Return DeviceSettingsArray.Remove(Item)
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' An out-of-range index is ignored silently.
    ''' </summary>
    Public Sub RemoveAt(ByVal Index As Integer) Implements System.Collections.Generic.IList(Of DiscoveredDevice).RemoveAt
        Try
            DeviceSettingsArray.RemoveAt(Index)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the entry whose IPAddress matches the incoming device's. Unlike the other Save
    ''' methods nothing is caught here, so a device not already in the list makes Find return -1
    ''' and the List indexer throw ArgumentOutOfRangeException to the caller.
    ''' </summary>
    Public Sub Save(ByVal inDeviceSettings As DiscoveredDevice)

        Dim Device As String
        Dim Index As Integer

        Device = inDeviceSettings.IPAddress.ToString
        Index = Find(Device)
        DeviceSettingsArray(Index) = inDeviceSettings

    End Sub
    ''' <summary>
    ''' Same 2-row layout as SnmpMonitorList.getList: row 0 the IPAddress as decimal text (the
    ''' key of Find and Save), row 1 the DNSName; an empty list returns a 1x1 array holding Nothing.
    ''' </summary>
    Public Function getList() As Array

        Dim a(0, 0) As String
        If DeviceSettingsArray.Count > 0 Then
            ReDim a(1, DeviceSettingsArray.Count - 1)
            Dim i As Long

            For i = 0 To DeviceSettingsArray.Count - 1
                a(0, i) = DeviceSettingsArray(i).IPAddress
                a(1, i) = DeviceSettingsArray(i).DNSName
            Next
        Else
            ReDim a(0, 0)
        End If

        Return a
    End Function
    ''' <summary>
    ''' Matches on the decimal text of each device's Long IPAddress, so the argument must be in
    ''' that form: an IPAddress of 12345 matches only "12345". Returns the first matching index
    ''' or -1.
    ''' </summary>
    Public Function Find(ByVal Device As String) As Integer

        Dim tmpDeviceSettings As New DiscoveredDevice
        Dim i As Long

        For i = 0 To DeviceSettingsArray.Count - 1
            tmpDeviceSettings = DeviceSettingsArray(i)
            If tmpDeviceSettings.IPAddress.ToString = Device Then
                Return (i)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Private, so this List.IndexOf-based implementation is reachable only through an IList(Of
    ''' DiscoveredDevice) reference.
    ''' </summary>
    Private Function IndexOf1(ByVal item As DiscoveredDevice) As Integer Implements System.Collections.Generic.IList(Of DiscoveredDevice).IndexOf
        Return DeviceSettingsArray.IndexOf(item)
    End Function


    Public Sub CopyTo(ByVal array() As DiscoveredDevice, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of DiscoveredDevice).CopyTo
        DeviceSettingsArray.CopyTo(array, arrayIndex)
    End Sub


    ''' <summary>
    ''' Also private; For Each over a variable typed as this class binds to the public generic
    ''' GetEnumerator instead.
    ''' </summary>
    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return DeviceSettingsArray.GetEnumerator
    End Function
#End Region

End Class

<Serializable> Public Class PingReplyStatus

    Public RTT As Long
    Public TTL As Integer
    Public Status As Boolean
    Public IPAddress As String
    Public MacAddress As String
    Public Buffer() As Byte
    Public StatusText As String
End Class

''' <summary>
''' One device found by discovery. The constructor creates an empty DNSAlias list, so a new
''' instance never has it as Nothing. IPAddress is a Long, and DiscoveredDevicesCollection.Find
''' keys devices on its decimal text.
''' </summary>
<Serializable()> Public Class DiscoveredDevice
    Public Active As Boolean
    Public IPAddress As Long
    Public DNSName As String
    Public DNSAlias As ArrayList
    Public MacAddress As String

    Public NetworkAgentID As String
    Public VirtualInfrastructureID As String
    Public InstanceUUID As String
    Public GuestState As String
    Public GuestToolState As String

    Public RTT As Long
    'SNMP
    Public SNMPSupport As Boolean
    Public SNMPCommunity As String


    Public CredentialWMI_ID As String
    Public CredentialSNMP_ID As String
    Public CredentialVMware_ID As String
    Public CredentialTelnetSSH_ID As String
    Public CredentialWeb_ID As String

    Public SNMP_OID As String
    Public SNMP_SystemDescription As String
    Public SNMP_SystemName As String
    Public SNMP_SystemLocation As String
    Public SNMP_SystemContact As String

    Public DeviceType As String

    'WMI
    Public WMISupport As Boolean
    Public WMIOperatingSystem As String
    Public WMIUsername As String
    Public WMIPassword As String

    Public WMIDomain As String

    Public Sub New()
        DNSAlias = New ArrayList()
    End Sub
End Class


''' <summary>
''' Parameters for one discovery scan, with the StartIP and EndIP bounds held as Long values.
''' The constructor creates an empty Credentials list, so callers can add to it right away.
''' </summary>
<Serializable()> Public Class DiscoverySettings
    Public ID As String
    Public Descriptions As String
    Public NetworkAgentID As String
    Public Credentials As List(Of DeviceCredential)
    Public useArp As Boolean
    Public useSNMP As Boolean
    Public useWMI As Boolean
    Public useIcmp As Boolean
    Public SNMPTimeout As Integer
    Public WMITimeout As Integer
    Public ICMPTimeout As Integer
    Public StartIP As Long
    Public EndIP As Long

    Public Sub New()
        Credentials = New List(Of DeviceCredential)
    End Sub
End Class

<Serializable> Public Class WindowsServiceInfo
    Public DisplayName As String
    Public StartMode As String
    Public State As String
    Public Name As String
    Public Description As String
    Public ResponseTime As Long
    Public PathName As String
    Public StartName As String 'Used startname of account to run service
    Public ProcessID As Integer

End Class

<Serializable> Public Class WindowsServiceInstallInfo
    Public DisplayName As String
    Public StartMode As String
    Public State As String
    Public Name As String
    Public Description As String


    Public InstallState As WindowsServiceInstallState

End Class
<Serializable()> Public Class WindowsServicesBaseline
    Public BaselineID As String
    Public DeviceID As String
    Public Hostname As String
    Public IPAddress As String
    Public BaselineDatetime As DateTime

    Public BaselineStatus As Boolean
    Public CompareFile As String
    Public CurrentFile As String
    Public DiffStatus As Boolean

    Public ApprovalDatetime As DateTime
    Public ApprovedBy As String
    Public ApprovalState As Boolean
    Public Description As String

End Class
<Serializable()> Public Class WindowsServicesDumpHeaderFile
    Public Filename As String
    Public FileDatetime As DateTime
    Public ServicesCount As Integer
    Public Description As String
End Class

''' <summary>
''' Baselines has no initializer, so it is Nothing until a caller assigns a list.
''' </summary>
<Serializable()> Public Class WindowsServicesReport
    Public Description As String
    Public ReportDatetime As DateTime
    Public Baselines As List(Of WindowsServicesBaseline)
End Class

<Serializable()> Public Class WindowsEventlogInfo
    Public LogName As String
    Public NumberOfRecords As Long
End Class
<Serializable()> Public Class LogMessageClass
    Public mLogMessage As String
    Public mCount As Long
End Class
''' <summary>
''' EventActionClass, DenySourceClass and EventFilter carry no Serializable attribute, unlike
''' their neighbours, so binary serialization of any object graph that reaches one of them fails
''' with a SerializationException.
''' </summary>
Public Class EventActionClass
    Public mEventLogMessage As String
    Public mEventAction As Object
    Public mEventFilter As Collection
End Class
''' <summary>
''' Every field, ports and counts included, is a String, so callers must parse denycount before
''' doing arithmetic on it.
''' </summary>
Public Class DenySourceClass
    Public sourceip As String
    Public sourceport As String
    Public destip As String
    Public destport As String
    Public prototype As String
    Public Ack As String
    Public denycount As String

End Class

Public Class EventFilter
    Public FilterName As String
    Public FilterData As Object
End Class
<Serializable()> Public Class DeviceStatisticsClass
    Public mtotalSyslogCounts As Long

    Public mLastEvent As Date
    ''' <summary>
    ''' Both severity arrays are declared with upper bound 13, giving 14 slots each, indices 0
    ''' through 13; an index of 14 throws IndexOutOfRangeException.
    ''' </summary>
    Public SyslogEventsBySeverity(13) As Long
    Public CollectedSyslogEventBySeverity(13) As Long
End Class
