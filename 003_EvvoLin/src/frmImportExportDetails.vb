Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data
Imports WinFamily.LevelTags
Imports System.Collections.Generic

Partial Public Class frmImportExportDetails
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents lblFamilies As System.Windows.Forms.Label
    Friend WithEvents lblIndividual As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblTotalFamily As System.Windows.Forms.Label
    Friend WithEvents lblTotalIndividual As System.Windows.Forms.Label
    Friend WithEvents lbltTotalSources As System.Windows.Forms.Label
    Friend WithEvents grpToBeImported As System.Windows.Forms.GroupBox
    Friend WithEvents grpImporting As System.Windows.Forms.GroupBox
    Friend WithEvents lblImpSource As System.Windows.Forms.Label
    Friend WithEvents lblImpFamily As System.Windows.Forms.Label
    Friend WithEvents lblImpIndividual As System.Windows.Forms.Label
    Friend WithEvents lblSource2 As System.Windows.Forms.Label
    Friend WithEvents lblIndividual2 As System.Windows.Forms.Label
    Friend WithEvents lblFamilies2 As System.Windows.Forms.Label
    Friend WithEvents btnNo As System.Windows.Forms.Button

    Public frmImportExport As frmImportExport
    Public frmMain As frmMain
    ''' <summary>
    ''' sr and sw are shared by every reader below: SkipData writes to sw and reads from sr, and
    ''' SkipDataNoLog and GetContinuation read from sr, so both streams must be open before any of
    ''' them is called.
    ''' </summary>
    Private sr As StreamReader
    Private sw As StreamWriter
    ''' <summary>
    ''' GetContinuation builds the note text here and returns the next unread line instead, so the
    ''' caller must read this field after the call and before the next call, which resets it to "".
    ''' </summary>
    Private stContinuation As String
    Private stSQL As String
    Private stFile As String
    Private stImportLogPath As String
    Private strfolder As String
    Private stPGDate As String
    Private stPGAddress As String
    Private stPG_Type As String
    Private stPGType As String
    Private stText As String
    Private stSuccesffullyImported As String
    Private stSuccesffullyImportedLogfile As String
    Private stOwnerIDRef As String
    ''' <summary>
    ''' iPos is scratch space shared by GetID and GetContinuation, so its value is only meaningful
    ''' right after the call that set it.
    ''' </summary>
    Private iPos As Short
    ''' <summary>
    ''' This is the line counter used in the skip log. Each ReadLine must add one to it.
    ''' </summary>
    Private iLine As Integer = 0
    Private iAddrID As Integer
    Private boGedUnicode As Boolean
    Private boGetUTF8 As Boolean
    Private boCancel As Boolean
    Private boYesClicked As Boolean
    Private boPGBlank As Boolean
    Private boGedAnsel As Boolean
    Private AV As New AnsiConverter
    Private timelog As System.Text.StringBuilder
    Private PersonesName As List(Of Integer)
    Private ChildFamilyLinks As List(Of Integer)
    Private PlaceNameList As List(Of String)
    Private PlaceIdList As List(Of Integer)
    Private EventListName As List(Of String)
    Private EventListId As List(Of Integer)

    ''' <summary>
    ''' The stFoldername parameter defaults to "". The three counts are only displayed in the "To be
    ''' imported" labels; nothing else here uses them.
    ''' </summary>
    Public Sub New(ByVal stFilename As String, ByVal stLogPath As String, ByVal iIndiCnt As Integer, ByVal iFamCnt As Integer, ByVal iSourceCnt As Integer, Optional ByVal stFoldername As String = "", Optional ByVal boUnicode As Boolean = False, Optional ByVal boAnsel As Boolean = False, Optional ByVal boUtf8 As Boolean = False)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        stFile = stFilename
        strfolder = stFoldername
        stImportLogPath = stLogPath
        ' Each Integer is turned into label text by implicit conversion, so 1234 shows as "1234".
        lblTotalIndividual.Text = iIndiCnt
        lblTotalFamily.Text = iFamCnt
        lbltTotalSources.Text = iSourceCnt

        ' The encoding flags are kept for later reads. With boGedAnsel set, each line read is
        ' passed through AV.ToAnsi.
        boGetUTF8 = boUtf8
        boGedUnicode = boUnicode
        boGedAnsel = boAnsel

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.lblFamilies = New System.Windows.Forms.Label()
        Me.lblIndividual = New System.Windows.Forms.Label()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.grpToBeImported = New System.Windows.Forms.GroupBox()
        Me.lbltTotalSources = New System.Windows.Forms.Label()
        Me.lblTotalIndividual = New System.Windows.Forms.Label()
        Me.lblTotalFamily = New System.Windows.Forms.Label()
        Me.grpImporting = New System.Windows.Forms.GroupBox()
        Me.lblImpSource = New System.Windows.Forms.Label()
        Me.lblImpFamily = New System.Windows.Forms.Label()
        Me.lblImpIndividual = New System.Windows.Forms.Label()
        Me.lblSource2 = New System.Windows.Forms.Label()
        Me.lblIndividual2 = New System.Windows.Forms.Label()
        Me.lblFamilies2 = New System.Windows.Forms.Label()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.grpToBeImported.SuspendLayout()
        Me.grpImporting.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnYes
        '
        Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.Location = New System.Drawing.Point(108, 154)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(80, 23)
        Me.btnYes.TabIndex = 210
        Me.btnYes.Text = "Continue"
        '
        'lblFamilies
        '
        Me.lblFamilies.AutoSize = True
        Me.lblFamilies.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilies.Location = New System.Drawing.Point(12, 54)
        Me.lblFamilies.Name = "lblFamilies"
        Me.lblFamilies.Size = New System.Drawing.Size(43, 16)
        Me.lblFamilies.TabIndex = 241
        Me.lblFamilies.Text = "Families"
        '
        'lblIndividual
        '
        Me.lblIndividual.AutoSize = True
        Me.lblIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual.Location = New System.Drawing.Point(12, 30)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(65, 16)
        Me.lblIndividual.TabIndex = 242
        Me.lblIndividual.Text = "Individual(s)"
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource.Location = New System.Drawing.Point(12, 80)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(50, 16)
        Me.lblSource.TabIndex = 243
        Me.lblSource.Text = "Source(s)"
        '
        'grpToBeImported
        '
        Me.grpToBeImported.Controls.Add(Me.lbltTotalSources)
        Me.grpToBeImported.Controls.Add(Me.lblTotalIndividual)
        Me.grpToBeImported.Controls.Add(Me.lblTotalFamily)
        Me.grpToBeImported.Controls.Add(Me.lblSource)
        Me.grpToBeImported.Controls.Add(Me.lblIndividual)
        Me.grpToBeImported.Controls.Add(Me.lblFamilies)
        Me.grpToBeImported.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpToBeImported.Location = New System.Drawing.Point(14, 20)
        Me.grpToBeImported.Name = "grpToBeImported"
        Me.grpToBeImported.Size = New System.Drawing.Size(174, 112)
        Me.grpToBeImported.TabIndex = 244
        Me.grpToBeImported.TabStop = False
        Me.grpToBeImported.Text = "To be imported"
        '
        'lbltTotalSources
        '
        Me.lbltTotalSources.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltTotalSources.Location = New System.Drawing.Point(88, 80)
        Me.lbltTotalSources.Name = "lbltTotalSources"
        Me.lbltTotalSources.Size = New System.Drawing.Size(68, 16)
        Me.lbltTotalSources.TabIndex = 246
        Me.lbltTotalSources.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalIndividual
        '
        Me.lblTotalIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalIndividual.Location = New System.Drawing.Point(88, 30)
        Me.lblTotalIndividual.Name = "lblTotalIndividual"
        Me.lblTotalIndividual.Size = New System.Drawing.Size(68, 16)
        Me.lblTotalIndividual.TabIndex = 245
        Me.lblTotalIndividual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalFamily
        '
        Me.lblTotalFamily.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFamily.Location = New System.Drawing.Point(88, 54)
        Me.lblTotalFamily.Name = "lblTotalFamily"
        Me.lblTotalFamily.Size = New System.Drawing.Size(68, 16)
        Me.lblTotalFamily.TabIndex = 244
        Me.lblTotalFamily.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpImporting
        '
        Me.grpImporting.Controls.Add(Me.lblImpSource)
        Me.grpImporting.Controls.Add(Me.lblImpFamily)
        Me.grpImporting.Controls.Add(Me.lblImpIndividual)
        Me.grpImporting.Controls.Add(Me.lblSource2)
        Me.grpImporting.Controls.Add(Me.lblIndividual2)
        Me.grpImporting.Controls.Add(Me.lblFamilies2)
        Me.grpImporting.Location = New System.Drawing.Point(200, 20)
        Me.grpImporting.Name = "grpImporting"
        Me.grpImporting.Size = New System.Drawing.Size(174, 112)
        Me.grpImporting.TabIndex = 245
        Me.grpImporting.TabStop = False
        Me.grpImporting.Text = "Importing"
        '
        'lblImpSource
        '
        Me.lblImpSource.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpSource.Location = New System.Drawing.Point(88, 80)
        Me.lblImpSource.Name = "lblImpSource"
        Me.lblImpSource.Size = New System.Drawing.Size(68, 16)
        Me.lblImpSource.TabIndex = 246
        Me.lblImpSource.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblImpFamily
        '
        Me.lblImpFamily.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpFamily.Location = New System.Drawing.Point(88, 56)
        Me.lblImpFamily.Name = "lblImpFamily"
        Me.lblImpFamily.Size = New System.Drawing.Size(68, 16)
        Me.lblImpFamily.TabIndex = 245
        Me.lblImpFamily.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblImpIndividual
        '
        Me.lblImpIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpIndividual.Location = New System.Drawing.Point(88, 30)
        Me.lblImpIndividual.Name = "lblImpIndividual"
        Me.lblImpIndividual.Size = New System.Drawing.Size(68, 16)
        Me.lblImpIndividual.TabIndex = 244
        Me.lblImpIndividual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSource2
        '
        Me.lblSource2.AutoSize = True
        Me.lblSource2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource2.Location = New System.Drawing.Point(12, 80)
        Me.lblSource2.Name = "lblSource2"
        Me.lblSource2.Size = New System.Drawing.Size(50, 16)
        Me.lblSource2.TabIndex = 243
        Me.lblSource2.Text = "Source(s)"
        '
        'lblIndividual2
        '
        Me.lblIndividual2.AutoSize = True
        Me.lblIndividual2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual2.Location = New System.Drawing.Point(12, 30)
        Me.lblIndividual2.Name = "lblIndividual2"
        Me.lblIndividual2.Size = New System.Drawing.Size(65, 16)
        Me.lblIndividual2.TabIndex = 242
        Me.lblIndividual2.Text = "Individual(s)"
        '
        'lblFamilies2
        '
        Me.lblFamilies2.AutoSize = True
        Me.lblFamilies2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilies2.Location = New System.Drawing.Point(12, 56)
        Me.lblFamilies2.Name = "lblFamilies2"
        Me.lblFamilies2.Size = New System.Drawing.Size(43, 16)
        Me.lblFamilies2.TabIndex = 241
        Me.lblFamilies2.Text = "Families"
        '
        'btnNo
        '
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.Location = New System.Drawing.Point(202, 154)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(80, 23)
        Me.btnNo.TabIndex = 211
        Me.btnNo.Text = "Cancel"
        '
        'frmImportExportDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.ClientSize = New System.Drawing.Size(392, 188)
        Me.Controls.Add(Me.grpImporting)
        Me.Controls.Add(Me.grpToBeImported)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportExportDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Details"
        Me.grpToBeImported.ResumeLayout(False)
        Me.grpImporting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private Function GetGedcomTags(ByVal stTag As String) As String
        Dim stRecord As String
        Dim stTagged As String
        ' stRecord is the Level Tag.
        stRecord = Regex.Match(stTag, "\b +[A-Z0-9_@]+| |  \b", RegexOptions.IgnoreCase).Value
        Try
            stTagged = stRecord.Trim()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return stTagged
    End Function
    ''' <summary>
    ''' If stData has fewer than two "@" signs, the length passed to Mid is negative. Mid then
    ''' throws, the error is logged, and Nothing is returned.
    ''' </summary>
    Private Function GetID(ByVal stData As String) As String
        Dim stID As String
        Try
            ' Takes the text between the first two "@" signs. For "0 @I12@ INDI", iPos = 4 and the
            ' length is 7 - 4 = 3, giving "I12". iPos is a shared field, so this overwrites it.
            iPos = InStr(stData, "@") + 1
            stID = Mid(stData, iPos, InStr(iPos, stData, "@") - iPos)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return stID
    End Function
    ''' <summary>
    ''' Maps a GEDCOM xref such as "I12" to the numeric key stored in tbl_IndividualRecords. If the
    ''' query fails, the error is logged and the function falls through to return 0, the same value
    ''' as when no row matches.
    ''' </summary>
    Private Function GetIndividualRecordID(ByVal stIndividualRecordID As String) As Integer
        Dim cnRecID As Integer
        Dim ds As New DataSet
        Try
            ' Single quotes are doubled so the ID stays inside the SQL string literal.
            ds = OleDbProvider.ExecuteDataset("SELECT IndividualRecordID FROM tbl_IndividualRecords WHERE IndividualRecordIDRef ='" & Replace(stIndividualRecordID, "'", "''") & "'", False)
            ' With no matching row, the result stays 0.
            If ds.Tables(0).Rows.Count <> 0 Then
                ' Only the first matching row is used if several share the same reference.
                cnRecID = ds.Tables(0).Rows(0)("IndividualRecordID")
            End If
            Return cnRecID
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes each line of a record and its subordinate lines to the skip log, then returns the
    ''' first line at stLevel or shallower. It returns Nothing at end of file or when an exception
    ''' is logged.
    ''' </summary>
    Private Function SkipData(ByVal stRecord As String, ByVal stLevel As String) As String
        Try
            Do
                sw.WriteLine("Failed to import: " & stRecord & " on line number " & iLine)
                ' The first line is logged before reading. Every line read, including the one that
                ' ends the loop, counts in iLine.
                stRecord = sr.ReadLine                                       ''Moving to Next Level Line
                iLine = iLine + 1
            Loop While stRecord IsNot Nothing AndAlso (stRecord.Trim = "" OrElse InStr(stRecord, " ") > 0 AndAlso Mid(stRecord, 1, InStr(stRecord, " ") - 1) > stLevel) 'Match for Next Level
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    ''' <summary>
    ''' Works like SkipData without logging. The stRecord passed in is never examined, so skipping
    ''' starts with the next line read from sr.
    ''' </summary>
    Private Function SkipDataNoLog(ByVal stRecord As String, ByVal stLevel As String) As String
        Try
            Do
                stRecord = sr.ReadLine                                       ''Moving to Next Level Line
                iLine = iLine + 1
            Loop While stRecord IsNot Nothing AndAlso (stRecord.Trim = "" OrElse InStr(stRecord, " ") > 0 AndAlso Mid(stRecord, 1, InStr(stRecord, " ") - 1) > stLevel) 'Match for Next Level
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    ' Get note text for individual and family initial tag and all the CONT and CONC lines.
    Private Function GetContinuation(ByVal stRecord As String, ByVal stLevel As String, ByVal headTag As String) As String
        ' The caller passes the head line (for example "1 NOTE text") as stRecord. The result is
        ' the first line after the note: a line at stLevel or shallower, a _CAT line, or Nothing
        ' at end of file. The assembled text is left in stContinuation.
        Try
            stContinuation = ""           '' Initialising
            Do
                ' Each Case compares the extracted tag with the enum member's name, for example
                ' Tags.CONC.ToString gives "CONC".
                Select Case GetGedcomTags(stRecord)      '' Get the GEDCOM TAG
                    Case Tags.CONC.ToString 'Concatenation Note Line
                        ' The tag is four characters plus a space, so +5 lands on the text: in "2
                        ' CONC abc" CONC is at 3 and the text starts at 8. CONC text is joined
                        ' with no separator.
                        iPos = InStr(stRecord, Tags.CONC.ToString) + 5
                        stContinuation = stContinuation & Mid(stRecord, iPos) 'get information from stRecord from iPos
                    Case Tags.CONT.ToString ' Continue Note Line
                        iPos = InStr(stRecord, Tags.CONT.ToString) + 5
                        ' CONT starts a new line, so a CRLF goes before its text.
                        stContinuation = stContinuation & vbCrLf & Mid(stRecord, iPos)
                    ' If the head line itself is _CAT, the loop ends at once and stContinuation
                    ' stays "".
                    Case Tags._CAT.ToString 'Category for events(Some family tree creators)
                        ' The _CAT line is not consumed; it is returned to the caller to handle.
                        Exit Do
                    Case Else
                        ' Any other tag is the head line. This replaces rather than appends, so
                        ' text after headTag becomes the start of the note. In "1 NOTE hi", iPos =
                        ' 3 + 4 + 1 = 8.
                        iPos = InStr(stRecord, headTag) + Len(headTag) + 1
                        stContinuation = Mid(stRecord, iPos)
                End Select
                ' Only the lines read here are converted from Ansel; the head line passed in is
                ' used as given.
                stRecord = sr.ReadLine  'Reading Next Line From gedcom file
                iLine = iLine + 1
                ' At end of file the text gathered so far stays in stContinuation and Nothing is
                ' returned.
                If stRecord Is Nothing Then Exit Do
                If boGedAnsel Then ' Convert from Ansel
                    stRecord = AV.ToAnsi(stRecord)
                End If
                ' Only one blank line in a row is skipped here.
                If stRecord.Trim = "" Then ' read the next line
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                    If stRecord Is Nothing Then Exit Do
                    If boGedAnsel Then ' Convert from Ansel
                        stRecord = AV.ToAnsi(stRecord)
                    End If

                End If
                ' A line with no space, or with no numeric level before the first space, is
                ' treated as a CONT one level deeper than stLevel. The note then keeps going
                ' instead of ending.
                If stRecord.IndexOf(" ") = -1 Then   'for  "22 % 8 BROM"
                    ' With stLevel "1", a line "more" becomes "2 CONT more", because "1" + 1 is
                    ' added as a number. The test on the next line then finds the numeric level
                    ' "2" and leaves the line alone.
                    stRecord = (stLevel + 1) & " CONT " & stRecord
                End If
                ' A line beginning with a space gives an empty first token, which IsNumeric
                ' rejects, so it is also prefixed. This check also catches a second blank line in
                ' a row: it becomes an empty CONT line and adds a line break to the note.
                If Not IsNumeric(Mid(stRecord, 1, InStr(stRecord, " ") - 1)) Then
                    stRecord = (stLevel + 1) & " CONT " & stRecord
                End If
            Loop While Mid(stRecord, 1, InStr(stRecord, " ") - 1) > stLevel 'Match for Next Level
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function

End Class
