Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

''' <summary>
''' Component wrapper that hands repKUFKIF to the Crystal Reports cache.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedrepKUFKIF
    Inherits Component
    Implements ICachedReport

#Region " Auto-Generated Cached Report Code "
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        '**********************************************************************
        ' You can add your own code here to customize the cache key.  
        ' The default cache key is auto-generated.  For pooling to work correctly,
        ' the key must be unique, and it must represent the state of the report.
        ' Some examples of things you might want to include in the key include:
        '     request.ReportSourceName()
        '     request.ParameterFields("MyParameterName").CurrentValues(0).Value
        '     request.LogonInfo(0).TableLogonInfo.ConnectionInfo.UserID
        '********************************************************************** 

        Return key
    End Function
    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' The new report gets this component's Site, so both share one container.
        Dim reportDoc As repKUFKIF = New repKUFKIF()
        reportDoc.Site = Me.Site()
        Return reportDoc
    End Function
    ''' <summary>
    ''' The setter discards its value, so the timeout is always DEFAULT_TIMEOUT.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property
    ''' <summary>
    ''' Always True. Assignments are ignored.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' Always False, so cached instances do not share database logon info. Assignments are ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

#End Region
End Class
