' Supplies the rptWorksheet report to the Crystal Reports caching machinery as a toolbox
' component. The cache calls CreateReport when it needs a document and reads the fixed property
' values below to decide whether, and for how long, to cache it. The class keeps no fields, so no
' state carries over between calls.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptValidation
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    #Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

    #End Region


    ''' <summary>
    ''' Each call builds a new rptValidation. Passing on this component's Site lets the report reach
    ''' the same container services as its host.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As rptValidation = New rptValidation
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request argument is never read, so every request gets the same Nothing result.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        ' Default implementation, the ReportSource object will decide how to build a key
        Return key
    End Function

    ''' <summary>
    ''' The getter returns a constant and the setter discards its value, so assigning False from
    ''' outside does not stop caching.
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
    ''' Database logon details are never shared between cached instances, and the setter ignores any
    ''' attempt to change that.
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
    ''' The timeout is always the library's default constant. Any value that is set is dropped.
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
