' Supplies the rptWorksheet report to the Crystal Reports caching machinery as a toolbox
' component. The cache asks CreateReport for a document and decides caching from the constant
' property values below. The class holds no state, so repeated calls behave the same way.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptWorksheet
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region


    ''' <summary>
    ''' Each call returns a new rptWorksheet rather than a shared one. Copying this component's Site
    ''' onto it gives the report the host's container services.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As rptWorksheet = New rptWorksheet
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request is ignored, so the same Nothing result comes back for any RequestContext.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        ' Default implementation, the ReportSource object will decide how to build a key
        Return key
    End Function

    ''' <summary>
    ''' Fixed at True. The empty setter means callers cannot switch caching off through this
    ''' property.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always False, so database logon info is not shared. Writes to this property are silently
    ''' discarded.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As System.Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As System.Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always returns the library's default timeout. A custom TimeSpan assigned here has no effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As System.TimeSpan)
            ' do nothing
        End Set
    End Property

End Class
