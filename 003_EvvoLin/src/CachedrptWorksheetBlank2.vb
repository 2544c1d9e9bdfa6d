''' <summary>
''' Wraps rptWorksheetBlank2 for the ICachedReport interface: the properties return fixed cache
''' settings, and CreateReport builds a new report instance that shares this component's Site.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedrptWorksheetBlank2
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Fixed at True; the setter discards assignments, so caching cannot be turned off
            ' through this property.
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False, whatever is assigned, so no sharing of database logon info is
            ' reported.
            Return False
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Returns the library's default timeout constant; assigned values are ignored.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As System.TimeSpan)
            'Do nothing
        End Set
    End Property
    
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim Report As rptWorksheetBlank2 = new rptWorksheetBlank2()
        ' Gives the new report the same Site as this component.
        Report.Site = Me.Site
        Return Report
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The key is never assigned, so every request gets Nothing rather than a customized key.
        Dim key As String = Nothing
        
        'Do Not include any security information (like username / role in this key, 
        'but something like ReportName, version, parameterfields etc.
        Return key
    End Function
End Class
