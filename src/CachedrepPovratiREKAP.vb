' Supplies a cache-aware Crystal Reports source for the repPovratiREKAP report. The framework gets
' each report instance from CreateReport and takes the cache behaviour from the properties. These
' are constants: cacheable, no shared logon info, and CachedReportConstants.DEFAULT_TIMEOUT as the
' timeout. The setters are empty, so writes are ignored.
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrepPovratiREKAP
Inherits System.ComponentModel.Component
Implements CrystalDecisions.ReportSource.ICachedReport

    Public Overridable Function GetCustomizedCacheKey(request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The key is left as Nothing for any request, and no request data is used.
        Dim key As String = Nothing

        Return key
    End Function

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements ICachedReport.CreateReport
        Dim report As New repPovratiREKAP()
        ' The report shares this component's Site, so both belong to the same container.
        report.Site = Me.Site

        Return report
    End Function


    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property
End Class
