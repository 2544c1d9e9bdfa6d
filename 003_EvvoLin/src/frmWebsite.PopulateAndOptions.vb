' Builds the in-memory data and runs the option controls for the website export form.
' populateDataset runs a series of SQL queries through fillDataset into the shared DataSet dsAll,
' one named table per kind of data, and sets bolpopulate once every query has loaded.
' populateIndividualRecord reads the tbl_person table from dsAll and filters it by the search
' string and search mode held on Main, so populateDataset must run first. PopulateEvents and
' PopulateAttributes fill checklists of event and attribute types. The remaining handlers check
' required fields through the err provider and message boxes, and let the user pick fonts,
' colours, a folder and a page background image or colour.
Imports System.Text.RegularExpressions


Partial Public Class frmWebsite
    Inherits System.Windows.Forms.Form


    Public Sub populateDataset()

        Try

            Dim strSortBy As String
            strSortBy = String.Empty

            ' A new DataSet replaces dsAll on each call, so tables from an earlier load are not
            ' reused.
            dsAll = New DataSet


            ' The sort option changes only how the computed Fullname column is formatted. With
            ' first-name sorting, Given "Ann" and Surname "Lee" give "Ann/Lee/ ". Otherwise they
            ' give "Lee/Ann/ ".
            If optSortByFirstName.Checked = True Then
                strSortBy = "b.Givenname + '/' + b.Surname + '/ '" & " as Fullname"
            Else
                strSortBy = "b.Surname + '/' + b.Givenname + '/ '" & " as Fullname"
            End If


            ' Only each person's default name and rows not flagged deleted are kept. The LEFT JOIN
            ' to tbl_Places keeps people who have no address, and their Address column is then
            ' null.
            strSQL = "SELECT a.IndividualRecordID, a.IndividualRecordIDRef, a.Age, a.Sex, a.AddressID, a.Alive, a.Filename AS picture, a.BIRTDATE, a.DEATDATE, " & strSortBy & ", b.NamePrefix, b.GivenName, b.Nickname, b.SurnamePrefix, b.Surname, b.NameSuffix, b.GivenNamePrefix, c.PlaceName as Address, b.PersonalNameID FROM (tbl_IndividualRecords AS a INNER JOIN tbl_PersonalName AS b ON a.IndividualRecordID = b.IndividualRecordID) LEFT JOIN tbl_Places AS c ON a.AddressID = c.PlaceID WHERE (b.isDefault=True and a.Del=False AND b.Del=False)"
            fillDataset(strSQL, "tbl_person")

            ' alternate name  --
            ' population of records tbl_IndividualRecords   (end) ----------------------------------


            strSQL = "SELECT individualrecordid, fullname FROM tbl_PersonalName where del=false and isdefault=False"
            ' Non-default names are kept in their own table, keyed by IndividualRecordID, so
            ' several rows can belong to one person.
            fillDataset(strSQL, "tbl_AlternateNames")

            ' population of records tbl_events   (start) ----------------------------------------------
            strSQL = "SELECT a.IndividualEventID, a.IndividualRecordID, a.EventDetailID, tbl_events.Tag, a.EventDescription, " & _
                            "b.EventDate, c.PlaceName AS address, tbl_events.EventID, tbl_events.Description AS title, b.EventDetailDesc, tbl_IndividualRecords.Alive  " & _
                            "FROM (((tbl_EventDetails AS b INNER JOIN tbl_IndividualEvents AS a ON b.EventDetailID = a.EventDetailID) LEFT JOIN tbl_places AS c ON b.PlaceID = c.PlaceID) INNER JOIN tbl_events ON b.EventID = tbl_events.EventID)  " & _
                            "INNER JOIN tbl_IndividualRecords ON a.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID " & _
                            "WHERE (((b.EventDate)<>'') AND ((a.Del)=False) AND ((b.Del)=False))"

            ' Only event rows with a non-empty EventDate are loaded. The Alive column from the
            ' person is carried along with each event.
            fillDataset(strSQL, "tbl_events")
            ' population of records tbl_events   (end) ----------------------------------------------

            ' population of records tbl_attributes   (start) ----------------------------------------------
            strSQL = "SELECT a.IndividualAttributeID, a.IndividualRecordID, a.EventDetailID, a.AttrDescription, " & _
                "b.EventDetailDesc, tbl_events.eventid, tbl_events.Description AS title, tbl_IndividualRecords.alive  " & _
                "FROM ((tbl_EventDetails AS b INNER JOIN tbl_IndividualAttributes AS a ON b.EventDetailID = a.EventDetailID) INNER JOIN tbl_events ON b.EventID = tbl_events.EventID)   " & _
                "INNER JOIN tbl_IndividualRecords ON a.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID  " & _
                "WHERE (((a.Del)=False) AND ((b.Del)=False))"

            fillDataset(strSQL, "tbl_attributes")
            ' population of records tbl_attributes   (end) ----------------------------------------------

            ' population of records tbl_notes   (start) ----------------------------------------------
            strSQL = "SELECT tbl_IndividualRecords.IndividualRecordID, tbl_Notes.NoteID, tbl_Notes.SubmitterTextTemp, tbl_IndividualRecords.Alive, " & _
                "tbl_Notes.PrivateNote FROM tbl_IndividualRecords INNER JOIN tbl_Notes ON tbl_IndividualRecords.IndividualRecordID = tbl_Notes.OwnerID " & _
            "WHERE (((tbl_Notes.OwnerType)='IndRec') AND ((tbl_Notes.Del)=0))"

            ' Only notes whose OwnerType is 'IndRec' are read, so OwnerID here is an individual
            ' record ID.
            fillDataset(strSQL, "tbl_notes")
            ' population of records tbl_notes   (end) ----------------------------------------------

            strSQL = " SELECT a.IndividualRecordID, b.IndividualRecordID AS spouseID, tbl_IndividualRecords.alive, a.FamilyRecordID " & _
             " FROM tbl_IndividualRecords INNER JOIN (tbl_SpouseToFamilyLink AS a " & _
             " INNER JOIN tbl_SpouseToFamilyLink AS b ON a.FamilyRecordID = b.FamilyRecordID) ON  " & _
             " tbl_IndividualRecords.IndividualRecordID = b.IndividualRecordID " & _
            " WHERE (((b.IndividualRecordID)<>[a].[IndividualRecordID]) AND (a.Del=False AND b.Del=False))"
            ' The self-join on FamilyRecordID, with the two IDs kept different, pairs each spouse
            ' with every other spouse in the same family. A couple therefore appears twice, once
            ' from each side. Alive belongs to the spouse (b), not to the person in a.
            fillDataset(strSQL, "tbl_spouses")

            strSQL = " SELECT b.FamilyRecordID, b.IndividualRecordID AS ChildID, b.LinkageType AS ChildLinkType, a.Description AS ParentDescription, a.IndividualRecordID AS ParentID, tbl_IndividualRecords.Alive " & _
             " FROM (tbl_SpouseToFamilyLink AS a INNER JOIN tbl_ChildToFamilyLink AS b ON a.FamilyRecordID = b.FamilyRecordID) " & _
                " INNER JOIN tbl_IndividualRecords ON b.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID where b.del = False and a.del = False"
            ' Each child link is joined to every spouse link of the family, so a child gets one
            ' row per parent. Alive belongs to the child.
            fillDataset(strSQL, "tbl_family")

            strSQL = "SELECT a.OwnerID as IndividualEventID, b.Title as source FROM tbl_SourceRecords AS b INNER JOIN tbl_SourceCitation AS a ON b.SourceRecordID = a.SourceRecordID WHERE (((a.Del)=0) AND ((b.Del)=0)) AND a.ownertype='indeve'"
            ' Citations owned by individual events ('indeve') have OwnerID renamed to
            ' IndividualEventID, so they can be matched against the tbl_events table.
            fillDataset(strSQL, "tbl_eventsource")

            ' bolpopulate becomes True only when every fill above has finished without throwing.
            ' On an exception the error is logged and the flag is left as it was.
            OleDbConn.Close()
            bolpopulate = True

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Sub

    Private Sub PopulateAllRecords()

        BusinessRules.populateIndividualRecord(lstIndividual, False, True)

    End Sub

    ''' <summary>
    ''' Fills obj from tbl_person in dsAll. The filter depends on Main._SearchFor: 0 searches by
    ''' record ID, 1 by given name and 2 by surname. Any other value returns without touching the
    ''' list.
    ''' </summary>
    Private Sub populateIndividualRecord(ByVal obj As GlacialComponents.Controls.GlacialList)

        Dim drPerson As System.Data.DataTable

        ' local variable declaration 
        Dim strCondition As String
        Dim arrSplitSearchText() As String
        Dim strCriteria As String = ""
        Dim sfi As GlacialComponents.Controls.GLSubItem
        Dim sSubItem2 As GlacialComponents.Controls.GLSubItem
        Dim xSubItem3 As GlacialComponents.Controls.GLSubItem
        Dim xSubItem4 As GlacialComponents.Controls.GLSubItem
        Dim itm As GlacialComponents.Controls.GLItem
        Dim i As Int32


        drPerson = dsAll.Tables("tbl_person")

        ' The search string is split on single spaces. In modes 1 and 2 each word must match,
        ' because the word conditions are joined with "and".
        arrSplitSearchText = Regex.Split(Main._SearchString, " ")

        If Not Main._SearchString.Trim = "" Then
            For index As Int16 = 0 To arrSplitSearchText.Length - 1
                Select Case Main._SearchFor
                    Case 1
                        ' Apostrophes are replaced with backticks so a word cannot end the
                        ' filter's string literal. For "Jo Sm" this builds "( GivenName like
                        ' '%Jo%') and ( GivenName like '%Sm%') and ".
                        strCondition = strCondition & "( GivenName like '%" & Regex.Replace(arrSplitSearchText(index), "'", "`") & "%') and "
                    Case 2
                        strCondition = strCondition & "( SurName like '%" & Regex.Replace(arrSplitSearchText(index), "'", "`") & "%') and "
                End Select
            Next
        End If

        Dim rowFound() As System.Data.DataRow

        Select Case Main._SearchFor
            Case 0

                ' A blank search, or one of exactly "0", selects every row with a positive ID. A
                ' numeric string selects that single ID. A non-numeric string returns before the
                ' list is cleared, so the earlier results stay shown.
                If Main._SearchString.Trim = "" Then
                    rowFound = drPerson.Select("IndividualRecordID > 0 ")
                Else
                    If IsNumeric(Main._SearchString.Trim) Then
                        If Main._SearchString.Trim = "0" Then
                            rowFound = drPerson.Select("IndividualRecordID > 0 ")
                        Else
                            rowFound = drPerson.Select("IndividualRecordID = " & CInt(Main._SearchString) & strCriteria)
                        End If
                    Else
                        Exit Sub
                    End If
                End If

            Case 1, 2

                If Not strCondition Is Nothing Then
                    ' The trimmed condition ends in ") and". Removing its last 4 characters drops
                    ' " and", and the rest is wrapped in parentheses. The "Jo Sm" example becomes
                    ' "(( GivenName like '%Jo%') and ( GivenName like '%Sm%')) ".
                    strCriteria = strCriteria & IIf(strCriteria.Trim = "", "", "and ") & "(" & Strings.Left(strCondition.Trim, Len(strCondition.Trim) - 4) & ") "
                End If

                ' When the search string is blank, strCondition is never set and strCriteria stays
                ' empty. DataTable.Select with an empty filter returns all rows.
                rowFound = drPerson.Select(strCriteria)

            Case Else
                Exit Sub

        End Select

        Try

            obj.Items.Clear()

            ' Inserting at i right after Clear appends items in the order of rowFound. Each item
            ' shows PersonalNameID, IndividualRecordID, GivenName and SurName, and null values
            ' show as empty text.
            For i = 0 To rowFound.Length - 1
                sSubItem2 = New GlacialComponents.Controls.GLSubItem

                sSubItem2.Text = IIf(IsDBNull(rowFound(i).Item("PersonalNameID")), "", rowFound(i).Item("PersonalNameID").ToString)

                sfi = New GlacialComponents.Controls.GLSubItem
                sfi.Text = IIf(IsDBNull(rowFound(i).Item("IndividualRecordID")), "", rowFound(i).Item("IndividualRecordID").ToString)

                xSubItem3 = New GlacialComponents.Controls.GLSubItem
                xSubItem3.Text = IIf(IsDBNull(rowFound(i).Item("GivenName")), "", rowFound(i).Item("GivenName").ToString)

                xSubItem4 = New GlacialComponents.Controls.GLSubItem
                xSubItem4.Text = IIf(IsDBNull(rowFound(i).Item("SurName")), "", rowFound(i).Item("SurName").ToString)

                itm = New GlacialComponents.Controls.GLItem

                itm.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {sSubItem2, sfi, xSubItem3, xSubItem4})
                obj.Items.Insert(i, itm)

                ' The Tag holds the raw IndividualRecordID, so code that handles a selected item
                ' can find the person without parsing the displayed text.
                obj.Items(i).Tag = rowFound(i).Item("IndividualRecordID")

            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Sub


    Private Sub PopulateEvents()

        Dim sourceDS As DataSet = New DataSet
        Dim intCounter As Integer = 0
        ' The inner join with tbl_EventDetails and DISTINCT list each individual event type only
        ' once, and only if at least one detail row uses it. Concatenating True puts the literal
        ' text True into the SQL.
        Dim strSQL As String = "SELECT distinct tbl_Events.EventID, tbl_Events.Tag, tbl_Events.Description, tbl_Events.ReportSel, tbl_Events.isFamily, tbl_Events.isIndividual, tbl_Events.isAttribute FROM tbl_Events INNER JOIN tbl_EventDetails ON tbl_Events.EventID = tbl_EventDetails.EventID where isIndividual =" & True
        Dim dr As DataRow


        Try

            sourceDS = businessDB.tblEvents.selRpt(strSQL)

            ' intCounter stands for the index of the item just added, which holds only if
            ' lstEvents was empty before the loop. The first subitem is set by index 1, so the
            ' list view must already have that column.
            For Each dr In sourceDS.Tables(0).Rows
                ' EventPopulate stays False while rows are being added. It becomes True only after
                ' the loop ends, and stays False if an exception occurs.
                EventPopulate = False
                lstEvents.Items.Add(dr("EventID"))
                lstEvents.Items.Item(intCounter).Checked = True
                ' Events tagged EVEN show their own description text. Every other tag is shown
                ' through language.d, using the tag as the lookup key.
                If dr("Tag").ToUpper = "EVEN" Then
                    lstEvents.Items.Item(intCounter).SubItems.Item(1).Text = dr("Description")
                Else
                    lstEvents.Items.Item(intCounter).SubItems.Item(1).Text = language.d(lang, langType.app, dr("Tag"), False)
                End If
                lstEvents.Items.Item(intCounter).Tag = dr("EventID")
                intCounter += 1
            Next

            EventPopulate = True

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If sourceDS Is Nothing = False Then
                sourceDS.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Works like PopulateEvents but for attribute types, with every entry checked by default. Here
    ''' every label, EVEN included, comes from language.d.
    ''' </summary>
    Private Sub PopulateAttributes()

        Dim sourceDS As DataSet = New DataSet
        Dim intCounter As Integer = 0
        Dim strSQL As String
        Dim dr As DataRow
        Try

            strSQL = "SELECT distinct tbl_Events.EventID, tbl_Events.Tag, tbl_Events.Description, tbl_Events.ReportSel, tbl_Events.isFamily, tbl_Events.isIndividual, tbl_Events.isAttribute FROM tbl_Events INNER JOIN tbl_EventDetails ON tbl_Events.EventID = tbl_EventDetails.EventID where isAttribute =" & True
            sourceDS = businessDB.tblEvents.selRpt(strSQL)

            For Each dr In sourceDS.Tables(0).Rows
                EventPopulate = False
                lstAttributes.Items.Add(dr("EventID"))
                lstAttributes.Items.Item(intCounter).Checked = True
                lstAttributes.Items.Item(intCounter).SubItems.Item(1).Text = language.d(lang, langType.app, dr("Tag"), False)
                lstAttributes.Items.Item(intCounter).Tag = dr("EventID")
                intCounter += 1
            Next

            EventPopulate = True

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If sourceDS Is Nothing = False Then
                sourceDS.Dispose()
            End If
        End Try

    End Sub

    Private Sub chkIncludePictures_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludePictures.CheckedChanged


        ' The width box follows the checkbox. Unchecking clears any pending width error, because
        ' the field is no longer required.
        txtPictureWidth.Enabled = sender.checked

        If Not sender.checked Then
            err.SetError(txtPictureWidth, Nothing)
            Exit Sub
        End If
        Dim stSelect As String
        stSelect = stEnterPicture


        ' With pictures turned on, an empty width box shows the stEnterPicture error to the right
        ' of the field at once, before any typing.
        If Len(txtPictureWidth.Text) > 0 Then
            err.SetError(txtPictureWidth, Nothing)
        Else
            err.SetIconAlignment(txtPictureWidth, ErrorIconAlignment.MiddleRight)
            err.SetError(txtPictureWidth, stSelect)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves four text boxes and picks the message from the sender's control name. Any
    ''' non-empty text clears that box's error, and empty text sets it.
    ''' </summary>
    Private Sub txtWebsiteName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtWebsiteName.TextChanged, txtHomePageURL.TextChanged, txtWebmastersEmail.TextChanged, txtPictureWidth.TextChanged

        Dim stSelect As String
        Select Case sender.name.ToString
            Case "txtWebsiteName"
                stSelect = "Please enter your website's name"
            Case "txtWebmastersEmail"
                stSelect = "Please etner your webmaster's Email"
                ' isEmailValid is called with its defaults, so empty text also fails here. An
                ' invalid address keeps the error and returns early. A valid address falls through
                ' and has its error cleared by the length check below.
                If Not isEmailValid(sender.text) Then
                    err.SetIconAlignment(sender, ErrorIconAlignment.MiddleRight)
                    err.SetError(sender, stSelect)
                    Exit Sub
                End If
            Case "txtHomePageURL"
                stSelect = "Please enter your homepage url"
            Case "txtPictureWidth"
                stSelect = stEnterPicture

        End Select

        If Len(sender.text) > 0 Then
            err.SetError(sender, Nothing)
        Else
            err.SetIconAlignment(sender, ErrorIconAlignment.MiddleRight)
            err.SetError(sender, stSelect)
        End If

    End Sub

    Private Sub chkFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkFilter.CheckedChanged
        grpFilterDefinition.Enabled = sender.checked
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure. The user sees one message box
    ''' each time, and the function returns False.
    ''' </summary>
    Public Function checkRequiredFields() As Boolean

        If txtWebsiteName.Text.Length = 0 Then
            MsgBox(stEnterWebsite, vbInformation, stDataIncomplete)
            Return False
        End If
        If txtWebmastersEmail.Text.Length = 0 Then
            MsgBox(stEnterWebmaster, vbInformation, stDataIncomplete)
            Return False
        End If
        If txtHomePageURL.Text.Length = 0 Then
            MsgBox(stEnterHomepage, vbInformation, stDataIncomplete)
            Return False
        End If
        If Not isEmailValid(txtWebmastersEmail.Text) Then
            MsgBox(stEmailAddress, vbInformation, stDataIncomplete)
            Return False
        End If
        If chkIncludePictures.Checked Then
            If Len(txtPictureWidth.Text) = 0 Then
                MsgBox(stEnterPicture, vbInformation, stDataIncomplete)
                Return False
            End If
            If Not IsNumeric(txtPictureWidth.Text) Then
                MsgBox(stEnterPictureWidth, vbInformation, stDataIncomplete)
                Return False
            End If
        End If
        ' txtNumberofPersons must be numeric and between 0 and 500 inclusive. Its text is
        ' converted to a number for the comparison.
        If Not IsNumeric(txtNumberofPersons.Text) Then
            MsgBox(stEnterNumbers, vbInformation, stDataIncomplete)
            Return False
        End If
        If txtNumberofPersons.Text < 0 Or txtNumberofPersons.Text > 500 Then
            MsgBox(stEnterNumbers, vbInformation, stDataIncomplete)
            Return False
        End If
        Return True

    End Function

    ' validate sintax of email address
    Public Function isEmailValid(ByVal Value As String, Optional ByVal MaxLength As Integer = 255, Optional ByVal IsRequired As Boolean = True) As Boolean

        ' email can be empty?
        If Value Is Nothing OrElse Value.Length = 0 Then Return Not IsRequired
        ' check length
        If Value.Length > MaxLength Then Return False
        ' check for invalid chars
        If Not System.Text.RegularExpressions.Regex.IsMatch(Value, "^[-A-Za-z0-9_@.]+$") Then Return False
        ' email address must have one @ sign 
        Dim pos As Integer

        pos = Value.IndexOf("@"c)

        If pos <= 0 Or pos >= Value.Length - 3 Then Return False

        ' no more than a @
        If Value.IndexOf("@"c, pos + 1) >= 0 Then Return False
        ' a dot must be present after @
        Dim pos1 As Integer
        ' The last dot in the address must come after the @ with at least one character between
        ' them. "x@.yz" fails because its dot sits right after the @. The character check above
        ' has already limited input to letters, digits and - _ @ .
        pos1 = Value.LastIndexOf("."c)
        If pos1 < 0 Or pos1 <= pos + 1 Then Return False
        ' OK, it's fine
        Return True

    End Function

    Private Sub btnChangeOverallText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeOverallText.Click

        ' The dialog starts with the label's current font, so closing it without a change leaves
        ' the label as it was.
        dlFont.Font = lblOverallText.Font
        dlFont.ShowDialog()
        lblOverallText.Font = dlFont.Font

    End Sub

    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click

        ' The folder browser starts at the folder already in the text box, and its selection is
        ' written back to the box.
        dlFolder.SelectedPath = txtFolderDestination.Text
        dlFolder.ShowDialog()
        txtFolderDestination.Text = dlFolder.SelectedPath.ToString

    End Sub


    ''' <summary>
    ''' One handler serves every colour swatch. The swatch's own BackColor is the stored colour: the
    ''' dialog starts from it and writes the chosen colour back into it.
    ''' </summary>
    Private Sub pbPageBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPageBackgroundColor.Click, pbPersonalBodyText.Click, pbEventsHeaderText.Click, pbEventsHeaderBG.Click, pbEventsBodyText.Click, pbEventsBodyBG.Click, pbAttributesHeaderText.Click, pbAttributesHeaderBG.Click, pbAttributesBodyText.Click, pbAttributesBodyBG.Click, pbWomenText.Click, pbWomenBG.Click, pbTreeHeaderText.Click, pbTreeHeaderBG.Click, pbTreeBodyText.Click, pbTreeBodyBG.Click, pbPersonalHeaderText.Click, pbPersonalHeaderBG.Click, pbPersonalBodyBG.Click, pbPageLinkVisited.Click, pbPageLinkHover.Click, pbPageLink.Click, pbNotesText.Click, pbNotesBG.Click, pbMenText.Click, pbMenBG.Click, pbFamilyText.Click, pbFamilyBG.Click

        dlColor.Color = sender.BackColor
        dlColor.ShowDialog()

        sender.BackColor = dlColor.Color

    End Sub

    Private Sub rbPageBackgroundColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbPageBackgroundColor.CheckedChanged

        ' The image path is cleared and image mode turned off before colour mode turns on.
        ' togglePageBGImage(False) clears both preview images, including wsBackground, which
        ' togglePageBGColor does not clear.
        If sender.Checked = True Then
            txtPageBackground.Text = ""
            togglePageBGImage(False)
            togglePageBGColor(True)
        End If

    End Sub

    Private Sub rbBackgroundImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbPageBackgroundImage.CheckedChanged

        ' Image mode turns on first, reloading whatever path is in txtPageBackground. Turning
        ' colour off afterwards only disables the colour swatch and does not clear that path.
        If sender.Checked = True Then
            togglePageBGImage(True)
            togglePageBGColor(False)
        End If

    End Sub

    ''' <summary>
    ''' True enables the path box and browse button and shows the current path in both previews.
    ''' False disables them and clears both previews. Both previews are scaled to the size of
    ''' pbPageBackground.
    ''' </summary>
    Private Sub togglePageBGImage(ByVal x As Boolean)

        If x = True Then
            txtPageBackground.Enabled = True
            btnPageBackground.Enabled = True

            ' Comparing a string with Nothing treats Nothing as an empty string, so either test
            ' passes for a non-empty path. An empty path clears the previews instead of loading an
            ' image.
            If txtPageBackground.Text <> Nothing Or txtPageBackground.Text.Trim <> "" Then
                ImageCls.LoadImage(txtPageBackground.Text, pbPageBackground, pbPageBackground.Width, pbPageBackground.Height)
                ImageCls.LoadImage(txtPageBackground.Text, wsBackground, pbPageBackground.Width, pbPageBackground.Height)
            Else
                pbPageBackground.Image = Nothing
                wsBackground.Image = Nothing
            End If
        Else
            txtPageBackground.Enabled = False
            btnPageBackground.Enabled = False
            pbPageBackground.Image = Nothing
            wsBackground.Image = Nothing
        End If
    End Sub

    Private Sub togglePageBGColor(ByVal x As Boolean)

        ' Enabling colour mode also empties the image path and clears pbPageBackground. Disabling
        ' it only greys out the colour swatch.
        If x = True Then
            pbPageBackgroundColor.Enabled = True
            pbPageBackground.Image = Nothing
            txtPageBackground.Text = ""
        Else
            pbPageBackgroundColor.Enabled = False
        End If
    End Sub

    Private Sub btnPageBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageBackground.Click

        dlFile.ShowDialog()

        ' After a file is chosen, its path is stored in txtPageBackground and loaded into both
        ' previews at the size of pbPageBackground.
        If dlFile.FileName <> Nothing Then
            txtPageBackground.Text = dlFile.FileName
            ImageCls.LoadImage(dlFile.FileName, pbPageBackground, pbPageBackground.Width, pbPageBackground.Height)
            ImageCls.LoadImage(dlFile.FileName, wsBackground, pbPageBackground.Width, pbPageBackground.Height)
        End If

    End Sub


End Class
