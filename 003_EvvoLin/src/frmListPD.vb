' Lists every Event, Attribute and Individual report-type row as a checkable item and saves each
' toggle to the table. While filling, the EventPopulate flag is held False so that
' ItemChangedEvent ignores the edits made by the fill. After that, each check change is written by
' row ID.
Imports System.Data
Imports EvvoLin.businessDB
Imports WFTools
Imports GlacialComponents.Controls.GlacialList
Imports GlacialComponents.Controls

Public Class frmListPD
    ''' <summary>
    ''' When False, ItemChangedEvent skips saving. It is True after PopulateInfo finishes, and also
    ''' after PopulateInfo fails.
    ''' </summary>
    Public EventPopulate As Boolean = False
    Public frmreports As frmReports
    Public Sub New()
        InitializeComponent()
        langSettings()
        PopulateInfo()
    End Sub
    Private Sub PopulateInfo()
        Dim ds As New DataSet
        Dim i As Integer
        Try
            ds = tblReportType.sel("Where Category='Event' or Category='Attribute' or Category='Individual' ")
            For Each drRow As DataRow In ds.Tables(0).Rows
                EventPopulate = False
                ' i tracks the index of the item just added, so the following lines set that same
                ' item.
                lstOption.Items.Add(drRow!ID)
                lstOption.Items(i).Checked = CBool(drRow!ReportSel)
                ' Uses the row's Tag as the translation key and shows an empty caption if Tag or
                ' ReportDescription is null. Subitem 2 keeps the raw Tag as its text and the
                ' Category as its Tag, for the change handler.
                lstOption.Items(i).SubItems(1).Text = If(Not IsDBNull(drRow!ReportDescription) AndAlso Not IsDBNull(drRow!Tag), language.d(Globals.lang, langType.app, CStr(drRow!Tag), False), "")
                lstOption.Items(i).SubItems(2).Text = IIf(Not IsDBNull(drRow!Tag), drRow!Tag, "")
                lstOption.Items(i).SubItems(2).Tag = IIf(Not IsDBNull(drRow!Category), drRow!Category, "")
                lstOption.Items(i).Tag = drRow!ID
                i += 1
            Next
            EventPopulate = True
            ds.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
            ' Re-enabled after a failure, so the items that were loaded can still be saved.
            EventPopulate = True
        End Try
    End Sub
    
    Private Sub lstOption_ItemChangedEvent(ByVal source As Object, ByVal e As GlacialComponents.Controls.GLChangedEventArgs) Handles lstOption.ItemChangedEvent
        If EventPopulate Then
            ' Event and Attribute items also pass their Tag text to edit_TblReport. Every item,
            ' whatever its category, then has its ReportSel updated by ID.
            If e.Item.SubItems(2).Tag = "Event" Or e.Item.SubItems(2).Tag = "Attribute" Then
                tblReportType.edit_TblReport(e.Item.Checked, e.Item.SubItems(2).Text)
            End If
            tblReportType.editReport(CInt(e.Item.Tag), e.Item.Checked, "", "ID=@ID")
        End If
    End Sub

    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            lstOption.Columns.Item("colDescription").Text = language.d(lang, langType.app, "description", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
