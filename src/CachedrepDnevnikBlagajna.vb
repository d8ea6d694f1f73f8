' Supplies a cacheable Crystal Reports source for repDnevnikBlagajna. The report engine calls
' CreateReport to build the report and reads the properties to learn that results may be cached
' for the default timeout, without shared database logon info, under a key the engine generates
' itself.
Imports Microsoft.VisualBasic
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrepDnevnikBlagajna
Inherits Component
Implements ICachedReport
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The setter discards its value, so the engine always sees True whatever is assigned.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Assignments are ignored here too, so changing the timeout means changing this getter or the
    ''' shared constant.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As repDnevnikBlagajna = New repDnevnikBlagajna()
        ' Each call returns a new report instance; only the Site is carried over from this
        ' component.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request argument is never read, so every request falls back to the engine's own key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        'Implement the following method if you want to customize
        'the Cache Key used for caching reports.  If you return
        'null, then a Cache Key will be automatically generated.

        Return key
    End Function
End Class
