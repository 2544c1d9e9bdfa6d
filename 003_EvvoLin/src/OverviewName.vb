' Binds the embedded OverviewName.rpt layout to a strongly typed ReportClass. The resource-name
' overrides tell the base class which manifest resource holds the layout. The read-only accessors
' then fetch sections and the Lang parameter from the loaded definition by fixed position. Every
' override ignores assignment, so the resource a given instance loads cannot be redirected at run
' time.
Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Public Class OverviewName
	Inherits ReportClass

	Public Sub New()
		MyBase.New()
	End Sub

	Public Overrides Property ResourceName() As String
		Get
			Return "OverviewName.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	Public Overrides Property NewGenerator() As Boolean
		Get
			Return True
		End Get
		Set(ByVal Value As Boolean)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' The base class looks the layout up by this namespace-qualified name. The EvvoLin prefix and
	''' the file name must both match the embedded resource, or loading breaks after a rename on
	''' either side.
	''' </summary>
	Public Overrides Property FullResourceName() As String
		Get
			Return "EvvoLin.OverviewName.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' The section accessors index ReportDefinition.Sections by position, covering 0 through 4
	''' here. Browsable(False) hides them from the property grid, and Hidden keeps the designer from
	''' serializing them. If sections are added to or removed from the .rpt, these indices shift and
	''' the accessors return the wrong section.
	''' </summary>
	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section1() As Section
		Get
			Return Me.ReportDefinition.Sections(0)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section2() As Section
		Get
			Return Me.ReportDefinition.Sections(1)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section3() As Section
		Get
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section4() As Section
		Get
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section5() As Section
		Get
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property

	''' <summary>
	''' Lang is read as parameter index 0, so it must stay the first parameter field defined in the
	''' report.
	''' </summary>
	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Parameter_Lang() As IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(0)
		End Get
	End Property
End Class
