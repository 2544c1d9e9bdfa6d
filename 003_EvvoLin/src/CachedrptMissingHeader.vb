' Wraps rptMissingHeader as an ICachedReport component for the Crystal Reports cache. The cache
' reads the fixed settings below, calls CreateReport when it needs a report object, and asks
' GetCustomizedCacheKey for the entry key. Each setter discards its value, so a subclass must
' override a property to change a setting.
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptMissingHeader
	Inherits Component
	Implements CrystalDecisions.ReportSource.ICachedReport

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
	''' Returns the shared DEFAULT_TIMEOUT constant. An assigned TimeSpan is ignored.
	''' </summary>
	Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
		Get
			Return CachedReportConstants.DEFAULT_TIMEOUT
		End Get
		Set(ByVal Value As System.TimeSpan)
		End Set
	End Property

	''' <summary>
	''' Builds a new rptMissingHeader on each call and gives it this component's Site. If this
	''' component is not sited, Site is Nothing and the report is unsited too.
	''' </summary>
	Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
		Dim rptDoc As rptMissingHeader
		rptDoc = New rptMissingHeader()
		rptDoc.Site = Site
		Return rptDoc
	End Function

	''' <summary>
	''' The request argument is never read, so the returned key does not vary from one request to
	''' another.
	''' </summary>
	Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		Dim key As String
		' The key will default to ReportName if null is returned.  The 
		' ReportName is equivalent to Report.FileName for RPT file based 
		' reports and the URL for the strong-typed based reports.
		key = Nothing
		Return key
	End Function
End Class
