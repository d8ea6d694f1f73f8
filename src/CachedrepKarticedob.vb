' Exposes repKarticedob to the Crystal Reports engine as a cached report. The engine obtains
' report instances through CreateReport, and the properties fix the caching policy: always
' cacheable, no shared logon info, the shared default timeout, and no custom cache key.
Imports Microsoft.VisualBasic
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrepKarticedob
Inherits Component
Implements ICachedReport
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Setting this property has no effect because the setter body is empty.
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Fixed at False regardless of what a caller assigns.
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Every cached report class here reads the same CachedReportConstants value, so
            ' changing it changes them all.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As repKarticedob = New repKarticedob()
        ' A fresh repKarticedob is built per call and given this component's Site before it is
        ' returned.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing is returned for any request, since the request context is not used.
        Dim key As String = Nothing

        'Implement the following method if you want to customize
        'the Cache Key used for caching reports.  If you return
        'null, then a Cache Key will be automatically generated.

        Return key
    End Function
End Class
