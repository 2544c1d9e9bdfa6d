Imports System.Data.OleDb
Imports Microsoft.Win32
Imports GlacialComponents.Controls

''' <summary>
''' The rules the forms share: settings in the registry and the config files, the message boxes,
''' the soft delete, and the fillers of the lists and combos. The database linking
''' (NewFamily, DisconnectLinkTables) is in BusinessRules.Database.vb.
''' </summary>
Partial Public Module BusinessRules

    ''' <summary>The program's own key under HKEY_CURRENT_USER (main creates it on the first run).</summary>
    Private Const RegistryKeyPath As String = "SOFTWARE\RalnoRia\2009"

#Region "Settings"
    ''' <summary>
    ''' Reads a value of the program's key, or of its sub key section when section is not "".
    ''' A missing key or value gives Nothing, which the callers compare with "".
    ''' </summary>
    Public Function RegistryRead(ByVal section As String, ByVal key As String) As String
        Dim rkey As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryPath(section))
        If rkey Is Nothing Then Return Nothing
        Try
            Return rkey.GetValue(key)
        Finally
            rkey.Close()
        End Try
    End Function

    Public Sub RegistryWrite(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim rkey As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryPath(section))
        Try
            rkey.SetValue(key, value)
        Finally
            rkey.Close()
        End Try
    End Sub

    Private Function RegistryPath(ByVal section As String) As String
        If section = "" Then Return RegistryKeyPath
        Return RegistryKeyPath & "\" & section
    End Function

    ''' <summary>
    ''' Sets one key of a config file: the file is one record (configuration/record/key), read
    ''' back by appSettings.f and appSettings.validation. The other keys stay as they are.
    ''' </summary>
    Public Sub EditConfig(ByVal configFile As String, ByVal key As String, ByVal value As String)
        Dim doc As New Xml.XmlDocument
        doc.Load(configFile)
        Dim record As Xml.XmlNode = doc.DocumentElement.FirstChild
        Dim node As Xml.XmlNode = record.Item(key)
        If node Is Nothing Then node = record.AppendChild(doc.CreateElement(key))
        node.InnerText = value
        doc.Save(configFile)
    End Sub
#End Region

#Region "Windows and messages"
    ''' <summary>
    ''' Shows a module window inside frmMain (asMdiChild) or a dialog over it.
    ''' </summary>
    Public Sub showWinForm(ByVal owner As frmMain, ByVal form As Form, ByVal asMdiChild As Boolean, ByVal maximize As Boolean)
        If asMdiChild Then
            form.MdiParent = owner
            If maximize Then form.WindowState = FormWindowState.Maximized
            form.Show()
            form.Activate()
        Else
            form.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' Closes the module windows frmMain does not keep a field for (logo, start page, ...); its
    ''' own hasInstance disposes the others.
    ''' </summary>
    Public Sub HasInstance(ByVal owner As frmMain)
        For Each child As Form In owner.MdiChildren
            child.Dispose()
        Next
    End Sub

    Public Sub infoProvider(ByVal msg As String)
        MessageBox.Show(msg, stGInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub errProvider(ByVal msg As String)
        MessageBox.Show(msg, stGError, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Function errProviderOkCancel(ByVal msg As String) As Boolean
        Return MessageBox.Show(msg, language.d(Globals.lang, langType.err, "confirm", False), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK
    End Function

    ''' <summary>
    ''' True when the box holds a date in dateFormat, an approximate date (ABT, BEF, AFT, BET ..
    ''' AND) or nothing. Otherwise the error is shown beside the box and the result is False.
    ''' </summary>
    Public Function errProviderDate(ByVal txt As TextBox, ByVal err As ErrorProvider, ByVal dateFormat As String) As Boolean
        err.SetError(txt, Nothing)
        Dim stDate As String = txt.Text.Trim
        If stDate = "" OrElse DateFormater.isApproxDateValid(stDate) OrElse DateFormater.dfIsDate(stDate, dateFormat) Then Return True
        err.SetIconAlignment(txt, ErrorIconAlignment.MiddleLeft)
        If stDate.ToUpper.StartsWith(main.stBET) Then
            err.SetError(txt, stGBetweenDate & " " & stGInvalidDateRange)
        Else
            err.SetError(txt, language.d(Globals.lang, langType.app, "invalid_date", False))
        End If
        Return False
    End Function

    ''' <summary>
    ''' Read-only view of a panel: text boxes become read-only, the other input controls are
    ''' disabled; labels and the Cancel button stay usable.
    ''' </summary>
    Public Sub lockObject(ByVal pnl As Control, ByVal isEditable As Boolean)
        For Each ctl As Control In pnl.Controls
            If TypeOf ctl Is TextBoxBase Then
                CType(ctl, TextBoxBase).ReadOnly = Not isEditable
            ElseIf TypeOf ctl Is Panel OrElse TypeOf ctl Is GroupBox Then
                lockObject(ctl, isEditable)
            ElseIf Not TypeOf ctl Is Label AndAlso ctl.Name <> "btnCancel" Then
                ctl.Enabled = isEditable
            End If
        Next
    End Sub
#End Region

#Region "Records"
    ''' <summary>
    ''' Soft delete: sets Del=1 on the row of table whose idColumn is id, after asking when
    ''' confirm is set. For an individual's event or attribute (tag with individualRecordID) the
    ''' copy of it on tbl_IndividualRecords is cleared as well. True when the row was deleted.
    ''' </summary>
    Public Function isDeleted(ByVal table As String, ByVal idColumn As String, ByVal id As Integer, Optional ByVal confirm As Boolean = True, _
                              Optional ByVal tag As String = "", Optional ByVal individualRecordID As Integer = 0) As Boolean
        If confirm Then
            If MessageBox.Show(language.d(Globals.lang, langType.err, "delete", False), language.d(Globals.lang, langType.err, "confirm", False), _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return False
        End If
        Try
            OleDbProvider.ExecuteOleDbCommand("UPDATE " & table & " SET Del=1 WHERE " & idColumn & "=@id", New OleDbParameter() {New OleDbParameter("@id", id)})
            If tag <> "" AndAlso individualRecordID <> 0 Then
                businessDB.tblIndividualRecords.update_Event_Attribute(individualRecordID, 0, tag, "", "", "")
            End If
            Return True
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Before a GEDCOM import or a merge into the open family, the references left by an earlier
    ''' one are cleared, so that only the new rows match. The import matches persons, families,
    ''' sources and notes; a merge also events, places, addresses, citations and multimedia.
    ''' </summary>
    Public Sub UpdateReference(ByVal isMerge As Boolean)
        Dim refs() As String = {"tbl_FamilyRecords.FamilyRecordIDRef", "tbl_SpouseToFamilyLink.FamilyRecordIDRef", _
            "tbl_ChildToFamilyLink.FamilyRecordIDRef", "tbl_SourceRecords.SourceRecordIDRef", "tbl_Notes.OwnerIDRef", _
            "tbl_PersonalName.IndividualRecordIDRef", _
            "tbl_IndividualEvents.IndividualEventIDRef", "tbl_IndividualEvents.IndividualRecordIDRef", "tbl_IndividualEvents.EventDetailIDRef", _
            "tbl_IndividualAttributes.IndividualAttributeIDRef", "tbl_IndividualAttributes.IndividualRecordIDRef", "tbl_IndividualAttributes.EventDetailIDRef", _
            "tbl_FamilyEvents.FamilyEventIDRef", "tbl_FamilyEvents.FamilyRecordIDRef", "tbl_FamilyEvents.EventDetailIDRef", _
            "tbl_EventDetails.EventDetailIDRef", "tbl_SourceCitation.SourceCitationIDRef", "tbl_MultimediaRecords.MultimediaRecordIDRef", _
            "tbl_Places.PlaceIDRef=0", "tbl_Addresses.AddressIDRef=0", "tbl_SourceCitation.OwnerIDRef=0", "tbl_MultimediaLinks.OwnerIDRef=0"}
        businessDB.tblIndividualRecords.UpdateReference()
        For i As Integer = 0 To If(isMerge, refs.Length - 1, 4)
            Dim part() As String = refs(i).Split("."c)
            Try
                OleDbProvider.ExecuteOleDbCommand("UPDATE " & part(0) & " SET " & If(part(1).Contains("="), part(1), part(1) & "=Null"))
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Brings an older family file up to the columns of the new-family template: ENDDID,
    ''' ENDDDATE and ENDDADDR on tbl_FamilyRecords.
    ''' </summary>
    Public Sub DbUpgradeCheck()
        Dim columns() As String = {"ENDDID LONG DEFAULT 0", "ENDDDATE TEXT(255)", "ENDDADDR TEXT(255)"}
        For Each column As String In columns
            Try
                OleDbProvider.ExecuteOleDbScalar("SELECT TOP 1 " & column.Split(" "c)(0) & " FROM tbl_FamilyRecords")
            Catch
                OleDbProvider.ExecuteOleDbCommand("ALTER TABLE tbl_FamilyRecords ADD COLUMN " & column)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The family's folder for a multimedia file of this extension (with or without the dot):
    ''' images, sound and video, or other files. The result ends with the separator.
    ''' </summary>
    Public Function getMultimediaDirectory(ByVal extension As String, ByVal familyPath As String) As String
        Select Case extension.Trim.TrimStart("."c).ToLower
            Case "bmp", "emf", "exif", "gif", "ico", "jpg", "jpeg", "png", "tif", "tiff", "wmf"
                Return familyPath & "\images\"
            Case "wav", "mp3", "wma", "mid", "midi", "avi", "mpg", "mpeg", "wmv", "mp4", "mov"
                Return familyPath & "\multimedia\"
            Case Else
                Return familyPath & "\files\"
        End Select
    End Function
#End Region

#Region "Lists"
    ''' <summary>
    ''' One item per row of the first table: column i shows fields(i), the item's Tag holds
    ''' keyField. isTranslated shows the Description of a registered tag in the user's language
    ''' (user-defined EVEN events keep their own).
    ''' </summary>
    Public Sub populateGlacialList(ByVal list As GlacialList, ByVal fields() As String, ByVal keyField As String, ByVal ds As DataSet, _
                                   ByVal isClear As Boolean, Optional ByVal isTranslated As Boolean = False)
        If isClear Then list.Items.Clear()
        For Each row As DataRow In ds.Tables(0).Rows
            Dim itm As New GLItem
            For i As Integer = 0 To fields.Length - 1
                itm.SubItems(i).Text = FieldText(row, fields(i), isTranslated)
            Next
            list.Items.Insert(list.Items.Count, itm)
            itm.Tag = row(keyField)
        Next
    End Sub

    ''' <summary>As populateGlacialList, with an unticked check box in column 0 before the fields.</summary>
    Public Sub populateGlacialListWithCheckbox(ByVal list As GlacialList, ByVal fields() As String, ByVal keyField As String, ByVal ds As DataSet, ByVal isClear As Boolean)
        If isClear Then list.Items.Clear()
        For Each row As DataRow In ds.Tables(0).Rows
            Dim itm As New GLItem
            itm.SubItems(0).Checked = False
            For i As Integer = 0 To fields.Length - 1
                itm.SubItems(i + 1).Text = FieldText(row, fields(i), False)
            Next
            list.Items.Insert(list.Items.Count, itm)
            itm.Tag = row(keyField)
        Next
    End Sub

    Private Function FieldText(ByVal row As DataRow, ByVal field As String, ByVal isTranslated As Boolean) As String
        If IsDBNull(row(field)) Then Return ""
        If isTranslated AndAlso field.ToLower = "description" AndAlso row.Table.Columns.Contains("Tag") Then
            If row("Tag").ToString.ToUpper <> "EVEN" Then Return language.d(Globals.lang, langType.app, LCase(row("Tag")), False)
        End If
        Return row(field).ToString
    End Function

    ''' <summary>
    ''' Lists the persons of main's person table (read again when it was cleared) that fit the
    ''' search: _SearchFor 0 = ID, 1 = given name, 2 = surname, every word of _SearchString must
    ''' match; and _SearchOption (all, men, women, unconnected). Columns: the hidden
    ''' PersonalNameID when withPersonalNameID, ID, given name, surname, the connection status when
    ''' withConnection, birth date, death date, sex. The Tag holds the IndividualRecordID.
    ''' </summary>
    Public Sub populateIndividualRecord(ByVal list As GlacialList, ByVal withConnection As Boolean, ByVal withPersonalNameID As Boolean)
        If _dtIndividualRecord Is Nothing Then loadIndividualRecord()
        Dim criteria As String = "IndividualRecordID > 0"
        Select Case _SearchFor
            Case 0
                Dim stID As String = _SearchString.Trim
                If stID <> "" AndAlso stID <> "0" Then
                    If Not IsNumeric(stID) Then Exit Sub
                    criteria = "IndividualRecordID = " & CInt(stID)
                End If
            Case 1, 2
                For Each word As String In _SearchString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim pattern As String = ""
                    For Each c As Char In word.Replace("'", "''")
                        pattern &= If("*%[]".IndexOf(c) >= 0, "[" & c & "]", c)
                    Next
                    criteria &= " AND " & If(_SearchFor = 1, "GivenName", "Surname") & " LIKE '%" & pattern & "%'"
                Next
            Case Else
                Exit Sub
        End Select

        list.Items.Clear()
        For Each row As DataRow In _dtIndividualRecord.Select(criteria)
            Dim isConnected As Boolean = Not IsDBNull(row("isConnected")) AndAlso CBool(row("isConnected"))
            Select Case _SearchOption
                Case SearchOption.AllMen
                    If String.Compare(row("Sex").ToString, "Male", True) <> 0 Then Continue For
                Case SearchOption.AllWomen
                    If String.Compare(row("Sex").ToString, "Female", True) <> 0 Then Continue For
                Case SearchOption.UnconnectedPerson
                    If isConnected Then Continue For
            End Select
            Dim texts As New List(Of String)
            If withPersonalNameID Then texts.Add(row("PersonalNameID").ToString)
            texts.Add(row("IndividualRecordID").ToString)
            texts.Add(row("GivenName").ToString)
            texts.Add(row("Surname").ToString)
            If withConnection Then texts.Add(If(isConnected, "Connected", "Unconnected"))
            texts.Add(DateFormater.getCurrentSystemDate(row("BirthDate")))
            texts.Add(DateFormater.getCurrentSystemDate(row("DeathDate")))
            texts.Add(row("Sex").ToString)
            Dim itm As New GLItem
            For i As Integer = 0 To texts.Count - 1
                itm.SubItems(i).Text = texts(i)
            Next
            list.Items.Insert(list.Items.Count, itm)
            itm.Tag = row("IndividualRecordID")
        Next
    End Sub

    ''' <summary>Title, format and file of the multimedia linked to the owner; Tag = MultimediaLinkID.</summary>
    Public Sub populateMultimedia(ByVal list As GlacialList, ByVal OwnerID As Integer, ByVal OwnerType As OwnerType)
        populateGlacialList(list, New String() {"Title", "Format", "File"}, "MultimediaLinkID", businessDB.tblMultimediaLinks.Multimedia_Sel(OwnerType, OwnerID), True)
    End Sub

    ''' <summary>Title, agency and originator of the owner's source citations; Tag = SourceCitationID.</summary>
    Public Sub PopulateSourceCitation(ByVal list As GlacialList, ByVal OwnerID As Integer, ByVal OwnerType As OwnerType)
        populateGlacialList(list, New String() {"Title", "DataAgency", "SourceOriginator"}, "SourceCitationID", businessDB.tblSourceCitation.sel(OwnerID, OwnerType), True)
    End Sub

    ''' <summary>
    ''' The owner's notes, one line each (the private flag first where the list has that column);
    ''' Tag = NoteID.
    ''' </summary>
    Public Sub PopulateNotes(ByVal list As GlacialList, ByVal OwnerID As Integer, ByVal OwnerType As OwnerType)
        Dim fields() As String = {"SubmitterTextTemp"}
        If list.Columns("colPrivateNote") IsNot Nothing Then fields = New String() {"PrivateNote", "SubmitterTextTemp"}
        populateGlacialList(list, fields, "NoteID", businessDB.tblNotes.NotesSel(OwnerType, OwnerID), True)
    End Sub

    ''' <summary>
    ''' The owner's note of one category in a rich text box, with its NoteID in Tag (0 when there
    ''' is none). Shared notes show the title and text of their source.
    ''' </summary>
    Public Sub PopulateNotes(ByVal rtb As RichTextBox, ByVal OwnerID As Integer, ByVal OwnerType As OwnerType, ByVal category As NotesCategory)
        Dim note As businessInfo.tblNotes = New businessDB.tblNotes(category).Notes_Sel(OwnerType, OwnerID)
        rtb.Clear()
        rtb.Tag = note.NoteID
        Select Case category
            Case NotesCategory.shared1_notes, NotesCategory.shared2_notes, NotesCategory.shared3_notes
                If note.Title.Trim <> "" Then rtb.Text = businessDB.tblNotes.getSharedNotes(note.Title, note.Text)
            Case Else
                Dim text As String = If(note.SubmitterText, "").ToString
                If text.StartsWith("{\rtf") Then rtb.Rtf = text Else rtb.Text = text
        End Select
    End Sub
#End Region

#Region "Combos"
    ''' <summary>The places: MTGCComboBox items (text, PlaceID), or a bound RadComboBox.</summary>
    Public Sub PopulatePlace(ByVal cbo As ComboBox)
        FillCombo(cbo, businessDB.tblPlaces.Place_Sel(True), "Place", "PlaceID")
    End Sub

    ''' <summary>The addresses: MTGCComboBox items (text, AddressID), or a bound RadComboBox.</summary>
    Public Sub PopulateAddress(ByVal cbo As ComboBox)
        FillCombo(cbo, businessDB.tblAddresses.Address_Sel(True), "Address", "AddressID")
    End Sub

    Public Sub PopulateAddressTCb(ByVal cbo As Telerik.WinControls.UI.RadComboBox)
        PopulateAddress(cbo)
    End Sub

    ''' <summary>The source records: items (title, SourceRecordID).</summary>
    Public Sub PopulateSources(ByVal cbo As MTGCComboBox)
        FillCombo(cbo, businessDB.tblSourceRecords.sel(), "Title", "SourceRecordID")
    End Sub

    Private Sub FillCombo(ByVal cbo As ComboBox, ByVal ds As DataSet, ByVal textField As String, ByVal idField As String)
        If TypeOf cbo Is Telerik.WinControls.UI.RadComboBox Then
            cbo.DisplayMember = textField
            cbo.ValueMember = idField
            cbo.DataSource = ds.Tables(0)
        Else
            cbo.Items.Clear()
            For Each row As DataRow In ds.Tables(0).Rows
                cbo.Items.Add(New MTGCComboBoxItem(row(textField).ToString, row(idField).ToString, "", ""))
            Next
        End If
    End Sub

    ''' <summary>
    ''' The event types of an owner as items (text, EventID, tag): a registered tag shows its name
    ''' in the user's language, EVEN its own description. onlyResi and registeredOnly are the
    ''' filters of tblEvents.Events_Sel.
    ''' </summary>
    Public Sub PopulateEvents(ByVal cbo As MTGCComboBox, ByVal OwnerType As OwnerType, ByVal onlyResi As Boolean, ByVal registeredOnly As Boolean)
        Dim ds As DataSet = businessDB.tblEvents.Events_Sel(OwnerType, If(registeredOnly, EventOption.RegisteredTags, EventOption.ShowAll), onlyResi)
        cbo.Items.Clear()
        For Each row As DataRow In ds.Tables(0).Rows
            Dim stText As String = row("Description").ToString
            If row("Tag").ToString.ToUpper <> "EVEN" Then stText = language.d(Globals.lang, langType.app, LCase(row("Tag")), False)
            cbo.Items.Add(New MTGCComboBoxItem(stText, row("EventID").ToString, row("Tag").ToString, ""))
        Next
    End Sub
#End Region

End Module
