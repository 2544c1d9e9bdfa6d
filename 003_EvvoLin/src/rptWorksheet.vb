Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

''' <summary>
''' Typed wrapper over the rptWorksheet.rpt definition. Every section and parameter accessor below
''' reads the loaded definition by position, so each stays correct only while the .rpt layout
''' matches these indices.
''' </summary>
Public Class rptWorksheet
    Inherits ReportClass

    ''' <summary>
    ''' Adds no setup beyond the ReportClass constructor. Each accessor in this class reads
    ''' ReportDefinition or DataDefinition from the base class at the moment it is called. None of
    ''' them caches a section or parameter, so each read looks up the definition as it is at that
    ''' time.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Fixed value; the setter discards assignments. It must match the report file's name.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' The getter returns a literal, so reading after any assignment still gives
            ' "rptWorksheet.rpt". Renaming the report file means editing this literal and the
            ' matching file name inside FullResourceName together.
            Return "rptWorksheet.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True; assignments are ignored.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' The literal True comes back whatever was last assigned, so code that sets
            ' NewGenerator to False through this class changes nothing.
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified name of the embedded report. It must stay in step with the namespace and
    ''' file name of the .rpt, and assignments are ignored.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' The leading "EvvoLin" part must match the namespace the .rpt is embedded under. The
            ' trailing "rptWorksheet.rpt" repeats ResourceName, so the two literals have to change
            ' in step.
            Return "EvvoLin.rptWorksheet.rpt"
        End Get
        Set(ByVal Value As String)
            ' Do nothing
        End Set
    End Property


#Region "Section Fields"

    ''' <summary>
    ''' Section accessors are hidden from the property grid and from designer code serialization
    ''' because they are read-only views into the loaded definition. Each index is the section's
    ''' position in ReportDefinition.Sections and is not derived from its name. Adding, removing or
    ''' reordering sections in the .rpt shifts every later index.
    ''' </summary>
    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Position 0 is the first section of the definition.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Section2 resolves purely by position. If a section is inserted ahead of it in the .rpt, this
    ''' accessor returns the shifted section instead.
    ''' </summary>
    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 1 is the second entry because Sections is zero-based. Section1 and Section2
            ' are the two sections that come before the first group header.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Group headers start at position 2. Up to GroupHeaderSection28 at position 29, the number in
    ''' the name is one below the index.
    ''' </summary>
    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Worked example of the offset: GroupHeaderSection1 reads index 2 (1 + 1), and
            ' GroupHeaderSection10 reads index 11 (10 + 1).
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' The attribute layout varies from accessor to accessor, on separate lines or in one bracket,
    ''' in either order. Every section accessor and the parameter accessor carries the same two
    ''' attributes, Browsable(False) and Hidden serialization.
    ''' </summary>
    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' GroupHeaderSection2 reads index 3, that is 2 + 1.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> _
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Here both attributes sit in one bracket in reverse order. The order inside an attribute list
    ''' does not change their effect.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' GroupHeaderSection7 reads index 8. The offset of one holds across all 28 accessors
            ' from GroupHeaderSection1 to GroupHeaderSection28. A section inserted before position
            ' 2 in the .rpt would therefore shift every one of those mappings at once.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Two-digit names follow the same rule: GroupHeaderSection10 reads index 11.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Example of how edits ripple: suppose a new section were inserted at position 21 in
            ' the .rpt. GroupHeaderSection20 would then return the inserted section, and
            ' GroupHeaderSection21 would return the section this accessor returns now.
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection21() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection22() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(23)
        End Get
    End Property

    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection23() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(24)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection24() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(25)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection25() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' GroupHeaderSection25 reads index 26 (25 + 1).
            Return Me.ReportDefinition.Sections(26)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection26() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(27)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection27() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(28)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection28() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This is the last accessor of the plus-one run, 28 + 1 = 29. The next index, 30,
            ' belongs to GroupHeaderSection30, so no accessor named GroupHeaderSection29 sits at
            ' 30.
            Return Me.ReportDefinition.Sections(29)
        End Get
    End Property

    ''' <summary>
    ''' From here the name no longer follows the position. GroupHeaderSection30 through
    ''' GroupHeaderSection33 read positions 30 through 33, and GroupHeaderSection29 reads position
    ''' 34, after them.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection30() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Here the index equals the name number, 30 for 30. Applying the plus-one rule from
            ' the earlier headers would point GroupHeaderSection30 at 31, which is the section
            ' GroupHeaderSection31 returns.
            Return Me.ReportDefinition.Sections(30)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection31() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(31)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection32() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(32)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection33() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' GroupHeaderSection33 reads index 33 and is the last accessor whose name and index
            ' match. The next position, 34, belongs to GroupHeaderSection29.
            Return Me.ReportDefinition.Sections(33)
        End Get
    End Property

    ''' <summary>
    ''' Position 34, not 30; see GroupHeaderSection30.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection29() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Walking GroupHeaderSection1 through GroupHeaderSection34 in name order therefore
            ' visits positions 2 to 29, then 34, then 30 to 33, then 35, not ascending order. Code
            ' that needs the layout order should go by index rather than by name number.
            Return Me.ReportDefinition.Sections(34)
        End Get
    End Property

    ''' <summary>
    ''' GroupHeaderSection34 at position 35 is the last group header, directly before the detail
    ''' section.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False) > _
    Public ReadOnly Property GroupHeaderSection34() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 35 is again the name number plus one (34 + 1). Taken together, the 34 group
            ' header accessors cover every position from 2 through 35, each exactly once with no
            ' gap.
            Return Me.ReportDefinition.Sections(35)
        End Get
    End Property

    ''' <summary>
    ''' Position 36 sits between the last group header (35) and the first group footer (37).
    ''' </summary>
    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This is the only detail accessor in the class, and it resolves by index 36 alone,
            ' whatever number its name carries.
            Return Me.ReportDefinition.Sections(36)
        End Get
    End Property

    ''' <summary>
    ''' Footer names are not in position order: GroupFooterSection1 is at 37, 5 at 38, 3 at 39 and 2
    ''' at 40.
    ''' </summary>
    <Browsable(False) > _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Worked example: reading the footers in name order 1, 2, 3, 5 yields positions 37,
            ' 40, 39, 38.
            Return Me.ReportDefinition.Sections(37)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' GroupFooterSection5 takes the position directly after GroupFooterSection1. Code that
            ' expects footers in ascending name order must go through these accessors rather than
            ' counting up from 37.
            Return Me.ReportDefinition.Sections(38)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(39)
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' GroupFooterSection2 is the footer at the highest position, 40. The four footer
            ' accessors fill 37 through 40 with no gap.
            Return Me.ReportDefinition.Sections(40)
        End Get
    End Property

    ''' <summary>
    ''' Section4 and Section5 close the list at positions 41 and 42. The definition must therefore
    ''' hold at least 43 sections for every accessor to resolve.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Positions 41 and 42 follow the footers directly. The class thus covers every index
            ' from 0 to 42 exactly once: 2 leading sections, 34 group headers, 1 detail, 4 group
            ' footers and 2 trailing sections, 43 in all.
            Return Me.ReportDefinition.Sections(41)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 42 is the 43rd entry because Sections is zero-based.
            Return Me.ReportDefinition.Sections(42)
        End Get
    End Property
#End Region

#Region "Cross-Section Area Fields"

#End Region

#Region "Parameter Fields"

    ''' <summary>
    ''' Hidden from designers like the section accessors. The language parameter is taken as the
    ''' first entry of ParameterFields, so it must remain the first parameter defined in the .rpt.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Lang() As CrystalDecisions.Shared.IParameterField
        Get
            ' ParameterFields is indexed by position here, not by the parameter's name. If another
            ' parameter is placed ahead of the language parameter in the .rpt, this property
            ' returns that other field instead. Unlike the sections, which come from
            ' ReportDefinition, this is the only accessor read from DataDefinition.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

#End Region

End Class
