' Binds the embedded rptListPersonalData.rpt layout to a strongly typed ReportClass. The
' resource-name overrides tell the base class which manifest resource holds the layout. Eleven
' read-only accessors then reach into the loaded definition by fixed position: header, group,
' detail and footer sections at indices 0 through 10, plus the Lang parameter. Every override
' ignores assignment, so a caller cannot point an instance at another layout.
Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Public Class rptListPersonalData
	Inherits ReportClass

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Must equal the embedded file name, because FullResourceName below repeats it after the
	''' namespace prefix.
	''' </summary>
	Public Overrides Property ResourceName() As String
		Get
			Return "rptListPersonalData.rpt"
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
	''' the .rpt, or changing the root namespace, requires changing this string too.
	''' </summary>
	Public Overrides Property FullResourceName() As String
		Get
			Return "EvvoLin.rptListPersonalData.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' Each section accessor returns Sections(n) by position. Browsable(False) keeps the accessors
	''' out of the property grid, and Hidden stops the designer from writing them into generated
	''' code. Inserting or deleting a section in the .rpt shifts every later index, so these numbers
	''' must be rechecked whenever the layout changes.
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
			' The four group headers sit at indices 2 through 5 in declaration order, directly
			' after Section2 at index 1.
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection2() As Section
		Get
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection3() As Section
		Get
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupHeaderSection4() As Section
		Get
			Return Me.ReportDefinition.Sections(5)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property DetailSection1() As Section
		Get
			' DetailSection1 is at index 6 and DetailSection3 at index 7, so the two detail bands
			' are adjacent. The numbers in their names are not positions.
			Return Me.ReportDefinition.Sections(6)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property DetailSection3() As Section
		Get
			Return Me.ReportDefinition.Sections(7)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property GroupFooterSection1() As Section
		Get
			' The single group footer follows the detail bands at index 8.
			Return Me.ReportDefinition.Sections(8)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property ReportFooterSection1() As Section
		Get
			Return Me.ReportDefinition.Sections(9)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property PageFooterSection1() As Section
		Get
			' PageFooterSection1 is at index 10, after ReportFooterSection1 at index 9. The index
			' follows the order of ReportDefinition.Sections, not the order a page is printed in.
			Return Me.ReportDefinition.Sections(10)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Parameter_Lang() As IParameterField
		Get
			' Lang is taken as the first parameter field (index 0). Reordering the report's
			' parameters would make this return a different one.
			Return Me.DataDefinition.ParameterFields(0)
		End Get
	End Property
End Class
