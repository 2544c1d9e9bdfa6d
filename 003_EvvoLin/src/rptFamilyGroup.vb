Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Strongly typed wrapper for the embedded rptFamilyGroup.rpt layout, the family group sheet, with
''' five sections and the Lang parameter by position.
''' </summary>
Public Class rptFamilyGroup
	Inherits ReportClass

	''' <summary>
	''' Nothing beyond the base constructor; ReportClass loads the family group layout from the
	''' names below.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Assigning a value has no effect, so the name is always "rptFamilyGroup.rpt".
	''' </summary>
	Public Overrides Property ResourceName() As String
		Get
			Return "rptFamilyGroup.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' Always True; the setter is a no-op.
	''' </summary>
	Public Overrides Property NewGenerator() As Boolean
		Get
			Return True
		End Get
		Set(ByVal Value As Boolean)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' EvvoLin namespace plus ResourceName. Both strings must track the embedded file's name, or
	''' the layout cannot be loaded.
	''' </summary>
	Public Overrides Property FullResourceName() As String
		Get
			Return "EvvoLin.rptFamilyGroup.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' Browsable(False) and the Hidden setting keep the section accessors out of the designer.
	''' </summary>
	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property ReportHeaderSection1() As Section
		Get
			' Index-based lookup: the five bands must stay in this order in rptFamilyGroup.rpt for
			' each accessor to hit its band.
			Return Me.ReportDefinition.Sections(0)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section2() As Section
		Get
			' Index 1, between the header and the detail.
			Return Me.ReportDefinition.Sections(1)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property DetailSection1() As Section
		Get
			' Index 2, the per-record detail band.
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property ReportFooterSection1() As Section
		Get
			' Index 3; a layout with only three or four bands throws here.
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property PageFooterSection1() As Section
		Get
			' Index 4, the final band of the layout.
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Parameter_Lang() As IParameterField
		Get
			' Position 0 of the parameter list, so Lang must keep being the first parameter
			' defined.
			Return Me.DataDefinition.ParameterFields(0)
		End Get
	End Property
End Class
