' Builds the footer page of the exported website and keeps the export form's settings between
' sessions. Settings move through a DataSet. saveConfig copies every option, list check state,
' colour and font from the controls into named tables and writes website.xml. loadConfig reads the
' same table and column names back into the controls, so the two methods must change together. The
' Load handler restores settings before it fills the lists, and closing the form saves them. The
' build button checks the input, then sets strPath, the output root that createFooter also uses,
' before it opens the build dialog.
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Imports System.IO
Imports System.Xml
Imports System.Data.OleDb

Imports WFTools
Imports WFTools.WFgeneral

Imports RalnoRia
Imports RalnoRia.ChooseColor_classes

Partial Public Class frmWebsite
    Inherits System.Windows.Forms.Form

#Region "Create HTML Footers"
    ''' <summary>
    ''' Assembles the footer HTML in pieces through addFooter and writes it to footer.htm in the
    ''' header subfolder of strPath, so strPath must already hold the output folder when this runs.
    ''' </summary>
    Sub createFooter()

        Dim strTmp As String
        Dim TitleB As String

        ' The stylesheet link is relative (../scripts/style.css) because the footer file lives one
        ' folder down, in header.
        addFooter("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN""><html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1""><title></title><link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css""></head><body><table width=""100%"" height=""100%""  border=""0"" cellpadding=""5"" cellspacing=""0"" class=""footer"">  <tr><td width=""25%"" valign=""top"" class=""border_top""><a href=""http://www.genealogy-software.example"" target=""_blank"">RalnoRia</a></td>", "", "")

        ' The webmaster address goes between the two literal pieces as typed. An empty text box
        ' gives a bare mailto link.
        addFooter("<td width=""50%"" valign=""top"" class=""border_top""><div align=""center""><a href=""mailto:", txtWebmastersEmail.Text, """>Webmaster</a> -- ")

        ' The homepage opens with target _parent, so it replaces the enclosing page rather than
        ' only the footer frame.
        addFooter("<a href=""", txtHomePageURL.Text, """ target=""_parent"">Homepage</a> </div></td>")

        addFooter("<td width=""25%"" valign=""top"" class=""border_top""><div align=""right"">", "", "")

        ' The script runs in the visitor's browser and prints the viewing date and time, not the
        ' build time. getMonth is zero-based, hence the +1. Hours are folded to a 12-hour clock:
        ' 13:05 prints 1:05 P.M., 0:07 prints 12:07 A.M., and 12:30 stays 12:30 P.M. Minutes under
        ' 10 get a leading zero.
        addFooter("<SCRIPT LANGUAGE=""JavaScript""><!--", _
            "Stamp = new Date();" & _
            "document.write('' + (Stamp.getMonth() + 1) +" & Chr(34) & _
            "/" & Chr(34) & "+Stamp.getDate()+ " & Chr(34) & "/" & Chr(34) & "+Stamp.getFullYear());" & _
            "var Hours;" & _
            "var Mins;" & _
            "var Time;" & _
            "Hours = Stamp.getHours();" & _
            "if (Hours >= 12) {Time = " & Chr(34) & " P.M." & Chr(34) & ";}else {Time = " & Chr(34) & " A.M." & Chr(34) & ";}" & _
            "if (Hours > 12) {Hours -= 12;}" & _
            "if (Hours == 0) {Hours = 12;}" & _
            "Mins = Stamp.getMinutes();" & _
            "if (Mins < 10) {Mins = " & Chr(34) & "0" & Chr(34) & " + Mins;}" & _
            "document.write( Hours + " & Chr(34) & ":" & Chr(34) & " + Mins + Time + '');", _
            "//--></SCRIPT>")

        addFooter("</div></td>", "", "")

        addFooter("</tr></table></body></html>", "", "")

        ' Both the file name and the folder are fixed, and the footer is written again on every
        ' call.
        createFile(strFooter, "footer.htm", strPath & "\header")
    End Sub
#End Region

#Region "Website config: save and open"
    ''' <summary>
    ''' Load dataset from xml file
    ''' </summary>
    Sub loadConfig(Optional ByVal loadDefault As Object = False)

        ' loadDefault is an Object that the If below tests late-bound. True reads
        ' website_defaults.xml and the default reads website.xml. Both files must use the table
        ' layout that saveConfig writes.
        Dim dtsSetting As New DataSet("websiteExportConfiguration")
        Dim dtbTable As DataTable
        Dim drTable As DataRow

        Dim strEvent As String
        Dim intCounter As Short
        Dim intAttributeCounter As Short

        Dim drEvent As DataRow

        Dim fsSettings As FontStyle
        Dim fntFont As Font
        Dim intTextSize As Single

        ' One Try covers the whole load. A missing file, table, column or a bad value jumps to the
        ' log call. Controls already assigned keep their new values and the rest keep whatever
        ' they showed before.
        Try

            If loadDefault Then
                dtsSetting.ReadXml(Globals.WFConfigPath & "\website_defaults.xml")
            Else
                dtsSetting.ReadXml(Globals.WFConfigPath & "\website.xml")
            End If

            ' Only row 0 of each single-row table is used. An empty table throws and ends the
            ' load.
            dtbTable = dtsSetting.Tables("basicConfig")

            drTable = dtbTable.Rows.Item(0)

            optAllPerson.Checked = CBool(drTable.Item("optAllPerson"))
            optAncOfPerson.Checked = CBool(drTable.Item("optAncOfPerson"))
            optAncAndDes.Checked = CBool(drTable.Item("optAncAndDes"))
            optDesSpouse.Checked = CBool(drTable.Item("optDesSpouse"))
            optDesSpouseParents.Checked = CBool(drTable.Item("optDesSpouseParents"))

            optFamily.Checked = CBool(drTable.Item("optFamily"))

            chkSex.Checked = CBool(drTable.Item("chkSex"))

            chkAge.Checked = CBool(drTable.Item("chkAge"))

            chkNotes.Checked = CBool(drTable.Item("chkNotes"))

            ' This column is read only if it exists, so settings files written without it still
            ' load. Every other column here is required.
            If dtbTable.Columns.IndexOf("chkNotesPrivate") > -1 Then
                chkNotesPrivate.Checked = CBool(drTable.Item("chkNotesPrivate"))
            End If

            chkAlternateNames.Checked = CBool(drTable.Item("chkAlternateNames"))

            chkLimitData.Checked = CBool(drTable.Item("chkLimitData"))

            ' saveConfig stores this column as an Integer. It comes back through CStr for the text
            ' box.
            txtNumberofPersons.Text = CStr(drTable.Item("txtNumberofPersons"))

            '''''''''''''''
            '   EVENTS  '
            '''''''''''''''
            dtbTable = dtsSetting.Tables("Events")

            ' Each checked ID is added as a bracketed marker. IDs 3 and 12 checked give "<3><12>",
            ' and the brackets keep ID 1 from matching inside 12. strEvent starts as Nothing, so
            ' with nothing checked every list item ends up unchecked.
            For Each drEvent In dtbTable.Rows

                If drEvent.Item("eventValue") Then strEvent += "<" & drEvent.Item("eventID") & ">"

            Next

            'lstEvents
            For intCounter = 0 To lstEvents.Items.Count - 1
                ' An item is checked only if its Tag, in brackets, occurs in the marker string.
                ' Every other item is explicitly cleared.
                If InStr(strEvent, "<" & lstEvents.Items(intCounter).Tag.ToString() & ">") Then
                    lstEvents.Items(intCounter).Checked = True
                Else
                    lstEvents.Items(intCounter).Checked = False
                End If
            Next

            '''''''''''''''
            '   ATTRIBUTES  '
            '''''''''''''''
            'lstAttributes
            For intAttributeCounter = 0 To lstAttributes.Items.Count - 1
                ' Attribute IDs are checked against the same marker string because saveConfig
                ' writes attribute rows into the Events table too.
                If InStr(strEvent, "<" & lstAttributes.Items(intAttributeCounter).Tag.ToString() & ">") Then
                    lstAttributes.Items(intAttributeCounter).Checked = True
                Else
                    lstAttributes.Items(intAttributeCounter).Checked = False
                End If
            Next

            '''''''''''''''
            '   WEBSITE DETAILS '
            '''''''''''''''

            dtbTable = dtsSetting.Tables("websiteDetails")
            drTable = dtbTable.Rows.Item(0)

            txtWebsiteName.Text = CStr(drTable.Item("txtWebsiteName"))

            ' A stored name equal to "ralnoria 7", in any letter case, is swapped for "RalnoRia
            ' 2009". Any other name is kept as is.
            If txtWebsiteName.Text.ToLower = "ralnoria 7" Then
                txtWebsiteName.Text = "RalnoRia 2009"
            End If

            txtWebmastersEmail.Text = CStr(drTable.Item("txtWebmastersEmail"))

            txtHomePageURL.Text = CStr(drTable.Item("txtHomePageURL"))

            optSortByLastName.Checked = CBool(drTable.Item("optSortByLastName"))
            optSortByFirstName.Checked = CBool(drTable.Item("optSortByFirstName"))

            chkIncludePictures.Checked = CBool(drTable.Item("chkIncludePictures"))

            txtPictureWidth.Text = CStr(drTable.Item("txtPictureWidth"))

            txtFolderDestination.Text = CStr(drTable.Item("txtFolderDestination"))

            ' A missing or empty destination falls back to the web folder under the family path,
            ' which is created if needed. The Load handler later overwrites this text box again.
            If Not System.IO.Directory.Exists(txtFolderDestination.Text) _
            Or txtFolderDestination.Text = "" Then
                txtFolderDestination.Text = Globals.WFFamilyPath & "web\"
                If Not System.IO.Directory.Exists(txtFolderDestination.Text) Then
                    System.IO.Directory.CreateDirectory(txtFolderDestination.Text)
                End If
            End If

            chkOverwriteEverything.Checked = CBool(drTable.Item("chkOverwriteEverything"))

            chkTableOfContents.Checked = CBool(drTable.Item("chkTableOfContents"))

            '''''''''''''''
            '   PAGE    '
            '''''''''''''''

            dtbTable = dtsSetting.Tables("page")
            drTable = dtbTable.Rows.Item(0)
            rbPageBackgroundColor.Checked = CBool(drTable.Item("rbPageBackgroundColor"))
            rbPageBackgroundImage.Checked = CBool(drTable.Item("rbPageBackgroundImage"))
            ' Colours are stored as signed ARGB integers written as strings. Opaque white saves as
            ' "-1", and FromArgb(-1) restores it.
            pbPageBackgroundColor.BackColor = Color.FromArgb(CInt(drTable.Item("pbPageBackgroundColor")))
            txtPageBackground.Text = CStr(drTable.Item("txtPageBackground"))
            ' Presets the file dialog to the saved background image so browsing starts there.
            dlFile.FileName = txtPageBackground.Text

            ' The style is the integer form of the FontStyle flags, for example 3 for Bold plus
            ' Italic.
            fsSettings = CInt(drTable.Item("textStyle"))

            Try
                ' The stored size is rounded to a whole number when the value converts. If the
                ' conversion throws, the decimal separator is swapped ("." becomes "," or the
                ' reverse) and the result goes through CSng unrounded. A failure there ends the
                ' whole load.
                intTextSize = Math.Round(drTable.Item("textSize"))

            Catch ex As Exception
                ' old textsize in config file can have "." or "," 
                If (InStr(drTable.Item("textSize").ToString, ".")) Then
                    intTextSize = CSng(Replace(drTable.Item("textSize").ToString, ".", ","))
                Else
                    intTextSize = CSng(Replace(drTable.Item("textSize").ToString, ",", "."))
                End If

            End Try


            ' The rebuilt font and colour live on the preview label, which saveConfig reads back
            ' from.
            fntFont = New Font(drTable.Item("textName").ToString, intTextSize, fsSettings)

            lblOverallText.Font = fntFont
            lblOverallText.ForeColor = Color.FromArgb(CInt(drTable.Item("textColor")))

            pbPageLink.BackColor = Color.FromArgb(CInt(drTable.Item("pbPageLink")))
            pbPageLinkVisited.BackColor = Color.FromArgb(CInt(drTable.Item("pbPageLinkVisited")))

            pbPageLinkHover.BackColor = Color.FromArgb(CInt(drTable.Item("pbPageLinkHover")))

            '''''''''''''''
            '   INFO    '
            '''''''''''''''
            dtbTable = dtsSetting.Tables("info")
            drTable = dtbTable.Rows.Item(0)

            pbPersonalHeaderBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbPersonalHeaderBG")))
            pbPersonalHeaderText.BackColor = Color.FromArgb(CInt(drTable.Item("pbPersonalHeaderText")))
            pbPersonalBodyBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbPersonalBodyBG")))
            pbPersonalBodyText.BackColor = Color.FromArgb(CInt(drTable.Item("pbPersonalBodyText")))

            pbEventsHeaderBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbEventsHeaderBG")))
            pbEventsHeaderText.BackColor = Color.FromArgb(CInt(drTable.Item("pbEventsHeaderText")))
            pbEventsBodyBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbEventsBodyBG")))
            pbEventsBodyText.BackColor = Color.FromArgb(CInt(drTable.Item("pbEventsBodyText")))


            '''''''''''''''
            '   ATTRIBUTE   '
            '''''''''''''''
            dtbTable = dtsSetting.Tables("attribute")
            drTable = dtbTable.Rows.Item(0)

            pbAttributesHeaderBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbAttributesHeaderBG")))
            pbAttributesHeaderText.BackColor = Color.FromArgb(CInt(drTable.Item("pbAttributesHeaderText")))
            pbAttributesBodyBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbAttributesBodyBG")))
            pbAttributesBodyText.BackColor = Color.FromArgb(CInt(drTable.Item("pbAttributesBodyText")))

            pbNotesBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbNotesBG")))
            pbNotesText.BackColor = Color.FromArgb(CInt(drTable.Item("pbNotesText")))

            pbFamilyBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbFamilyBG")))
            pbFamilyText.BackColor = Color.FromArgb(CInt(drTable.Item("pbFamilyText")))

            '''''''''''''''
            '   TREE    '
            '''''''''''''''
            dtbTable = dtsSetting.Tables("tree")
            drTable = dtbTable.Rows.Item(0)

            pbTreeHeaderBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbTreeHeaderBG")))
            pbTreeHeaderText.BackColor = Color.FromArgb(CInt(drTable.Item("pbTreeHeaderText")))
            pbTreeBodyBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbTreeBodyBG")))
            pbTreeBodyText.BackColor = Color.FromArgb(CInt(drTable.Item("pbTreeBodyText")))

            pbMenBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbMenBG")))
            pbMenText.BackColor = Color.FromArgb(CInt(drTable.Item("pbMenText")))
            pbWomenBG.BackColor = Color.FromArgb(CInt(drTable.Item("pbWomenBG")))
            pbWomenText.BackColor = Color.FromArgb(CInt(drTable.Item("pbWomenText")))

        Catch ex As Exception
            ' Errors are only logged. The caller is not told that the settings were partly loaded
            ' or not loaded at all.
            ErrorLog.Log(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Save configuration to XML File
    ''' </summary>
    Sub saveConfig()

        ' Table and column names must match what loadConfig reads. Each table holds one row,
        ' except Events, which has one row per event and attribute list item.
        Dim dtsSetting As New DataSet("websiteExportConfiguration")
        Dim dtbTable As DataTable

        Dim dtcColumns As DataColumnCollection
        Dim dtrRows As DataRowCollection

        Dim intCounter As Short
        Dim intAttributeCounter As Short

        Try

            '''''''''''''''
            '   BASIC CONFIGURATION '
            '''''''''''''''
            dtsSetting.Tables.Add("basicConfig")
            dtbTable = dtsSetting.Tables("basicConfig")

            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows

            dtcColumns.Add("optAllPerson", GetType(Boolean))
            dtcColumns.Add("optAncOfPerson", GetType(Boolean))
            dtcColumns.Add("optAncAndDes", GetType(Boolean))
            dtcColumns.Add("optDesSpouse", GetType(Boolean))
            dtcColumns.Add("optDesSpouseParents", GetType(Boolean))
            dtcColumns.Add("optFamily", GetType(Boolean))
            dtcColumns.Add("chkSex", GetType(Boolean))
            dtcColumns.Add("chkAge", GetType(Boolean))
            dtcColumns.Add("chkNotes", GetType(Boolean))
            dtcColumns.Add("chkNotesPrivate", GetType(Boolean))
            dtcColumns.Add("chkAlternateNames", GetType(Boolean))
            dtcColumns.Add("chkLimitData", GetType(Boolean))
            ' The text box value goes into an Integer column. Text that does not convert throws,
            ' and the catch skips WriteXml, so nothing is saved.
            dtcColumns.Add("txtNumberofPersons", GetType(Integer))

            ' Rows.Add fills columns by position, so this argument order must follow the column
            ' order above.
            dtrRows.Add(optAllPerson.Checked, optAncOfPerson.Checked _
                , optAncAndDes.Checked, optDesSpouse.Checked _
                , optDesSpouseParents.Checked, optFamily.Checked _
                , chkSex.Checked, chkAge.Checked _
                , chkNotes.Checked, chkNotesPrivate.Checked _
                , chkAlternateNames.Checked, chkLimitData.Checked _
                , txtNumberofPersons.Text)

            ''''''''''''''''''
            '   EVENTS
            '''''''''''''''
            dtsSetting.Tables.Add("Events")
            dtbTable = dtsSetting.Tables("Events")
            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows


            dtcColumns.Add("eventID", GetType(Integer))
            dtcColumns.Add("eventValue", GetType(Boolean))

            ' Each list item's Tag becomes eventID, with its check state beside it. loadConfig
            ' rebuilds its marker string from these rows.
            For intCounter = 0 To lstEvents.Items.Count - 1

                If lstEvents.Items(intCounter).Checked = True Then
                    dtrRows.Add(lstEvents.Items(intCounter).Tag, True)

                Else
                    dtrRows.Add(lstEvents.Items(intCounter).Tag, False)

                End If
            Next

            ''''''''''''''''''
            '   ATTRIBUTES
            '''''''''''''''
            For intAttributeCounter = 0 To lstAttributes.Items.Count - 1

                ' Attribute rows go into the Events table (dtrRows still points there). That is
                ' why loadConfig matches attributes against the event markers.
                If lstAttributes.Items(intAttributeCounter).Checked = True Then
                    dtrRows.Add(lstAttributes.Items(intAttributeCounter).Tag, True)

                Else
                    dtrRows.Add(lstAttributes.Items(intAttributeCounter).Tag, False)

                End If
            Next

            ''''''''''''''''''''''''''''''
            '   WEBSITE DETAILS
            ''''''''''''''''''''''''''''''
            dtsSetting.Tables.Add("websiteDetails")
            dtbTable = dtsSetting.Tables("websiteDetails")
            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows

            dtcColumns.Add("txtWebsiteName", GetType(String))
            dtcColumns.Add("txtWebmastersEmail", GetType(String))
            dtcColumns.Add("txtHomePageURL", GetType(String))
            dtcColumns.Add("optSortByLastName", GetType(Boolean))
            dtcColumns.Add("optSortByFirstName", GetType(Boolean))
            dtcColumns.Add("chkIncludePictures", GetType(Boolean))
            dtcColumns.Add("txtPictureWidth", GetType(String))
            dtcColumns.Add("txtFolderDestination", GetType(String))
            dtcColumns.Add("chkOverwriteEverything", GetType(Boolean))
            dtcColumns.Add("chkTableOfContents", GetType(Boolean))


            dtrRows.Add(txtWebsiteName.Text, txtWebmastersEmail.Text _
                , txtHomePageURL.Text, optSortByLastName.Checked _
                , optSortByFirstName.Checked, chkIncludePictures.Checked _
                , txtPictureWidth.Text, txtFolderDestination.Text _
                , chkOverwriteEverything.Checked, chkTableOfContents.Checked)

            '''''''''''''''''''''''
            '   PAGE
            '''''''''''''''''''''''
            dtsSetting.Tables.Add("page")
            dtbTable = dtsSetting.Tables("page")
            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows

            dtcColumns.Add("rbPageBackgroundColor", GetType(Boolean))
            dtcColumns.Add("rbPageBackgroundImage", GetType(Boolean))
            ' Colour columns are strings that hold ToArgb values, which loadConfig converts back
            ' with CInt and FromArgb.
            dtcColumns.Add("pbPageBackgroundColor", GetType(String))
            dtcColumns.Add("txtPageBackground", GetType(String))
            dtcColumns.Add("textName", GetType(String))
            dtcColumns.Add("textSize", GetType(String))
            dtcColumns.Add("textStyle", GetType(String))
            dtcColumns.Add("textColor", GetType(String))
            dtcColumns.Add("pbPageLink", GetType(String))
            dtcColumns.Add("pbPageLinkVisited", GetType(String))
            dtcColumns.Add("pbPageLinkHover", GetType(String))

            ' Font.Size.ToString follows the current culture's decimal separator, which is why
            ' loadConfig has a fallback that swaps separators. The style is written as an Int16 of
            ' the flags.
            dtrRows.Add(rbPageBackgroundColor.Checked, rbPageBackgroundImage.Checked _
                , pbPageBackgroundColor.BackColor.ToArgb, txtPageBackground.Text _
                , lblOverallText.Font.FontFamily.Name.ToString, lblOverallText.Font.Size.ToString _
                , Convert.ToInt16(lblOverallText.Font.Style), lblOverallText.ForeColor.ToArgb _
                , pbPageLink.BackColor.ToArgb, pbPageLinkVisited.BackColor.ToArgb _
                , pbPageLinkHover.BackColor.ToArgb)

            '''''''''''''''''''''''''''
            '   info
            '''''''''''''''''''''''''''
            dtsSetting.Tables.Add("info")
            dtbTable = dtsSetting.Tables("info")
            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows

            dtcColumns.Add("pbPersonalHeaderBG", GetType(String))
            dtcColumns.Add("pbPersonalHeaderText", GetType(String))
            dtcColumns.Add("pbPersonalBodyBG", GetType(String))
            dtcColumns.Add("pbPersonalBodyText", GetType(String))
            dtcColumns.Add("pbEventsHeaderBG", GetType(String))
            dtcColumns.Add("pbEventsHeaderText", GetType(String))
            dtcColumns.Add("pbEventsBodyBG", GetType(String))
            dtcColumns.Add("pbEventsBodyText", GetType(String))

            dtrRows.Add(pbPersonalHeaderBG.BackColor.ToArgb, pbPersonalHeaderText.BackColor.ToArgb _
                , pbPersonalBodyBG.BackColor.ToArgb, pbPersonalBodyText.BackColor.ToArgb _
                , pbEventsHeaderBG.BackColor.ToArgb, pbEventsHeaderText.BackColor.ToArgb _
                , pbEventsBodyBG.BackColor.ToArgb, pbEventsBodyText.BackColor.ToArgb)

            '''''''''''''''''''''''''''
            '   ATTRIBUTE
            '''''''''''''''''''''''''''

            dtsSetting.Tables.Add("attribute")
            dtbTable = dtsSetting.Tables("attribute")
            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows

            dtcColumns.Add("pbAttributesHeaderBG", GetType(String))
            dtcColumns.Add("pbAttributesHeaderText", GetType(String))
            dtcColumns.Add("pbAttributesBodyBG", GetType(String))
            dtcColumns.Add("pbAttributesBodyText", GetType(String))

            dtcColumns.Add("pbNotesBG", GetType(String))
            dtcColumns.Add("pbNotesText", GetType(String))

            dtcColumns.Add("pbFamilyBG", GetType(String))
            dtcColumns.Add("pbFamilyText", GetType(String))


            dtrRows.Add(pbAttributesHeaderBG.BackColor.ToArgb, pbAttributesHeaderText.BackColor.ToArgb _
                , pbAttributesBodyBG.BackColor.ToArgb, pbAttributesBodyText.BackColor.ToArgb _
                , pbNotesBG.BackColor.ToArgb, pbNotesText.BackColor.ToArgb _
                , pbFamilyBG.BackColor.ToArgb, pbFamilyText.BackColor.ToArgb)


            '''''''''''''''''''''''''''''''
            '   TREE
            '''''''''''''''''''''''''''''''

            dtsSetting.Tables.Add("tree")
            dtbTable = dtsSetting.Tables("tree")
            dtcColumns = dtbTable.Columns
            dtrRows = dtbTable.Rows

            dtcColumns.Add("pbTreeHeaderBG", GetType(String))
            dtcColumns.Add("pbTreeHeaderText", GetType(String))

            dtcColumns.Add("pbTreeBodyBG", GetType(String))
            dtcColumns.Add("pbTreeBodyText", GetType(String))

            dtcColumns.Add("pbMenBG", GetType(String))
            dtcColumns.Add("pbMenText", GetType(String))

            dtcColumns.Add("pbWomenBG", GetType(String))
            dtcColumns.Add("pbWomenText", GetType(String))


            dtrRows.Add(pbTreeHeaderBG.BackColor.ToArgb, pbTreeHeaderText.BackColor.ToArgb _
                , pbTreeBodyBG.BackColor.ToArgb, pbTreeBodyText.BackColor.ToArgb _
                , pbMenBG.BackColor.ToArgb, pbMenText.BackColor.ToArgb _
                , pbWomenBG.BackColor.ToArgb, pbWomenText.BackColor.ToArgb)

            ' The file is written only after every table is built, so any earlier error leaves the
            ' previous website.xml as it was.
            dtsSetting.WriteXml(Globals.WFConfigPath & "\website.xml")

        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try

    End Sub

#End Region


#Region "Form init"

    ''' <summary>
    ''' Language text is applied before the saved settings are loaded, and the lists are filled
    ''' afterwards. loadConfig sets the check state of lstEvents and lstAttributes items as they
    ''' stand at that moment.
    ''' </summary>
    Public Overloads Sub frmWebsite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call langSettings()

        loadConfig()

        ' This replaces the destination that loadConfig restored, so each session starts in the
        ' web folder under My Documents.
        txtFolderDestination.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\web"
        ' The search field and text are taken from values kept on main, so the last search comes
        ' back when the form reopens.
        cboSearchFor.SelectedIndex = main._SearchFor
        txtSearchString.Text = main._SearchString

        ' Populate all controls first, before filtering them by the criteria in the TextChanged handler
        populateDataset()

        PopulateAllRecords()
        PopulateEvents()
        PopulateAttributes()

    End Sub
    Public Sub txtSearchString_TextChanged(ByVal sender As Object, ByVal _
        e As System.EventArgs) Handles txtSearchString.TextChanged

        ' DoEvents lets pending input and repaint messages run before the list is rebuilt.
        System.Windows.Forms.Application.DoEvents()
        main._SearchFor = cboSearchFor.SelectedIndex
        ' The criteria are stored back on main before the list is refilled, so they outlive this
        ' form instance.
        main._SearchString = txtSearchString.Text

        BusinessRules.populateIndividualRecord(lstIndividual, False, True)
    End Sub

#End Region

#Region "Start - main sequence"

    ''' <summary>
    ''' One handler serves both build buttons. Failing the required-field check switches to the
    ''' third tab page, where those fields are expected to be.
    ''' </summary>
    Public Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuildWebpage.Click, Button1.Click

        If checkRequiredFields() = False Then
            TabControl1.SelectedTab = TabControl1.TabPages(2)
            Exit Sub
        End If

        ' Any choice other than "all persons" needs at least one selected individual to start
        ' from.
        If optAllPerson.Checked = False AndAlso lstIndividual.SelectedItems.Count = 0 Then
            MsgBox(stSelectIndividual)
            Exit Sub
        End If

        ' strPath is shared state that the page writers read, createFooter among them, so it must
        ' be set before the dialog runs.
        strPath = txtFolderDestination.Text
        ErrorLog.LogDebug("build webpage to: " & strPath)

        ' The images subfolder is created only together with a new destination folder. An existing
        ' folder is used as found.
        If Not System.IO.Directory.Exists(strPath) Then
            System.IO.Directory.CreateDirectory(strPath)
            System.IO.Directory.CreateDirectory(strPath + "\images")
        End If

        ' The dialog gets a reference to this form before it opens modally, so it can read the
        ' settings while it builds.
        frmdialog.frmWebsite = Me
        frmdialog.ShowDialog()

    End Sub

#End Region


#Region "close form"
    ''' <summary>
    ''' Closing raises the Closing event, which saves the settings. frmmain's reference is then
    ''' disposed and cleared so the next opening creates a new form.
    ''' </summary>
    Public Sub btnClose_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        If frmmain.frmWebsite IsNot Nothing Then
            frmmain.frmWebsite.Dispose()
            frmmain.frmWebsite = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Both CSS buttons only call createCss and then confirm. No pages are built here.
    ''' </summary>
    Private Sub btnBuildCSS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCss.Click, btnBuildCSS.Click
        createCss()
        MsgBox(stBuildCss)
    End Sub


    Private Sub frmWebsite_Closing(ByVal sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
                        Handles Me.Closing
        ' The settings are written every time the form closes, including after loading defaults,
        ' so the defaults then replace website.xml.
        saveConfig()
    End Sub


    Private Sub btnLoadDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadDefaults.Click

        ' Defaults are loaded only after a Yes. They replace the controls' current values but are
        ' not saved until the form closes.
        If MsgBox(stLoadDefaultConfig & " " & vbCr & stLoseAllChanges, MsgBoxStyle.YesNo, stConfirm) = MsgBoxResult.Yes Then
            loadConfig(True)
        End If
    End Sub
#End Region

End Class
