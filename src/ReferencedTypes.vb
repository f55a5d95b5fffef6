' Types that the wrappers and records in DiscoverySettings.vb refer to, with only the members
' that file uses. The enums name no values of their own there, so each holds its default alone.
<Serializable()> Public Class SNMPMonitorConfiguration
    Public MonitorID As Long
    Public MonitorUniqueID As String
    Public Description As String
End Class

''' <summary>
''' One entry of DiscoverySettings.Credentials; ID is the key that the Credential*_ID fields of
''' DiscoveredDevice hold.
''' </summary>
<Serializable()> Public Class DeviceCredential
    Public ID As String
End Class

<Serializable()> Public Class DeviceGroupData
End Class

Public Enum DashboardReportQueryInterval
    None
End Enum

Public Enum PredefinedReportTime
    None
End Enum

Public Enum DashboardObjectStyle
    None
End Enum

Public Enum DashboardGaugeStyle
    None
End Enum

Public Enum MonitorType
    None
End Enum

Public Enum SNMP_InterfaceType
    None
End Enum

Public Enum ScaleFormat
    None
End Enum

Public Enum DashboardTableStyle
    None
End Enum

Public Enum WindowsServiceInstallState
    None
End Enum
