''' <summary>
''' Wraps the repNalog report so Crystal Reports can create and cache it through ICachedReport.
''' CreateReport builds a fresh report on each call, and the other members return fixed values whose
''' setters discard whatever is assigned.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedrepNalog
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
#Region " Report Designer Generated Code "
#Region " ReportSource Code "
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As New repNalog
        ' The new report gets this component's Site, so it sits in the same container as its
        ' wrapper.
        rpt.Site = Me.Site
        CreateReport = rpt
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing is returned for every request, so the request context never shapes the cache
        ' key.
        Dim key As String = Nothing
        GetCustomizedCacheKey = key
    End Function
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Caching always stays on, since the empty setter ignores assignments.
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Database logon info is never shared.
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout is always the library's default constant.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property
#End Region
#End Region
End Class
