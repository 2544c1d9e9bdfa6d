' Binds the embedded rptMissingHeader.rpt layout to a strongly typed ReportClass. The
' resource-name overrides tell the base class which manifest resource to load. Five positional
' section accessors, indices 0 through 4, then read from the loaded definition. Only section
' accessors are declared here, so parameter fields must be reached through DataDefinition
' directly.
Imports System.ComponentModel
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Public Class rptMissingHeader
	Inherits ReportClass

	Public Sub New()
		MyBase.New()
	End Sub

	Public Overrides Property ResourceName() As String
		Get
			Return "rptMissingHeader.rpt"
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

	Public Overrides Property FullResourceName() As String
		Get
			' The base class loads the layout by this namespace-qualified manifest name. It must
			' change together with the .rpt file name or the root namespace.
			Return "EvvoLin.rptMissingHeader.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

	''' <summary>
	''' The section accessors index ReportDefinition.Sections by position. Browsable(False) hides
	''' them from the property grid, and Hidden stops designer serialization. Any section added to
	''' or removed from the .rpt shifts later indices.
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
	Public ReadOnly Property PageHeaderSection1() As Section
		Get
			' Index 1 holds the page header, which sits between the report header and the detail
			' band.
			Return Me.ReportDefinition.Sections(1)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property DetailSection1() As Section
		Get
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property ReportFooterSection1() As Section
		Get
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property

	<Browsable(False), _
	DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property PageFooterSection1() As Section
		Get
			' The page footer is at index 4, after the report footer at index 3.
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property

End Class
