' Provides part of the main window's interface: context help, the left panel bar, quick links that
' open event and source dialogs, a debug export and an import from version 7. The help routine
' looks at the open MDI child forms to pick a language-specific RTF topic and shows it in one help
' form. Selecting a left panel group calls the matching menu activation handler, but only once
' isRunning is True. The individual and family links build modal dialogs and pass them references
' held by the open record forms, when those forms exist.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declaration"


#End Region

#Region "WFSearch"
#End Region

#Region "Help File"
    ''' <summary>
    ''' The help path is built as WFAppPath\language\&lt;Globals.lang&gt;\help\&lt;topic&gt;.rtf, so
    ''' an open frmFamilies gives ...\help\Family.rtf. With more than one child, every child is
    ''' visited and each one reloads the same help form, so the last child in MdiChildren that loads
    ''' a file decides the topic shown. With no children the loop body never runs and no help
    ''' appears.
    ''' </summary>
    Private Sub CallHelp()
        Dim fc As Form
        Dim FrmH As New frmHelp
        Dim Ctr As Short
        ' Ctr is read once before the loop and is not updated while iterating.
        Ctr = Me.MdiChildren.Length
        Try
            For Each fc In Me.MdiChildren
                ' With exactly one child open, the general topic is shown whatever that form is.
                If Ctr = 1 Then
                    FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "General.rtf"
                    FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                    FrmH.lnkEvvoLin.Enabled = False
                    FrmH.StartPosition = FormStartPosition.CenterScreen
                    FrmH.Show()
                Else
                    ' The browser page and logo forms fall through to the general topic below,
                    ' while names not listed in the branches load nothing.
                    If fc.Name <> "frmIEpage" And fc.Name <> "frmLogo" Then
                        ' ControlLoad is only called on this branch, so the single-child and
                        ' general paths show the help form without it.
                        FrmH.ControlLoad()
                        If fc.Name = "frmIndividualRec" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "Individuals.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            ' Each branch disables the help form control for its own topic, here
                            ' lblIndividual for Individuals.rtf.
                            FrmH.lblIndividual.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        ElseIf fc.Name = "frmDatabase" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "Database.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            FrmH.lblDatabase.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        ElseIf fc.Name = "frmImportExport" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "Import-Export GEDCOM.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            FrmH.lblGedcom.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        ElseIf fc.Name = "frmFamilies" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "Family.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            FrmH.lblFamily.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        ElseIf fc.Name = "frmWebsite" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "WebPages.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            FrmH.lblWebPage.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        ElseIf fc.Name = "frmReports" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "Printouts.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            FrmH.lblPrintouts.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        ElseIf fc.Name = "frmSearch" Then
                            FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "search.rtf"
                            FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                            FrmH.lblSearch.Enabled = False
                            FrmH.StartPosition = FormStartPosition.CenterScreen
                            FrmH.Show()
                        End If  'fc.Name="*"
                    Else
                        FrmH.sFilePath = WFAppPath & "\" & "language" & "\" & Globals.lang & "\" & "help" & "\" & "General.rtf"
                        FrmH.rtfHelp.LoadFile(FrmH.sFilePath)
                        FrmH.lnkEvvoLin.Enabled = False
                        FrmH.StartPosition = FormStartPosition.CenterScreen
                        FrmH.Show()
                    End If 'fc.Name<>"frmIEpage"
                End If 'Ctr
            Next  'fc
        Catch ex As Exception
            ' Any exception in the loop, such as LoadFile failing on a missing RTF, ends the
            ' routine with this box; stHelpFile is the text and stFileNotFound the caption.
            MessageBox.Show(stHelpFile, stFileNotFound, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region " Option Forms "

#End Region

#Region "Debug Tools"
    Private Sub mnuSendLogAndDbToDevToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendLogAndDbToDevToolStripMenuItem.Click
        '  debug tools
        Dim TDebug As New WFTools.TDebugTools(WFFamilyPath, WFStorePath)

        ' The tools object is built from the family and store folder paths, then given the current
        ' familyname.
        TDebug.sendfamilyandlog(familyname)
    End Sub

#End Region

#Region "Left Menu"
    Private Sub rpleftmenu_PanelBarGroupSelected(sender As System.Object, args As Telerik.WinControls.UI.PanelBarGroupEventArgs) Handles rpleftmenu.PanelBarGroupSelected
        ' Selection events are ignored until isRunning is True, so no activate handler runs before
        ' then.
        If isRunning = False Then Exit Sub

        ' These are separate Ifs, not ElseIf, so every group reporting Selected calls its handler,
        ' each with the panel bar as sender and empty event args.
        If rpdatabase.Selected = True Then mnuDBInfo_Activate(sender, EventArgs.Empty)
        If rpfamily.Selected = True Then mnuFamilyRecord_Activate(sender, EventArgs.Empty)
        If rpfamilytree.Selected = True Then mnuTreeDesign_Activate(sender, EventArgs.Empty)
        If rpimportexport.Selected = True Then mnuImportExport_Activate(sender, EventArgs.Empty)
        If rpinividuals.Selected = True Then mnuIndRecord_Activate(sender, EventArgs.Empty)
        If rpoptions.Selected = True Then mnuOptions_Activate(sender, EventArgs.Empty)
        If rpprintouts.Selected = True Then mnuPrintOutDesign_Activate(sender, EventArgs.Empty)
        If rpsearch.Selected = True Then mnuSearch_Activate(sender, EventArgs.Empty)
        If rpstatistics.Selected = True Then mnuStatistics_Activate(sender, EventArgs.Empty)
        If rpwebsites.Selected = True Then mnuWebPageDesign_Activate(sender, EventArgs.Empty)
        ' The website group loads a page only when IsConnectionAvailable returns True; otherwise
        ' selecting it does nothing.
        If rpwinfamilycom.Selected = True Then
            If IsConnectionAvailable() = True Then
                loadWebsite(1)
            End If

        End If
    End Sub


#End Region

#Region "Individual Menu"
    Private Sub rlindividual1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rlindividual1.Click
        ' The wait cursor stays until ShowDialog returns, that is, until the modal event editor is
        ' closed.
        Me.Cursor = Cursors.WaitCursor
        Dim frmIndividualEvent As frmEvent = Nothing
        frmIndividualEvent = New frmEvent(OwnerType.IndEve)

        ' When an individual record form exists, its event reference is copied into the dialog;
        ' otherwise the dialog opens without it.
        If Not frmIndividualRec Is Nothing Then frmIndividualEvent.frmIndividualEvent = frmIndividualRec.frmIndividualEvent
        frmIndividualEvent.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub rlindividual2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rlindividual2.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frmAttributesEvent As New frmEvent(OwnerType.IndAtt)

        ' Same pattern as the event link, but with OwnerType.IndAtt and the record form's
        ' attributes reference.
        If Not frmIndividualRec Is Nothing Then frmAttributesEvent.frmAttributes = frmIndividualRec.frmAttributes
        frmAttributesEvent.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub rlindividual3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rlfamily3.Click, rlindividual3.Click

        Me.Cursor = Cursors.WaitCursor

        ' sender is an Object, so .name is resolved at run time; any sender other than
        ' rlindividual3, which here means rlfamily3, gets OwnerType.FamRec.
        If sender.name = "rlindividual3" Then
            frmMasterSource = New frmMasterSource(OwnerType.IndRec)
        Else
            frmMasterSource = New frmMasterSource(OwnerType.FamRec)
        End If

        ' The dialog is kept in the frmMasterSource field and given this form as its frmMain
        ' before it is shown modally.
        frmMasterSource.frmMain = Me
        frmMasterSource.ShowDialog()
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Family Menu"
    Private Sub rlfamily1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rlfamily1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frmFamilyEvent As frmEvent = Nothing
        frmFamilyEvent = New frmEvent(OwnerType.FamEve)

        ' The reference is reached through frmFamilyInfo, so that member must be set whenever
        ' frmFamilies is not Nothing.
        If Not frmFamilies Is Nothing Then frmFamilyEvent.frmFamilyEvent = frmFamilies.frmFamilyInfo.frmFamilyEvent
        frmFamilyEvent.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

#End Region


    Private Sub RadMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' The version7aviable flag is set before exeupdate runs, and Families is called only after
    ''' exeupdate returns.
    ''' </summary>
    Private Sub mnu_ImportWF7_Click(sender As System.Object, e As System.EventArgs) Handles mnu_ImportWF7.Click
        Dim upgobj As New WFTools.UpgWF
        upgobj.version7aviable = True
        upgobj.exeupdate()
        Families()


    End Sub

End Class
