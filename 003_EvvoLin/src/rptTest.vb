' Wraps the embedded layout rptTest.rpt in a typed report class with five positional section
' getters and no parameter accessor. The accompanying component CachedrptTest creates instances
' for report viewers. The report class pins its resource names and NewGenerator to constant values
' and ignores any assignment to them. The cached component reports fixed cache settings and leaves
' the cache key to the engine by returning Nothing.
Imports System.ComponentModel

Public Class rptTest
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' ResourceName and FullResourceName are both fixed. Renaming rptTest.rpt requires changing
    ''' both strings, or the layout will no longer be found.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptTest.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' The EvvoLin. prefix has to match the name under which the layout is embedded in the
            ' assembly.
            Return "EvvoLin.rptTest.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Section1 through Section5 map in order to indices 0 through 4. Adding or removing a section
    ''' in the layout shifts which section each property returns.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

End Class

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptTest
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' IsCacheable, ShareDBLogonInfo and CacheTimeOut all return constants and discard whatever is
    ''' assigned to them.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' False, so each report created from this component keeps its own database logon information.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Every call builds a new rptTest. Whether that instance is reused is decided by the
        ' viewer, using IsCacheable and CacheTimeOut.
        Dim rpt As rptTest = New rptTest
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The key for caching is formed from the rpt filename
        ' This means all instances of this report will share the same cache.
        ' If you wish to modify the cache key, return a string that 
        ' represents the key.
        Dim key As String = Nothing
        Return key
    End Function
End Class
