' Sets the display text of the website-building form's buttons, tabs, group boxes, labels, option
' and check boxes, and list columns. It also fills a set of st-prefixed string fields and the
' search-field combo box, all from values returned by language.d. langSettings first copies the
' values appSettings.f returns for "language" and "family" into Globals, and every language.d call
' after that passes Globals.lang. A single Try wraps the whole sequence, so one failing assignment
' stops the rest without stopping the form.
Partial Public Class frmWebsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls language.d with the same pattern throughout: Globals.lang, langType.app or
    ''' langType.err, a key string, and False. Each result goes straight into a Text property or
    ''' field. Running it again after the stored language setting changes reassigns every caption
    ''' below.
    ''' </summary>
    Private Sub langSettings()

        Try

            ' Shows the wait cursor while the long run of lookups and assignments executes; the
            ' Finally block restores it.
            Me.Cursor = Cursors.WaitCursor

            ' Globals.lang must be set before the first language.d call, because every call in
            ' this method reads it.
            Globals.lang = appSettings.f("language")
            ' Globals.glbfamily is stored here but is not read anywhere else in this method.
            Globals.glbfamily = appSettings.f("family")

            btnBuildWebpage.Text = language.d(Globals.lang, langType.app, "build_webpage", False)
            ' Button1 copies the caption already assigned to btnBuildWebpage, so the two buttons
            ' share one lookup; this line must stay after the previous one or Button1 would get
            ' the old text.
            Button1.Text = btnBuildWebpage.Text
            btnCss.Text = language.d(Globals.lang, langType.app, "build_css", False)
            ' btnBuildCSS reuses btnCss's caption in the same way, and depends on the same
            ' ordering.
            btnBuildCSS.Text = btnCss.Text
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)

            TabPage1.Text = language.d(Globals.lang, langType.app, "person", False)
            TabPage2.Text = language.d(Globals.lang, langType.app, "data", False)
            TabPage3.Text = language.d(Globals.lang, langType.app, "websites_details", False)
            ' GroupBox5 shows the same caption as TabPage3, copied after TabPage3 is set.
            GroupBox5.Text = TabPage3.Text

            TabPage4.Text = language.d(Globals.lang, langType.app, "page_options_css", False)

            optAllPerson.Text = language.d(Globals.lang, langType.app, "all_persons", False)
            optAncOfPerson.Text = language.d(Globals.lang, langType.app, "ancestor_of_person", False)
            optAncAndDes.Text = language.d(Globals.lang, langType.app, "ancestor_and_descendant_of_person", False)
            optDesSpouse.Text = language.d(Globals.lang, langType.app, "descendants_and_spouse", False)
            optDesSpouseParents.Text = language.d(Globals.lang, langType.app, "descendants_and_spouses_parents", False)
            optFamily.Text = language.d(Globals.lang, langType.app, "family_person", False)

            GroupBox1.Text = language.d(Globals.lang, langType.app, "page_options", False)
            Label34.Text = language.d(Globals.lang, langType.app, "enter_number", False)

            btnLoadDefaults.Text = language.d(Globals.lang, langType.app, "load_default", False)

            ' A colon is appended after the returned text. Labels 2, 3 and 4 below follow the same
            ' pattern; the other captions are used without it.
            Label5.Text = language.d(Globals.lang, langType.app, "search_for", False) & ":"
            ' Columns are found by their key name. If the ListView has no column with that key,
            ' the indexer returns Nothing and setting Text throws. The Catch then skips every
            ' assignment after this point, so those controls keep their existing text.
            lstIndividual.Columns("colID").Text = language.d(Globals.lang, langType.app, "id", False)
            lstIndividual.Columns("colGivenName").Text = language.d(Globals.lang, langType.app, "given_name", False)
            lstIndividual.Columns("colSurname").Text = language.d(Globals.lang, langType.app, "surname", False)
            lstIndividual.Columns("colBirthDate").Text = language.d(Globals.lang, langType.app, "birth_date", False)
            lstIndividual.Columns("colDeathDate").Text = language.d(Globals.lang, langType.app, "death_date", False)
            chkSex.Text = language.d(Globals.lang, langType.app, "sex", False)
            chkAge.Text = language.d(Globals.lang, langType.app, "age", False)
            chkNotes.Text = language.d(Globals.lang, langType.app, "notes", False)
            chkNotesPrivate.Text = language.d(Globals.lang, langType.app, "notesprivate", False)
            chkAlternateNames.Text = language.d(Globals.lang, langType.app, "alternate_names", False)
            chkLimitData.Text = language.d(Globals.lang, langType.app, "limit_data", False)
            ' lstEvents and lstAttributes are also looked up by key, with the same failure
            ' behaviour as lstIndividual above.
            lstEvents.Columns("colEvent").Text = language.d(Globals.lang, langType.app, "event", False)
            lstAttributes.Columns("colAttributes").Text = language.d(Globals.lang, langType.app, "attributes", False)

            Label2.Text = language.d(Globals.lang, langType.app, "websites_name", False) & ":"
            Label3.Text = language.d(Globals.lang, langType.app, "webmasters_email", False) & ":"
            Label4.Text = language.d(Globals.lang, langType.app, "homepage_url", False) & ":"
            GroupBox6.Text = language.d(Globals.lang, langType.app, "options", False)
            Label6.Text = language.d(Globals.lang, langType.app, "folder_destination", False)
            chkOverwriteEverything.Text = language.d(Globals.lang, langType.app, "overwrite_everything", False)
            chkTableOfContents.Text = language.d(Globals.lang, langType.app, "make_table", False)
            btnFolder.Text = language.d(Globals.lang, langType.app, "folder", False)
            GroupBox3.Text = language.d(Globals.lang, langType.app, "sorting", False)
            optSortByLastName.Text = language.d(Globals.lang, langType.app, "sort_by_lastname", False)
            optSortByFirstName.Text = language.d(Globals.lang, langType.app, "sort_by_firstname", False)
            GroupBox4.Text = language.d(Globals.lang, langType.app, "pictures", False)
            chkIncludePictures.Text = language.d(Globals.lang, langType.app, "include_pictures", False)
            Label1.Text = language.d(Globals.lang, langType.app, "picture_width", False)
            Texts.Text = language.d(Globals.lang, langType.app, "page", False)
            TabPage7.Text = language.d(Globals.lang, langType.app, "info_events", False)
            TabPage6.Text = language.d(Globals.lang, langType.app, "attributes_notes_family", False)
            TabPage8.Text = language.d(Globals.lang, langType.app, "tree", False)

            GroupBox8.Text = language.d(Globals.lang, langType.app, "background", False)
            rbPageBackgroundColor.Text = language.d(Globals.lang, langType.app, "color", False)
            rbPageBackgroundImage.Text = language.d(Globals.lang, langType.app, "image", False)
            btnPageBackground.Text = language.d(Globals.lang, langType.app, "browse", False)

            GroupBox7.Text = language.d(Globals.lang, langType.app, "overall_text", False)
            lblOverallText.Text = language.d(Globals.lang, langType.app, "the_quick_brown", False)
            btnChangeOverallText.Text = language.d(Globals.lang, langType.app, "change_overall_text", False)

            Label7.Text = language.d(Globals.lang, langType.app, "link_color", False)
            Label9.Text = language.d(Globals.lang, langType.app, "link_visited_color", False)
            Label8.Text = language.d(Globals.lang, langType.app, "link_hover_color", False)

            GroupBox15.Text = language.d(Globals.lang, langType.app, "personal_infos_header", False)
            Label22.Text = language.d(Globals.lang, langType.app, "background_color", False)
            ' Label22's caption is copied into eleven more labels, giving twelve labels one shared
            ' "background_color" text from a single lookup. Each copy must follow the assignment
            ' to Label22.
            Label24.Text = Label22.Text
            Label10.Text = Label22.Text
            Label18.Text = Label22.Text
            Label12.Text = Label22.Text
            Label14.Text = Label22.Text
            Label16.Text = Label22.Text
            Label20.Text = Label22.Text
            Label30.Text = Label22.Text
            Label32.Text = Label22.Text
            Label28.Text = Label22.Text
            Label26.Text = Label22.Text

            Label23.Text = language.d(Globals.lang, langType.app, "text_color", False)
            ' Label23's "text_color" caption is copied the same way into eleven more labels. Each
            ' background-color label has a matching text-color label (Label24 with Label25,
            ' Label10 with Label11, and so on).
            Label25.Text = Label23.Text
            Label11.Text = Label23.Text
            Label19.Text = Label23.Text
            Label13.Text = Label23.Text
            Label15.Text = Label23.Text
            Label17.Text = Label23.Text
            Label21.Text = Label23.Text
            Label31.Text = Label23.Text
            Label33.Text = Label23.Text
            Label29.Text = Label23.Text
            Label27.Text = Label23.Text

            GroupBox16.Text = language.d(Globals.lang, langType.app, "personal_infos_body", False)
            GroupBox13.Text = language.d(Globals.lang, langType.app, "events_header", False)
            GroupBox14.Text = language.d(Globals.lang, langType.app, "events_body", False)
            GroupBox10.Text = language.d(Globals.lang, langType.app, "attributes_header", False)
            GroupBox12.Text = language.d(Globals.lang, langType.app, "attributes_body", False)
            GroupBox9.Text = language.d(Globals.lang, langType.app, "note_s", False)
            GroupBox11.Text = language.d(Globals.lang, langType.app, "familys", False)

            GroupBox19.Text = language.d(Globals.lang, langType.app, "tree_header", False)

            GroupBox20.Text = language.d(Globals.lang, langType.app, "tree_body", False)
            GroupBox18.Text = language.d(Globals.lang, langType.app, "men", False)
            GroupBox17.Text = language.d(Globals.lang, langType.app, "women", False)

            ' From here on the lookups use langType.err and are stored in form-level string fields
            ' rather than on controls. They are not shown by this method but remain available to
            ' other code in the class after it returns.
            stOverwrite = language.d(Globals.lang, langType.err, "overwrite", False)
            stEnterWebsite = language.d(Globals.lang, langType.err, "enter_website", False)
            stEnterWebmaster = language.d(Globals.lang, langType.err, "enter_webmaster", False)
            stEnterHomepage = language.d(Globals.lang, langType.err, "enter_homepage", False)
            stEmailAddress = language.d(Globals.lang, langType.err, "email_address", False)
            stEnterPicture = language.d(Globals.lang, langType.err, "enter_picture", False)
            stEnterPictureWidth = language.d(Globals.lang, langType.err, "enter_picture_width", False)
            stEnterNumbers = language.d(Globals.lang, langType.err, "enter_numbers", False)
            stSelectIndividual = language.d(Globals.lang, langType.err, "select_individual", False)
            stBuildCss = language.d(Globals.lang, langType.err, "build_css", False)
            stLoadDefaultConfig = language.d(Globals.lang, langType.err, "load_default_config", False)
            stLoseAllChanges = language.d(Globals.lang, langType.err, "lose_all_changes", False)
            stConfirmOverwrite = language.d(Globals.lang, langType.err, "confirm_overwrite", False)
            stDataIncomplete = language.d(Globals.lang, langType.err, "data_incomplete", False)
            stConfirm = language.d(Globals.lang, langType.err, "confirm", False)

            ' Clearing the combo box first means repeated calls replace the three entries instead
            ' of adding duplicates. After the adds, index 0 holds the "id" text, index 1 the
            ' "givenname" text and index 2 the "surname" text.
            Me.cboSearchFor.Items.Clear()
            Me.cboSearchFor.Items.Add(language.d(Globals.lang, langType.app, "id", False))
            Me.cboSearchFor.Items.Add(language.d(Globals.lang, langType.app, "givenname", False))
            Me.cboSearchFor.Items.Add(language.d(Globals.lang, langType.app, "surname", False))

        Catch ex As Exception
            ' Any exception from the assignments above is passed to ErrorLog.Log and not rethrown.
            ' Assignments made before the failure stay in effect, and later ones are skipped.
            ErrorLog.Log(ex)

        Finally
            ' Runs whether or not an exception occurred, so the form never stays on the wait
            ' cursor set at the start.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

End Class
