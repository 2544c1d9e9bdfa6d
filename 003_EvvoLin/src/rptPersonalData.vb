' Binds the embedded rptPersonalData.rpt layout to a strongly typed ReportClass. The resource-name
' overrides tell the base class which manifest resource holds the layout. Twelve read-only
' accessors then reach into the loaded definition by fixed position: sections at indices 0 through
' 11, plus the Lang parameter. Every override ignores assignment, so a caller cannot point an
' instance at another layout.
Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Public Class rptPersonalData
	Inherits ReportClass

	Public Sub New()
		MyBase.New()
	End Sub

	Public Overrides Property ResourceName() As String
		Get
			Return "rptPersonalData.rpt"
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
	''' The base class loads the layout from the manifest resource with this exact name. Renaming
	''' the .rpt, or changing the root namespace, requires changing this string.
	''' </summary>
	Public Overrides Property FullResourceName() As String
		Get
			Return "EvvoLin.rptPersonalData.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' Each section accessor returns Sections(n) by position. Browsable(False) keeps the accessors
	''' out of the property grid, and Hidden stops the designer from serializing them. Inserting or
	''' deleting a section in the .rpt shifts every later index, so the numbers below must be
	''' rechecked after layout changes.
	''' </summary>
	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property ReportHeaderSection1() As Section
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
	Public ReadOnly Property GroupHeaderSection1() As Section
		Get
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection5() As Section
		Get
			' GroupHeaderSection5 sits at index 3, between GroupHeaderSection1 at 2 and
			' GroupHeaderSection2 at 4. The name suffixes do not follow position, so go by the
			' index when choosing a group header.
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection2() As Section
		Get
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection3() As Section
		Get
			Return Me.ReportDefinition.Sections(5)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection4() As Section
		Get
			' The remaining group headers continue at 5 and 6, so the five group headers occupy
			' indices 2 through 6 in total.
			Return Me.ReportDefinition.Sections(6)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property DetailSection1() As Section
		Get
			' The detail bands are adjacent: DetailSection1 at index 7 and DetailSection3 at index
			' 8.
			Return Me.ReportDefinition.Sections(7)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property DetailSection3() As Section
		Get
			Return Me.ReportDefinition.Sections(8)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupFooterSection1() As Section
		Get
			' The group footer is at index 9, directly after the detail bands.
			Return Me.ReportDefinition.Sections(9)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property ReportFooterSection1() As Section
		Get
			Return Me.ReportDefinition.Sections(10)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property PageFooterSection1() As Section
		Get
			' The page footer is last at index 11, after the report footer at 10. The index
			' follows the order of the Sections collection, not the order a page is printed in.
			Return Me.ReportDefinition.Sections(11)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Parameter_Lang() As IParameterField
		Get
			' Lang is read as parameter field 0. Reordering the report's parameters would make
			' this return a different field.
			Return Me.DataDefinition.ParameterFields(0)
		End Get
	End Property
End Class
