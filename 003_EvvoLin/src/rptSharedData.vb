' Wraps the embedded Crystal Reports layout rptSharedData.rpt in a typed report class, and adds a
' component that creates it on demand. The resource-name properties return fixed strings and
' ignore assignments, so the engine always loads this one layout. The section getters and
' Parameter_Lang read ReportDefinition.Sections and DataDefinition.ParameterFields by position.
' They therefore stay correct only while the .rpt keeps that order. CachedrptSharedData implements
' ICachedReport with fixed answers and builds a fresh rptSharedData in CreateReport, handing it
' the component's Site.
Imports System.ComponentModel

Public Class rptSharedData
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The setter discards its value, so assigning a different name never switches the layout that
    ''' is loaded.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptSharedData.rpt"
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

    ''' <summary>
    ''' The EvvoLin. prefix must match the name under which the .rpt is embedded, so renaming the
    ''' file means changing this string and ResourceName together.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "EvvoLin.rptSharedData.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and left out of designer-generated code, because it only
    ''' reaches into the layout that has already been loaded.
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
    Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection1 sits at index 3, between Section3 and Section4, so the property names
            ' do not follow the indices.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Lang() As CrystalDecisions.Shared.IParameterField
        Get
            ' Returns the first parameter field of the layout; if the parameters in the .rpt are
            ' reordered, this returns a different one.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

End Class

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptSharedData
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Fixed at True with the setter ignored, so a viewer that checks this always treats the report
    ''' as cacheable.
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
    ''' False, so each created report keeps its own database logon information rather than sharing
    ''' it.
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
            ' Uses the library's default timeout constant; assigning a TimeSpan has no effect.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As rptSharedData = New rptSharedData
        ' Passing on the component's Site places the new report in the same container as the
        ' component that created it.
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
