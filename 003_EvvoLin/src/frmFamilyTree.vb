' Exports the genealogy database as a GEDCOM text file and starts an external tree viewer,
' wftd.exe, on it. The form also holds a search list and tree-type options. BuildTree and the
' Build button run the same pipeline through one StreamWriter into wintree.ged in the store
' folder: header, every individual with Del=0, every family with Del=0, then the source records
' collected along the way, and finally the trailer. Each Export*Tree function queries its table
' and turns each row into GEDCOM lines through TaggingTree and ParseChar. It calls detail
' exporters one level deeper and returns a string that its caller appends. Source citations add
' their IDs to the shared dtSource table, which ExportSourceRecordTree reads afterwards, so the
' source-record pass has to run last. Most errors inside an exporter are logged, and that
' exporter's whole output becomes an empty string.
Imports Telerik.WinControls.UI
Partial Public Class frmFamilyTree
    ''' <summary>
    ''' Owner form. btnClose_Activate1 dereferences it, so it must be set before the Close button is
    ''' used.
    ''' </summary>
    Public frmMain As frmMain = Nothing

    Private _IndividualRecordID As Integer = 0
    ''' <summary>
    ''' Path of the family-tree config under the store folder, set on Load. chkOptions itself is
    ''' read from and written to the copy under WFConfigPath.
    ''' </summary>
    Dim familytreesetting As String

    Private _PersonalName As String = String.Empty
    Dim dt As DataTable = Nothing

    Private IndiCol As Collection
    Public frmImportExport As frmImportExport
    Private stFile As String
    Private stTitle As String
    Private stText As String
    Private stExportCompleted As String
    Private stOperationCancelled As String
    Private stExportOnProcess As String
    Private stWantToContinue As String
    Private stSelectIndividual As String
    ''' <summary>
    ''' Writer and underlying file stream for wintree.ged. Both build routines close them in their
    ''' Finally blocks, on every exit path.
    ''' </summary>
    Private wOutput As System.IO.StreamWriter
    Private fsOutput As System.IO.FileStream
    ''' <summary>
    ''' One-column table of the SourceRecordID values referenced by exported citations, without
    ''' duplicates. ExportSourceCitationTree fills it and ExportSourceRecordTree reads it, so each
    ''' cited SOUR record is emitted once.
    ''' </summary>
    Private dtSource As DataTable
    Private dtrInSource As DataRow
    ''' <summary>
    ''' Checked between individual rows and between family rows. When it is True the exporter exits
    ''' and returns Nothing instead of its partial text.
    ''' </summary>
    Private boCancel As Boolean
    ''' <summary>
    ''' ctr and ctr2 hold the row counts of the latest child-link and spouse-link exports.
    ''' ExportSpouseToFamilyLinkTreeAncestor reads ctr2.
    ''' </summary>
    Public ctr As Short
    Public ctr1 As Short
    Public ctr2 As Short
    Public ctr3 As Short

    ''' <summary>
    ''' langSettings has to run after InitializeComponent because it writes captions into the
    ''' designer-created controls and sets chkOptions.Checked.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        langSettings()
    End Sub

    ''' <summary>
    ''' Builds an empty, schema-only table named defaultSettings with eight Double columns followed
    ''' by three Boolean columns. No rows are added, and the table is kept in the dt field.
    ''' </summary>
    Private Sub defaultSettingsTableConstructor()
        dt = New DataTable("defaultSettings")

        dt.Columns.Add("man", GetType(System.Double))
        dt.Columns.Add("woman", GetType(System.Double))
        dt.Columns.Add("Data", GetType(System.Double))
        dt.Columns.Add("spouse", GetType(System.Double))
        dt.Columns.Add("line", GetType(System.Double))

        dt.Columns.Add("frame_border", GetType(System.Double))
        dt.Columns.Add("frame_color", GetType(System.Double))
        dt.Columns.Add("back_color", GetType(System.Double))

        dt.Columns.Add("isfix_box_width", GetType(System.Boolean))
        dt.Columns.Add("isframe_color", GetType(System.Boolean))
        dt.Columns.Add("isrounded_corner", GetType(System.Boolean))
    End Sub

    ''' <summary>
    ''' Loads the captions in the current language, restores chkOptions from the config file and
    ''' fills cboSearchFor. An exception is logged and every step after it is skipped; an
    ''' unreadable config file is logged on its own and cboSearchFor is still filled.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Refreshes the global language and family from appSettings, so every language.d
            ' lookup below uses the current language value.
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")
            btnBuildTreeView.Text = language.d(Globals.lang, langType.app, "build_family_tree", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
            XpCaptionPane3.CaptionText = language.d(Globals.lang, langType.app, "options", False)
            TabPage1.Text = language.d(Globals.lang, langType.app, "type", False)
            Label1.Text = language.d(Globals.lang, langType.app, "trees", False)
            optAllPersons.Text = language.d(Globals.lang, langType.app, "all_persons", False)
            optTree_Ancestor.Text = language.d(Globals.lang, langType.app, "ancestor_of", False)
            ' The two options in the suns group reuse the ancestor and descendant captions instead
            ' of having keys of their own.
            optSuns_Ancestor.Text = optTree_Ancestor.Text
            optTree_Descendant.Text = language.d(Globals.lang, langType.app, "descendant_of", False)
            optSuns_Descendant.Text = optTree_Descendant.Text
            optCombination.Text = language.d(Globals.lang, langType.app, "combination", False)
            optBloodRelatives.Text = language.d(Globals.lang, langType.app, "blood_relatives", False)
            Label4.Text = language.d(Globals.lang, langType.app, "suns", False)
            XpCaptionPane2.CaptionText = language.d(Globals.lang, langType.app, "include", False)
            Label3.Text = language.d(Globals.lang, langType.app, "search_for", False) & ":"
            lstSearch.Columns("ColID").Text = language.d(Globals.lang, langType.app, "id", False)
            lstSearch.Columns("colFirstName").Text = language.d(Globals.lang, langType.app, "given_name", False)
            lstSearch.Columns("colSurname").Text = language.d(Globals.lang, langType.app, "surname", False)
            lstSearch.Columns("colBirthDate").Text = language.d(Globals.lang, langType.app, "birth_date", False)
            lstSearch.Columns("colDeathDate").Text = language.d(Globals.lang, langType.app, "death_date", False)
            stSelectIndividual = language.d(Globals.lang, langType.err, "select_individual", False)
            lblOptions.Text = language.d(Globals.lang, langType.app, "options", False)
            chkOptions.Text = language.d(Globals.lang, langType.app, "no_option", False)

            'Check configuration file
            Dim ds As New DataSet
            Try
                ' Only the first row of the first table is read. A missing file, table or
                ' show_option column throws into the inner Catch, which logs it and leaves
                ' chkOptions at its designer value.
                ds.ReadXml(Globals.WFConfigPath & "\familytreesetting.config")
                ' When the saved value differs from the current one, setting Checked raises
                ' chkOptions_CheckedChanged, which writes the same value back to the config file.
                chkOptions.Checked = CBool(ds.Tables(0).Rows(0).Item("show_option"))
            Catch ex As Exception
                Call ErrorLog.Log(ex)
            Finally
                ds.Dispose()
            End Try

            'Set search combo
            cboSearchFor.Items.Add(language.d(Globals.lang, langType.app, "id", False))
            cboSearchFor.Items.Add(language.d(Globals.lang, langType.app, "given_name", False))
            cboSearchFor.Items.Add(language.d(Globals.lang, langType.app, "Surname", False))
        Catch exp As Exception
            Call ErrorLog.Log(exp)
        Finally
            ' Restores the cursor on every path, including when a caption lookup throws partway
            ' through.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole database to wintree.ged and opens it in wftd.exe with no extra arguments.
    ''' Unlike the Build button it ignores chkOptions, and it logs each stage with LogStringForce
    ''' while ErrorLog.DoWrite is False.
    ''' </summary>
    Public Sub BuildTree()
        Me.Cursor = Cursors.WaitCursor

        IndiCol = New Collection
        ' Created fresh for each build, so sources cited in a previous build are not carried into
        ' this file. The Int32 column is what LookSource filters on.
        dtSource = New DataTable
        dtSource.Columns.Add("SourceRecordID", GetType(System.Int32))
        Try
            'If File Exist
            stFile = Globals.WFStorePath & "\wintree.ged"
            ' Truncate needs an existing file, hence the Exists check. It empties the file so a
            ' shorter export leaves no tail of the previous content, while OpenOrCreate creates
            ' the file on the first run.
            If System.IO.File.Exists(stFile) Then
                'Open File 
                fsOutput = New System.IO.FileStream(stFile, System.IO.FileMode.Truncate)
            Else
                fsOutput = New System.IO.FileStream(stFile, System.IO.FileMode.OpenOrCreate)
            End If
            ' Normal logging is switched off for the export. The stage messages go through
            ' LogStringForce, and DoWrite is set back to True both on success and in the Catch.
            ErrorLog.DoWrite = False
            ' Encoding.Default is the system ANSI code page, while the header written below
            ' declares the character set as ASCII.
            wOutput = New System.IO.StreamWriter(fsOutput, System.Text.Encoding.Default)

            'Update
            Dim stCharSet As String = "ASCII"
            ' Runs before ExportHeaderTree reads tbl_Header, and receives the output path and the
            ' ASCII character set name.
            businessDB.tblHeader.updateFilename(stFile, stCharSet)
            ErrorLog.LogStringForce("Start")
            ' The order is required. Citations inside the individual and family passes fill
            ' dtSource, and the source-record pass then writes one record per collected ID. Every
            ' record string starts with its own CRLF, so only the trailer needs the explicit break
            ' below.
            wOutput.Write(ExportHeaderTree("SELECT * FROM tbl_Header"))
            ErrorLog.LogStringForce("ExportHeaderTree done")
            wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0", 0))
            ErrorLog.LogStringForce("ExportIndividualTree done")
            wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0", 0))
            ErrorLog.LogStringForce("ExportFamilyTree done")
            wOutput.Write(ExportSourceRecordTree(0))
            ErrorLog.LogStringForce("ExportSourceRecordTree done")
            wOutput.Write(vbCrLf)
            ' Tagging with an empty value writes just the level and the tag, so the file ends with
            ' "0 TRLR" and no line break after it.
            wOutput.Write(Tagging("0", Tags.TRLR.ToString, ""))
            ErrorLog.DoWrite = True
            Me.Cursor = Cursors.Default
            ' The writer is closed before wftd.exe starts, so all buffered text is flushed to disk
            ' before the viewer opens the file.
            wOutput.Close()

            ' The path is wrapped in double quotes so that a store folder containing spaces
            ' reaches wftd.exe as a single argument. Shell starts the process without waiting for
            ' it to finish.
            Dim shellApp As String = Globals.WFAppPath & "\td\wftd.exe " & """" & Globals.WFStorePath & "\wintree.ged"""
            If System.IO.File.Exists(Globals.WFAppPath & "\td\wftd.exe") = True Then
                Call Shell(shellApp, AppWinStyle.MinimizedFocus)
            End If
            Return
        Catch exp As Exception
            ' DoWrite is reset here as well, so a failed export does not leave logging switched
            ' off.
            ErrorLog.DoWrite = True
            Call ErrorLog.Log(exp)
            Return
        Finally
            ' Runs after the Return statements too. Closing a writer or stream that is already
            ' closed has no further effect.
            If wOutput IsNot Nothing Then wOutput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Same export pipeline as BuildTree, without the stage logging. Afterwards it starts wftd.exe
    ''' and adds " -o" when chkOptions is unchecked.
    ''' </summary>
    Private Sub btnBuildTreeView_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuildTreeView.Click

        Me.Cursor = Cursors.WaitCursor

        IndiCol = New Collection
        dtSource = New DataTable
        dtSource.Columns.Add("SourceRecordID", GetType(System.Int32))

        Dim stCharSet As String
        Dim stOption As String
        Try
            'If File Exist
            stFile = Globals.WFStorePath & "\wintree.ged"
            If System.IO.File.Exists(stFile) Then
                'Open File 
                fsOutput = New System.IO.FileStream(stFile, System.IO.FileMode.Truncate)
            Else
                fsOutput = New System.IO.FileStream(stFile, System.IO.FileMode.OpenOrCreate)
            End If

            wOutput = New System.IO.StreamWriter(fsOutput, System.Text.Encoding.Default)

            'Update
            stCharSet = "ASCII"
            businessDB.tblHeader.updateFilename(stFile, stCharSet)
            wOutput.Write(ExportHeaderTree("SELECT * FROM tbl_Header"))
            wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0", 0))
            wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0", 0))
            wOutput.Write(ExportSourceRecordTree(0))
            wOutput.Write(vbCrLf)
            wOutput.Write(Tagging("0", Tags.TRLR.ToString, ""))
            Me.Cursor = Cursors.Default
            wOutput.Close()

            ' stOption starts as Nothing, and concatenating Nothing yields an empty string, so a
            ' checked box adds no option text to the command line.
            If chkOptions.Checked = False Then
                stOption &= " -o"
            End If
            Dim shellApp As String = Globals.WFAppPath & "\td\wftd.exe "

            If System.IO.File.Exists(shellApp) = True Then
                Call Shell(shellApp & stOption & " " & """" & Globals.WFStorePath & "\wintree.ged""", AppWinStyle.MinimizedFocus)
            End If
            Return
        Catch exp As Exception
            Call ErrorLog.Log(exp)
            Return
        Finally
            If wOutput IsNot Nothing Then wOutput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
        End Try

    End Sub

    Private Sub btnClose_Activate(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub frmFamilyTree_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        familytreesetting = Globals.WFStorePath & "\config\familytreesetting.config"

        ' _SearchFor falls back to 0, the ID entry of cboSearchFor, when it holds nothing numeric.
        ' It must lie between 0 and 2 to select one of the three items.
        If Not IsNumeric(_SearchFor) Then _SearchFor = 0
        cboSearchFor.SelectedIndex = _SearchFor
        ' Fills lstSearch through BusinessRules. The same call is repeated after each edit of the
        ' search text.
        Call BusinessRules.populateIndividualRecord(lstSearch, False, True)
    End Sub

    ''' <summary>
    ''' Stores the search mode and text in the shared search fields and refreshes lstSearch. In ID
    ''' mode (index 0), non-numeric text jumps to Ext_Sub and leaves the list as it was: typing "12"
    ''' and then "12a" keeps the results for 12. Clearing the box in ID mode stores 0. Any other
    ''' mode passes the text through unchanged, blank text included.
    ''' </summary>
    Private Sub txtSearchString_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchString.TextChanged
        _SearchFor = cboSearchFor.SelectedIndex
        If _SearchFor = 0 Then
            If Not txtSearchString.Text.Trim = "" Then
                If IsNumeric(txtSearchString.Text) Then
                    _SearchString = txtSearchString.Text
                Else
                    GoTo Ext_Sub
                End If
            ElseIf txtSearchString.Text.Trim = "" Then
                _SearchString = 0
            End If
        Else
            _SearchString = txtSearchString.Text
        End If
        ' Every search resets the option to AllPerson before repopulating the list.
        _SearchOption = SearchOption.AllPerson
        Call BusinessRules.populateIndividualRecord(lstSearch, False, True)
Ext_Sub:
    End Sub

    Private Sub lstSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSearch.Click
    End Sub

    ''' <summary>
    ''' Closes the form, then disposes frmMain's reference to it and sets that reference to Nothing.
    ''' Me.frmMain must not be Nothing when this runs.
    ''' </summary>
    Private Sub btnClose_Activate1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        If Not Me.frmMain.frmFamilyTree Is Nothing Then
            Me.frmMain.frmFamilyTree.Dispose()
            Me.frmMain.frmFamilyTree = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Any of the five tree-type options enables cboFamilyTreeType, and the two suns options
    ''' disable it again in Sun_CheckedChanged.
    ''' </summary>
    Private Sub Tree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBloodRelatives.CheckedChanged, optAllPersons.CheckedChanged, optTree_Descendant.CheckedChanged, optTree_Ancestor.CheckedChanged, optCombination.CheckedChanged
        cboFamilyTreeType.Enabled = True
    End Sub

    Private Sub Sun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSuns_Ancestor.CheckedChanged, optSuns_Descendant.CheckedChanged
        cboFamilyTreeType.Enabled = False
    End Sub

    Public Function Tagging(ByVal stLevel As String, ByVal stTag As String, ByVal stValue As String, Optional ByVal boEnter As Boolean = False, Optional ByVal boPointer As Boolean = False, Optional ByVal boRef As Boolean = False) As String
        If stValue <> "" Then
            If Not boRef Then
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue))
            Else
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue)) & " " & stTag
            End If
        Else
            Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag
        End If
    End Function

    ''' <summary>
    ''' Produces exactly the same text as Tagging for the same arguments. The export functions call
    ''' this one, often passing levels as numbers such as Val(stLevel)+1, which convert to strings
    ''' such as "2".
    ''' </summary>
    Public Function TaggingTree(ByVal stLevel As String, ByVal stTag As String, ByVal stValue As String, Optional ByVal boEnter As Boolean = False, Optional ByVal boPointer As Boolean = False, Optional ByVal boRef As Boolean = False) As String
        If stValue <> "" Then
            If Not boRef Then
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue))
            Else
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue)) & " " & stTag
            End If
        Else
            Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag
        End If
    End Function

    ''' <summary>
    ''' Builds "level tag text" and splits it into GEDCOM continuation lines at level+1, with no
    ''' leading line break, so callers add the CRLF. Below 250 characters, each CRLF in the text
    ''' becomes a CRLF plus "n CONT ". For example, level "1", tag NOTE and text "a" CRLF "b" give
    ''' "1 NOTE a", then CRLF, then "2 CONT b". From 250 characters on, the text is cut into
    ''' 250-character pieces joined by "n CONC " markers.
    ''' </summary>
    Public Function ParseChar(ByVal stWord As String, ByVal stTag As String, ByVal stLevel As String) As String
        Dim boCont As Boolean = False
        Dim stContLevel As String
        Dim stConcLevel As String
        ParseChar = stLevel.Trim & " " & stTag.Trim & " " & stWord.Trim

        ' Returns early only below 250 characters. A string of exactly 250 characters takes the
        ' splitting path as a single piece and still gets the CONT handling from the replacements
        ' below.
        If Len(ParseChar) < 250 Then
            ParseChar = Replace(ParseChar, vbCrLf, vbCrLf & CStr(Val(stLevel) + 1) & " CONT ")
            Exit Function
        End If

        ' Worked example at level 1: a 600-character line gives a 250-character first piece,
        ' leaving 350. That yields one full piece prefixed with "2 CONC ", then the last 100
        ' characters prefixed the same way, which after the final replacements makes three lines.
        stConcLevel = Mid(ParseChar, 1, 250)
        ParseChar = Mid(ParseChar, 251)

        While Len(ParseChar) > 250
            ' A piece that begins with CRLF gets no CONC marker, because that CRLF itself becomes
            ' a CONT marker in the replacements below.
            If Mid(ParseChar, 1, 2) <> vbCrLf Then
                stConcLevel = stConcLevel & CStr(Val(stLevel) + 1) & " CONC " & Mid(ParseChar, 1, 250)
            Else
                stConcLevel = stConcLevel & Mid(ParseChar, 1, 250)
            End If

            ParseChar = Mid(ParseChar, 251)
        End While

        If Len(ParseChar) Then
            If Mid(ParseChar, 1, 2) <> vbCrLf Then
                stConcLevel = stConcLevel & CStr(Val(stLevel) + 1) & " CONC " & ParseChar
            Else
                stConcLevel = stConcLevel & ParseChar
            End If
        End If

        ' The order matters. CRLF pairs become CONT markers before lone LF and CR characters are
        ' blanked to spaces, and line breaks are then inserted only in front of CONC and CONT
        ' markers, so every break in the output starts a continuation line.
        stConcLevel = Replace(stConcLevel, vbCrLf, CStr(Val(stLevel) + 1) & " CONT ")
        stConcLevel = Replace(stConcLevel, vbLf, " ")
        stConcLevel = Replace(stConcLevel, Chr(13), " ")
        stConcLevel = Replace(stConcLevel, CStr(Val(stLevel) + 1) & " CONC ", vbCrLf & CStr(Val(stLevel) + 1) & " CONC ")
        stConcLevel = Replace(stConcLevel, CStr(Val(stLevel) + 1) & " CONT ", vbCrLf & CStr(Val(stLevel) + 1) & " CONT ")
        ParseChar = stConcLevel
    End Function

    ''' <summary>
    ''' Writes HEAD and its sub-lines from the first row of the header query and ignores later rows.
    ''' HEAD has no leading CRLF because it opens the file, and each sub-line supplies its own. VERS
    ''' is written at level 2 so that it nests under the SOUR line. With no rows nothing is
    ''' assigned, so the function returns Nothing, which StreamWriter.Write writes as nothing.
    ''' </summary>
    Public Function ExportHeaderTree(ByVal strSQL As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            ' Rows.Count is used as a Boolean here, so any nonzero count counts as True.
            If oDS.Tables(0).Rows.Count Then
                ' Construct the GEDCOM header for the file.
                oSB.Append(TaggingTree("0", Tags.HEAD.ToString, ""))
                If oDS.Tables(0).Rows(0).Item("HeaderSourceID").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(1, Tags.SOUR.ToString, oDS.Tables(0).Rows(0).Item("HeaderSourceID"), True))
                End If
                If oDS.Tables(0).Rows(0).Item("SourceVersion").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(2, Tags.VERS.ToString, oDS.Tables(0).Rows(0).Item("SourceVersion"), True))
                End If
                If oDS.Tables(0).Rows(0).Item("RecvSystemName").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(1, Tags.DEST.ToString, oDS.Tables(0).Rows(0).Item("RecvSystemName"), True))
                End If
                If oDS.Tables(0).Rows(0).Item("TransmissionDate").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(1, "DATE", oDS.Tables(0).Rows(0).Item("TransmissionDate"), True))
                End If
                If oDS.Tables(0).Rows(0).Item("FileName").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(1, Tags.FILE.ToString, oDS.Tables(0).Rows(0).Item("FileName"), True))
                End If
                If oDS.Tables(0).Rows(0).Item("CharacterSet").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(1, "CHAR", oDS.Tables(0).Rows(0).Item("CharacterSet"), True))
                End If
                ExportHeaderTree = oSB.ToString
            End If
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            ExportHeaderTree = ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    Private Function ExportAddressTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet

        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            Dim iRow As Int16
            lblField.Text = "Address"
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
            Next
            ExportAddressTree = oSB.ToString
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            ExportAddressTree = ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes PLAC at stLevel with the place note one level deeper, split by ParseChar into CONT
    ''' and CONC lines.
    ''' </summary>
    Private Function ExportPlaceTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet

        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16
            lblField.Text = "Place"
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                ' stLevel is the level of the owning event's DATE and TYPE lines, so PLAC sits
                ' beside them. A row with a blank name still exports its note.
                If oDS.Tables(0).Rows(iRow).Item("PlaceName").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(stLevel, Tags.PLAC.ToString, oDS.Tables(0).Rows(iRow).Item("PlaceName"), True))
                End If


                If oDS.Tables(0).Rows(iRow).Item("SubmitterTextTemp").ToString.Trim <> "" Then
                    ' ParseChar output has no leading break, hence the CRLF prepended here. The
                    ' note is placed one level below PLAC.
                    oSB.Append(vbCrLf & ParseChar(oDS.Tables(0).Rows(iRow).Item("SubmitterTextTemp").ToString, Tags.NOTE.ToString, Val(stLevel) + 1))
                End If

            Next
            ExportPlaceTree = oSB.ToString
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            ExportPlaceTree = ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes the detail lines of one event or attribute at stLevel: TYPE, DATE, PLAC from
    ''' tbl_Places, CAUS, then source citations and notes. TYPE is skipped when boAttr is True,
    ''' because the attribute line already carries EventDetailDesc as its value. Citations and notes
    ''' are looked up by OwnType and OwnID, the owning event or attribute, not by the detail row.
    ''' </summary>
    Private Function ExportEventsDetailsTree(ByVal strSQL As String, ByVal stLevel As String, ByVal OwnType As OwnerType, ByVal OwnID As Integer, Optional ByVal boAttr As Boolean = False) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Not boAttr Then
                    If oDS.Tables(0).Rows(iRow).Item("EventDetailDesc").ToString.Trim <> "" Then
                        oSB.Append(TaggingTree(stLevel, Tags.TYPE.ToString, oDS.Tables(0).Rows(iRow).Item("EventDetailDesc"), True))
                    End If
                End If

                If oDS.Tables(0).Rows(iRow).Item("EventDate").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(stLevel, "DATE", oDS.Tables(0).Rows(iRow).Item("EventDate"), True))
                End If

                ' Val of the text is used as a Boolean, so a blank, non-numeric or zero PlaceID
                ' skips the place lookup.
                If Val(oDS.Tables(0).Rows(iRow).Item("PlaceID").ToString) Then
                    oSB.Append(ExportPlaceTree("SELECT * FROM tbl_Places WHERE Del=0 AND PlaceID=" & oDS.Tables(0).Rows(iRow).Item("PlaceID"), stLevel))
                End If

                If oDS.Tables(0).Rows(iRow).Item("CauseOfEvent").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(stLevel, Tags.CAUS.ToString, oDS.Tables(0).Rows(iRow).Item("CauseOfEvent"), True))
                End If

                ' Citations written here also add their source IDs to dtSource for the final
                ' source-record pass.
                oSB.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnType.ToString & "' AND OwnerID=" & OwnID, stLevel))
                oSB.Append(ExportNoteTree(OwnType, OwnID, stLevel))
            Next
            ExportEventsDetailsTree = oSB.ToString
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            ExportEventsDetailsTree = ""
        Finally
            oDS.Dispose()
        End Try
    End Function

#Region "Individual"

    ''' <summary>
    ''' Loads whole ID columns up front, so ExportIndividualTree can test membership in memory and
    ''' skip the per-person query for any table that holds nothing for that person. glist reads only
    ''' the first column and requires it to be a 32-bit integer, because GetInt32 does not convert
    ''' other types. glisttbl needs a table with IndividualRecordID and Del columns.
    ''' </summary>
    Private Class ColOfId
        Public Function glisttbl(ByVal tbl As String) As List(Of Integer)
            Return glist("Select IndividualRecordID from " & tbl & " where Del=0")
        End Function
        Public Function glist(ByVal sql As String) As List(Of Integer)
            Dim l As New List(Of Integer)
            Dim dr As System.Data.OleDb.OleDbDataReader = OleDbProvider.ExecuteOleDbDataReader(sql)
            While dr.Read
                l.Add(dr.GetInt32(0))
            End While
            dr.Close()
            Return l
        End Function
    End Class

    Private Function ExportIndividualTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim stChild As String
        Dim oDS As New DataSet
        Dim oDS1 As New DataSet
        Dim oSB As New System.Text.StringBuilder
        Dim col As New ColOfId

        ErrorLog.LogStringForce("ExportIndividualTree Begin")
        Dim lpn As List(Of Integer) = col.glisttbl("tbl_PersonalName")
        Dim lie As List(Of Integer) = col.glisttbl("tbl_IndividualEvents")
        Dim lia As List(Of Integer) = col.glisttbl("tbl_IndividualAttributes")
        Dim lctfl As List(Of Integer) = col.glisttbl("tbl_ChildToFamilyLink")
        Dim lstfl As List(Of Integer) = col.glisttbl("tbl_SpouseToFamilyLink")
        ' Lists only citations owned directly by the individual. Event and attribute citations are
        ' reached through ExportEventsDetailsTree.
        Dim lsc As List(Of Integer) = col.glist("SELECT OwnerID FROM tbl_SourceCitation WHERE Del=0 and OwnerType = '" & OwnerType.IndRec.ToString & "'")
        Dim lml As List(Of Integer) = col.glist("SELECT OwnerID FROM tbl_MultimediaLinks WHERE Del=0 and OwnerType = '" & OwnerType.None.ToString & "'")
        ' Notes are listed without an owner-type filter, so this list is a wider prefilter.
        ' ExportNoteTree then selects only the IndRec notes.
        Dim ln As List(Of Integer) = col.glist("SELECT OwnerID FROM tbl_Notes")
        ErrorLog.LogStringForce("ExportIndividualTree Load done")

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Integer
            Dim stSex As String

            lblField.Text = "Individual"

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                Dim indrecid As Integer
                System.Windows.Forms.Application.DoEvents()
                ' Returns Nothing and drops the text built so far.
                If boCancel Then Exit Function
                indrecid = CInt(oDS.Tables(0).Rows(iRow).Item("IndividualRecordID"))
                oSB.Append(vbCrLf)
                oSB.Append(TaggingTree(stLevel, Tags.INDI.ToString, oDS.Tables(0).Rows(iRow).Item("IndividualRecordID"), False, True, True))


                ' Names are ordered by isDefault, so the sort of that column decides which NAME
                ' line comes first.
                If lpn.Contains(indrecid) Then _
                    oSB.Append(ExportPersonalNameTree("SELECT * FROM tbl_PersonalName WHERE Del=0 AND IndividualRecordID=" & indrecid.ToString & " ORDER BY isDefault", Val(stLevel) + 1))

                If oDS.Tables(0).Rows(iRow).Item("Sex").ToString.Trim <> "" Then
                    ' Example at level 0: "male" or "MALE" becomes "1 SEX M". Any other non-blank
                    ' value is written as stored.
                    Select Case UCase(oDS.Tables(0).Rows(iRow).Item("Sex"))
                        Case "MALE"
                            oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "M", True))
                        Case "FEMALE"
                            oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "F", True))
                        Case Else
                            oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, oDS.Tables(0).Rows(iRow).Item("Sex"), True))
                    End Select
                End If
                If lie.Contains(indrecid) Then _
                    oSB.Append(ExportIndividualEventsTree("SELECT * FROM tbl_IndividualEvents WHERE Del=0 AND IndividualRecordID=" & indrecid.ToString, Val(stLevel) + 1))
                If lia.Contains(indrecid) Then _
                    oSB.Append(ExportIndividualAttributesTree("SELECT * FROM tbl_IndividualAttributes WHERE Del=0 AND IndividualRecordID=" & indrecid.ToString, Val(stLevel) + 1))
                If lctfl.Contains(indrecid) Then _
                    oSB.Append(ExportChildToFamilyLinkTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & indrecid.ToString & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))

                ' Top 1 ordered by LineNo means only the first spouse family is linked from the
                ' person's record. Further spouse links are not written here.
                If lstfl.Contains(indrecid) Then _
                    oSB.Append(ExportSpouseToFamilyLinkTree("SELECT Top 1 * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND IndividualRecordID=" & indrecid.ToString & " ORDER BY LineNo", Val(stLevel) + 1))
                If lsc.Contains(indrecid) Then _
                    oSB.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.IndRec.ToString & "' AND OwnerID=" & indrecid.ToString, Val(stLevel) + 1))
                ' Individual multimedia links are stored with OwnerType None, and that same type
                ' is used both for the prefilter and for the export.
                If lml.Contains(indrecid) Then _
                    oSB.Append(ExportMultiMediaLinkTree(OwnerType.None, CInt(oDS.Tables(0).Rows(iRow).Item("IndividualRecordID")), Val(stLevel) + 1))
                If ln.Contains(indrecid) Then _
                    oSB.Append(ExportNoteTree(OwnerType.IndRec, CInt(oDS.Tables(0).Rows(iRow).Item("IndividualRecordID")), Val(stLevel) + 1))

                If oDS.Tables(0).Rows(iRow).Item("Refn").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.REFN.ToString, oDS.Tables(0).Rows(iRow).Item("Refn"), True))
                End If
            Next iRow
            ErrorLog.LogStringForce("ExportIndividualTree End")
            Return oSB.ToString
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' For each name row, in query order, writes NAME at stLevel from Fullname, and the prefix,
    ''' nickname, surname prefix and suffix one level deeper. Each blank field is skipped on its
    ''' own.
    ''' </summary>
    Private Function ExportPersonalNameTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try

            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            Dim iRow As Int16
            lblField.Text = "Name"
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If oDS.Tables(0).Rows(iRow).Item("Fullname").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(stLevel, Tags.NAME.ToString, oDS.Tables(0).Rows(iRow).Item("Fullname"), True))
                End If
                If oDS.Tables(0).Rows(iRow).Item("NamePrefix").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.NPFX.ToString, oDS.Tables(0).Rows(iRow).Item("NamePrefix"), True))
                End If
                If oDS.Tables(0).Rows(iRow).Item("Nickname").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.NICK.ToString, oDS.Tables(0).Rows(iRow).Item("Nickname"), True))
                End If
                If oDS.Tables(0).Rows(iRow).Item("SurnamePrefix").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.SPFX.ToString, oDS.Tables(0).Rows(iRow).Item("SurnamePrefix"), True))
                End If
                If oDS.Tables(0).Rows(iRow).Item("NameSuffix").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.NSFX.ToString, oDS.Tables(0).Rows(iRow).Item("NameSuffix"), True))
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The EventDescription value itself becomes the tag, so a stored BIRT produces "1 BIRT" with
    ''' its details at level 2. Rows with a blank description are skipped entirely, details
    ''' included. Details are tied to IndEve and the row's IndividualEventID for their citations and
    ''' notes.
    ''' </summary>
    Private Function ExportIndividualEventsTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            Dim iRow As Int16
            lblField.Text = "Individual Events"
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If oDS.Tables(0).Rows(iRow).Item("EventDescription").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(stLevel, oDS.Tables(0).Rows(iRow).Item("EventDescription"), "", True))
                    oSB.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & oDS.Tables(0).Rows(iRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.IndEve, oDS.Tables(0).Rows(iRow).Item("IndividualEventID")))
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes each attribute as its AttrDescription tag with the linked EventDetailDesc as its
    ''' value, for example a stored OCCU giving "1 OCCU text". The detail lines follow with boAttr
    ''' True, so that description is not repeated as TYPE. If no detail row matches, the attribute
    ''' line is written without a value.
    ''' </summary>
    Private Function ExportIndividualAttributesTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oDS1 As New DataSet
        Dim iRow As Int16
        Dim oSB As New System.Text.StringBuilder
        Dim stEventDesc As String

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            lblField.Text = "Individual Attributes"

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                ' This description lookup ignores Del, while the detail export below filters on
                ' it.
                oDS1 = OleDbProvider.ExecuteDataset("SELECT EventDetailDesc FROM tbl_EventDetails WHERE EventDetailID=" & oDS.Tables(0).Rows(iRow).Item("EventDetailID"), False)
                If oDS1.Tables(0).Rows.Count Then
                    stEventDesc = oDS1.Tables(0).Rows.Item(0).Item("EventDetailDesc").ToString
                Else
                    stEventDesc = ""
                End If
                oSB.Append(TaggingTree(stLevel, CStr(oDS.Tables(0).Rows(iRow).Item("AttrDescription")), stEventDesc, True))
                oSB.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & oDS.Tables(0).Rows(iRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.IndAtt, CInt(oDS.Tables(0).Rows(iRow).Item("IndividualAttributeID")), True))
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
            oDS1.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes one FAMC pointer per link with a nonzero FamilyRecordID, in isFamilyDefault, LineNo
    ''' order. ctr is left at the number of rows read; with no rows, ctr keeps its previous value.
    ''' </summary>
    Private Function ExportChildToFamilyLinkTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            Dim iRow As Int16
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID").ToString) Then
                    oSB.Append(TaggingTree(stLevel, Tags.FAMC.ToString, oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), True, True))
                End If
                ctr = iRow + 1
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Same pattern with FAMS lines, leaving ctr2 at the row count. ExportIndividualTree calls it
    ''' with a Top 1 query, so ctr2 ends at 1 when the person has a spouse link.
    ''' </summary>
    Private Function ExportSpouseToFamilyLinkTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            Dim iRow As Int16
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID").ToString) Then
                    oSB.Append(TaggingTree(stLevel, Tags.FAMS.ToString, oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), True, True))
                End If
                ctr2 = iRow + 1
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Gives the same FAMS output as ExportSpouseToFamilyLinkTree, but only while ctr2 is at least
    ''' 1, that is, when the latest ExportSpouseToFamilyLinkTree call read a row. It does not update
    ''' ctr2 itself.
    ''' </summary>
    Private Function ExportSpouseToFamilyLinkTreeAncestor(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID").ToString) <> 0 And ctr2 >= 1 Then
                    oSB.Append(TaggingTree(stLevel, Tags.FAMS.ToString, oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), True, True))
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes one FAM record per row, then at level+1 the family events, spouse lines, CHIL lines,
    ''' citations, multimedia and notes, all keyed by FamilyRecordID. iSpouseID and iChildID default
    ''' to 0, meaning every spouse and every child. A nonzero value restricts that part to the one
    ''' individual, who still has to be linked to the family to appear.
    ''' </summary>
    Public Function ExportFamilyTree(ByVal strSQL As String, ByVal stLevel As String, Optional ByVal iChildID As Integer = 0, Optional ByVal iSpouseID As Integer = 0) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Integer
            lblField.Text = "Family"
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If boCancel Then Exit Function
                oSB.Append(vbCrLf)
                ' Record headers use boRef and boPointer, so family 3 at level 0 becomes "0 @3@
                ' FAM" on a new line.
                oSB.Append(TaggingTree(stLevel, Tags.FAM.ToString, oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), False, True, True))

                ' Events stored as '0' or 'ONPD' are excluded by the query itself.
                oSB.Append(ExportFamilyEventsTree("SELECT * FROM tbl_FamilyEvents WHERE Del=0 AND EventDescription<>'0' AND EventDescription<>'ONPD' AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                If iSpouseID = 0 Then
                    oSB.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1))
                Else
                    oSB.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " AND IndividualRecordID=" & iSpouseID & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1))
                End If
                If iChildID = 0 Then
                    oSB.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                Else
                    oSB.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " AND IndividualRecordID=" & iChildID & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                End If
                oSB.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.FamRec.ToString & "' AND OwnerID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                oSB.Append(ExportMultiMediaLinkTree(OwnerType.FamRec, CInt(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID")), Val(stLevel) + 1))
                oSB.Append(ExportNoteTree(OwnerType.FamRec, CInt(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID")), Val(stLevel) + 1))

            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Produces the same lines as ExportFamilyTree but sends events through
    ''' ExportFamilyEventsTreeAncestor. Its row counter is Int16, so a result of 32768 rows or more
    ''' raises an overflow, which the Catch logs before returning an empty string.
    ''' </summary>
    Public Function ExportFamilyTreeAncestor(ByVal strSQL As String, ByVal stLevel As String, Optional ByVal iChildID As Integer = 0, Optional ByVal iSpouseID As Integer = 0) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16
            lblField.Text = "Family"
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If boCancel Then Exit Function
                oSB.Append(vbCrLf)
                oSB.Append(TaggingTree(stLevel, Tags.FAM.ToString, oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), False, True, True))

                oSB.Append(ExportFamilyEventsTreeAncestor("SELECT * FROM tbl_FamilyEvents WHERE Del=0 AND EventDescription<>'0' AND EventDescription<>'ONPD' AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                If iSpouseID = 0 Then
                    oSB.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1))
                Else
                    oSB.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " AND IndividualRecordID=" & iSpouseID & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1))
                End If
                If iChildID = 0 Then
                    oSB.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                Else
                    oSB.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID") & " AND IndividualRecordID=" & iChildID & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                End If
                oSB.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.FamRec.ToString & "' AND OwnerID=" & oDS.Tables(0).Rows(iRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                oSB.Append(ExportMultiMediaLinkTree(OwnerType.FamRec, CInt(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID")), Val(stLevel) + 1))
                oSB.Append(ExportNoteTree(OwnerType.FamRec, CInt(oDS.Tables(0).Rows(iRow).Item("FamilyRecordID")), Val(stLevel) + 1))

            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Maps stored event codes to GEDCOM tags. LVIN, FRND, OTRM, UNKM and REGP are all written as
    ''' MARR, and CANC, SEPD, OTRD, UNKD and ENDD as DIV; any other code is written as itself.
    ''' Example: REGP at level 1 becomes "1 MARR", followed by its details at level 2, and the
    ''' original code does not appear in the file.
    ''' </summary>
    Public Function ExportFamilyEventsTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder
        Dim stEvent As String = ""

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16
            lblField.Text = "Family Events"

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                stEvent = oDS.Tables(0).Rows(iRow).Item("EventDescription").ToString.Trim
                If stEvent <> "" Then
                    Select Case stEvent
                        Case Tags.LVIN.ToString, Tags.FRND.ToString, Tags.OTRM.ToString, Tags.UNKM.ToString, Tags.REGP.ToString
                            oSB.Append(TaggingTree(stLevel, Tags.MARR.ToString, "", True))
                        Case Tags.CANC.ToString, Tags.SEPD.ToString, Tags.OTRD.ToString, Tags.UNKD.ToString, Tags.ENDD.ToString
                            oSB.Append(TaggingTree(stLevel, Tags.DIV.ToString, "", True))
                        Case Else
                            oSB.Append(TaggingTree(stLevel, stEvent, "", True))
                    End Select
                    oSB.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & oDS.Tables(0).Rows(iRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.FamEve, oDS.Tables(0).Rows(iRow).Item("FamilyEventID")))
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Output is identical to ExportFamilyEventsTree for the same query and level.
    ''' </summary>
    Public Function ExportFamilyEventsTreeAncestor(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder
        Dim stEvent As String = ""

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16
            lblField.Text = "Family Events"

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                stEvent = oDS.Tables(0).Rows(iRow).Item("EventDescription").ToString.Trim
                If stEvent <> "" Then
                    Select Case stEvent
                        Case Tags.LVIN.ToString, Tags.FRND.ToString, Tags.OTRM.ToString, Tags.UNKM.ToString, Tags.REGP.ToString
                            oSB.Append(TaggingTree(stLevel, Tags.MARR.ToString, "", True))
                        Case Tags.CANC.ToString, Tags.SEPD.ToString, Tags.OTRD.ToString, Tags.UNKD.ToString, Tags.ENDD.ToString
                            oSB.Append(TaggingTree(stLevel, Tags.DIV.ToString, "", True))
                        Case Else
                            oSB.Append(TaggingTree(stLevel, stEvent, "", True))
                    End Select
                    oSB.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & oDS.Tables(0).Rows(iRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.FamEve, oDS.Tables(0).Rows(iRow).Item("FamilyEventID")))
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

    Public Function ExportParentsTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(oDS.Tables(0).Rows(iRow).Item("IndividualRecordID").ToString) Then
                    oSB.Append(TaggingTree(stLevel, oDS.Tables(0).Rows(iRow).Item("Description").ToString, oDS.Tables(0).Rows(iRow).Item("IndividualRecordID"), True, True))
                End If
            Next
            Return oSB.ToString
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function


    Public Function ExportChildTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, False)
            Dim iRow As Int16

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(oDS.Tables(0).Rows(iRow).Item("IndividualRecordID").ToString) Then
                    oSB.Append(TaggingTree(stLevel, Tags.CHIL.ToString, oDS.Tables(0).Rows(iRow).Item("IndividualRecordID"), True, True))
                End If
            Next
            Return oSB.ToString
        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

#End Region

#Region "Note"
    ''' <summary>
    ''' Writes every non-blank note of the given owner as a NOTE at stLevel, split by ParseChar,
    ''' each preceded by a CRLF. Unlike the other exporters, a failing NotesSel is logged here and
    ''' yields an empty string.
    ''' </summary>
    Public Function ExportNoteTree(ByVal NoteOwnerType As OwnerType, ByVal NoteOwnerID As Integer, ByVal stLevel As String) As String
        Dim stNote As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = businessDB.tblNotes.NotesSel(NoteOwnerType, NoteOwnerID, False)

            lblField.Text = "Notes"
            For i As Integer = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Trim(oDS.Tables(0).Rows.Item(i).Item("SubmitterTextTemp").ToString) <> "" Then
                    oSB.Append(vbCrLf & ParseChar(Trim(oDS.Tables(0).Rows.Item(i).Item("SubmitterTextTemp").ToString), Tags.NOTE.ToString, stLevel))
                End If
            Next

            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        End Try
    End Function
#End Region

#Region "Source Citation"

    ''' <summary>
    ''' Returns True when dtSource already holds iID, which keeps each source to one entry. The loop
    ''' returns on its first match, so any match count above zero gives True.
    ''' </summary>
    Private Function LookSource(ByVal iID As Integer) As Boolean
        LookSource = False
        Dim dtrResults() As DataRow = dtSource.Select("SourceRecordID=" & iID)
        Dim i As Integer
        For i = 0 To dtrResults.Length - 1
            LookSource = True
            Exit Function
        Next
    End Function

    Public Function ExportSourceCitationTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet

        Dim oSB As New System.Text.StringBuilder

        Try
            oDS = OleDbProvider.ExecuteDataset(strSQL, True)
            lblField.Text = "Source Citation"
            Dim iRow As Int16

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                oSB.Append(TaggingTree(stLevel, Tags.SOUR.ToString, oDS.Tables(0).Rows(iRow).Item("SourceRecordID"), True, True))
                ' Only nonzero IDs are registered, and LookSource keeps them unique, so ten
                ' citations of source 5 add a single row to dtSource.
                If oDS.Tables(0).Rows(iRow).Item("SourceRecordID").ToString <> 0 Then
                    If Not LookSource(CInt(oDS.Tables(0).Rows(iRow).Item("SourceRecordID"))) Then
                        dtrInSource = dtSource.NewRow
                        dtrInSource.Item("SourceRecordID") = oDS.Tables(0).Rows(iRow).Item("SourceRecordID").ToString
                        dtSource.Rows.Add(dtrInSource)
                    End If
                End If

                If oDS.Tables(0).Rows(iRow).Item("Page").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.PAGE.ToString, oDS.Tables(0).Rows(iRow).Item("Page"), True))
                End If
                If oDS.Tables(0).Rows(iRow).Item("EventType").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.EVEN.ToString, oDS.Tables(0).Rows(iRow).Item("EventType"), True))
                    If oDS.Tables(0).Rows(iRow).Item("EventRole").ToString.Trim <> "" Then
                        oSB.Append(TaggingTree(Val(stLevel) + 2, Tags.ROLE.ToString, oDS.Tables(0).Rows(iRow).Item("EventRole"), True))
                    End If
                End If
                If oDS.Tables(0).Rows(iRow).Item("DataDate").ToString.Trim <> "" Or oDS.Tables(0).Rows(iRow).Item("DataText").ToString.Trim <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.DATA.ToString, "", True))
                    If oDS.Tables(0).Rows(iRow).Item("DataDate").ToString.Trim <> "" Then
                        oSB.Append(TaggingTree(Val(stLevel) + 2, "DATE", oDS.Tables(0).Rows(iRow).Item("DataDate"), True))
                    End If
                    If oDS.Tables(0).Rows(iRow).Item("DataText").ToString.Trim <> "" Then
                        ' DataText goes through ParseChar at level+2, so long text is split into
                        ' CONC and CONT lines under TEXT.
                        oSB.Append(vbCrLf & ParseChar(CStr(oDS.Tables(0).Rows(iRow).Item("DataText")), Tags.TEXT.ToString, Val(stLevel) + 2))
                    End If
                End If
                ' Unlike the other fields, Quay is not trimmed before the blank check.
                If oDS.Tables(0).Rows(iRow).Item("Quay").ToString <> "" Then
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.QUAY.ToString, oDS.Tables(0).Rows(iRow).Item("Quay"), True))
                End If
                ' Citation notes are keyed by SourceCitationID with owner type SouCit, which is
                ' separate from the notes of the source record itself.
                oSB.Append(ExportNoteTree(OwnerType.SouCit, CInt(oDS.Tables(0).Rows(iRow).Item("SourceCitationID")), Val(stLevel) + 1))
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

#End Region

#Region "SourceRecord"

    ''' <summary>
    ''' Writes one level-0 SOUR record per ID in dtSource, in the order the citations first referred
    ''' to them, using a fresh query for each ID. An ID with no row in tbl_SourceRecords is skipped.
    ''' Long free-text fields (AUTH, TITL, PUBL, TEXT) go through ParseChar, and short ones through
    ''' TaggingTree. It must run after the individual and family exports, otherwise dtSource is
    ''' empty and nothing is written.
    ''' </summary>
    Private Function ExportSourceRecordTree(ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oSB As New System.Text.StringBuilder

        Try
            lblField.Text = "Source Record"
            Dim iRow As Integer

            For iRow = 0 To dtSource.Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                oDS = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_SourceRecords WHERE SourceRecordID=" & dtSource.Rows(iRow).Item("SourceRecordID"), False)
                If oDS.Tables(0).Rows.Count Then
                    oSB.Append(vbCrLf)
                    oSB.Append(TaggingTree(stLevel, Tags.SOUR.ToString, oDS.Tables(0).Rows(0).Item("SourceRecordID"), False, True, True))


                    ' DATA opens when either DataEvent or DataAgency is set. DATE and PLAC are
                    ' nested at level+3 under EVEN and are written only when DataEvent is filled.
                    If oDS.Tables(0).Rows(0).Item("DataEvent").ToString.Trim <> "" Or oDS.Tables(0).Rows(0).Item("DataAgency").ToString.Trim <> "" Then
                        oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.DATA.ToString, "", True))
                        If oDS.Tables(0).Rows(0).Item("DataEvent").ToString.Trim <> "" Then
                            oSB.Append(TaggingTree(Val(stLevel) + 2, Tags.EVEN.ToString, oDS.Tables(0).Rows(0).Item("DataEvent"), True))
                            If oDS.Tables(0).Rows(0).Item("DataEventDate").ToString.Trim <> "" Then
                                oSB.Append(TaggingTree(Val(stLevel) + 3, "DATE", oDS.Tables(0).Rows(0).Item("DataEventDate"), True))
                            End If
                            If oDS.Tables(0).Rows(0).Item("DataEventPlace").ToString.Trim <> "" Then
                                oSB.Append(TaggingTree(Val(stLevel) + 3, Tags.PLAC.ToString, oDS.Tables(0).Rows(0).Item("DataEventPlace"), True))
                            End If
                        End If
                        If oDS.Tables(0).Rows(0).Item("DataAgency").ToString.Trim <> "" Then
                            oSB.Append(TaggingTree(Val(stLevel) + 2, Tags.AGNC.ToString, oDS.Tables(0).Rows(0).Item("DataAgency"), True))
                        End If
                    End If

                    If oDS.Tables(0).Rows(0).Item("SourceOriginator").ToString.Trim <> "" Then
                        oSB.Append(vbCrLf & ParseChar(CStr(oDS.Tables(0).Rows(0).Item("SourceOriginator")), Tags.AUTH.ToString, Val(stLevel) + 1))
                    End If
                    If oDS.Tables(0).Rows(0).Item("Title").ToString.Trim <> "" Then
                        oSB.Append(vbCrLf & ParseChar(CStr(oDS.Tables(0).Rows(0).Item("Title")), Tags.TITL.ToString, Val(stLevel) + 1))
                    End If
                    If oDS.Tables(0).Rows(0).Item("Abbr").ToString <> "" Then
                        oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.ABBR.ToString, oDS.Tables(0).Rows(0).Item("Abbr"), True))
                    End If
                    If oDS.Tables(0).Rows(0).Item("PublicationFacts").ToString.Trim <> "" Then
                        oSB.Append(vbCrLf & ParseChar(CStr(oDS.Tables(0).Rows(0).Item("PublicationFacts")), Tags.PUBL.ToString, Val(stLevel) + 1))
                    End If
                    If oDS.Tables(0).Rows(0).Item("Text").ToString.Trim <> "" Then
                        oSB.Append(vbCrLf & ParseChar(CStr(oDS.Tables(0).Rows(0).Item("Text")), Tags.TEXT.ToString, Val(stLevel) + 1))
                    End If
                    ' Source-record notes use owner type SouRec with the record's own ID.
                    oSB.Append(ExportNoteTree(OwnerType.SouRec, CInt(oDS.Tables(0).Rows(0).Item("SourceRecordID")), Val(stLevel) + 1))
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function
#End Region

#Region "MultiMediaLink"

    ''' <summary>
    ''' Writes an OBJE block for each live link of the given owner whose record has a file name. One
    ''' level deeper it writes FORM, TITL, FILE, _ISLINK and the description as a NOTE. A stored
    ''' local file gets the folder returned by BusinessRules.getMultimediaDirectory for its format
    ''' and the current family prepended, while a link is written as stored.
    ''' </summary>
    Private Function ExportMultiMediaLinkTree(ByVal MultiMediaLinkOwnerType As OwnerType, ByVal MultiMediaLinkOwnerID As Integer, ByVal stLevel As String) As String
        Dim stSQL As String
        Dim oDS As New DataSet
        Dim oRec As New businessInfo.tblMultimediaRecords


        Dim oSB As New System.Text.StringBuilder

        Try
            stSQL = "SELECT MultimediaLinkID FROM tbl_MultimediaLinks WHERE Del=0 " & _
                        "AND OwnerType='" & MultiMediaLinkOwnerType.ToString & "' " & _
                        "AND OwnerID=" & MultiMediaLinkOwnerID

            oDS = OleDbProvider.ExecuteDataset(stSQL, True)
            lblField.Text = "Multimedia"
            Dim iRow As Int16

            For iRow = 0 To oDS.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                oRec = businessDB.tblMultimediaLinks.sel(CInt(oDS.Tables(0).Rows(iRow).Item("MultimediaLinkID")))
                ' Records with an empty file name produce no OBJE line at all, even when they have
                ' a title or description.
                If oRec.File <> "" Then
                    oSB.Append(TaggingTree(stLevel, Tags.OBJE.ToString, "", True))
                    If oRec.Format <> "" Then
                        oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.FORM.ToString, oRec.Format, True))
                    End If
                    If oRec.Title <> "" Then
                        oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.TITL.ToString, oRec.Title, True))
                    End If
                    If Not oRec.isLink Then
                        oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.FILE.ToString, BusinessRules.getMultimediaDirectory(oRec.Format, appSettings.f("family")) & oRec.File, True))
                    Else
                        oSB.Append(TaggingTree(Val(stLevel) + 1, Tags.FILE.ToString, oRec.File, True))
                    End If
                    ' The Boolean is converted to its text form, so the line reads "_ISLINK True"
                    ' or "_ISLINK False".
                    oSB.Append(TaggingTree(Val(stLevel) + 1, Tags._ISLINK.ToString, oRec.isLink, True))
                    If oRec.MultimediaDesc <> "" Then
                        oSB.Append(vbCrLf & ParseChar(oRec.MultimediaDesc, Tags.NOTE.ToString, Val(stLevel) + 1))
                    End If
                End If
            Next
            Return oSB.ToString

        Catch ex As Exception
            Call ErrorLog.Log(ex)
            Return ""
        Finally
            oDS.Dispose()
        End Try
    End Function

#End Region

#Region "Store Preference"

    ''' <summary>
    ''' Saves the new check state as show_option in the config file that langSettings reads the next
    ''' time the form is constructed. The late-bound sender.checked requires the sender to have a
    ''' checked property, as chkOptions does.
    ''' </summary>
    Private Sub chkOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOptions.CheckedChanged
        BusinessRules.EditConfig(Globals.WFConfigPath + "\familytreesetting.config", "show_option", sender.checked)
    End Sub
#End Region


End Class
