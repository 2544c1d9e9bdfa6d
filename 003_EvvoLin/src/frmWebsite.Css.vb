' Lets the user pick colours and a body font for the generated web pages, then writes them out as
' scripts\style.css under the destination folder. Clicking a preview panel (ws*) opens the colour
' dialog and stores the choice on its pb* swatch. That swatch's BackColorChanged handler copies
' the colour back to every preview panel in its group, so swatches and previews stay in step.
' createCss empties the shared strCSS buffer, has each createCss* helper append rules through
' addCss from those swatches and previews, and hands the buffer to createFile. Errors are logged
' through ErrorLog.Log rather than raised.
Imports System.Drawing.Imaging.PixelFormat
Imports System.IO
Imports EvvoLin.ImageCls

Partial Public Class frmWebsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because sender is typed Object, .backcolor and .name are resolved by late binding at run
    ''' time. The dialog opens on the clicked panel's current colour. Setting a pb*BG swatch raises
    ''' pbPersonalHeaderBG_BackColorChanged, which repaints the whole group: clicking wsMen3 sets
    ''' pbMenBG, and that then recolours all eight wsMen panels.
    ''' </summary>
    Private Sub wsPersonalHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        wsPersonalHeader.Click, wsNotes.Click, wsMen.Click, _
        wsMen1.Click, wsMen2.Click, wsMen3.Click, wsMen4.Click, wsMen5.Click, wsMen6.Click, wsMen7.Click, _
        wsWomen.Click, wsWomen1.Click, wsWomen2.Click, wsWomen3.Click, wsWomen4.Click, wsWomen5.Click, wsWomen7.Click, _
        wsFamily.Click, wsAttributesHeader.Click, wsAttributesBody.Click, wsEventHeader.Click, wsEventsBody.Click, _
        wsPersonalBody.Click, wsTreeHeader.Click, wsTreeBody.Click

        dlColor.Color = sender.backcolor
        dlColor.ShowDialog()

        ' Each panel maps to one background swatch, and each Men or Women panel maps to that
        ' group's single swatch.
        Select Case sender.name
            Case "wsAttributesBody"
                pbAttributesBodyBG.BackColor = dlColor.Color
            Case "wsAttributesHeader"
                pbAttributesHeaderBG.BackColor = dlColor.Color
            Case "wsEventHeader"
                pbEventsHeaderBG.BackColor = dlColor.Color
            Case "wsEventsBody"
                pbEventsBodyBG.BackColor = dlColor.Color
            Case "wsFamily"
                pbFamilyBG.BackColor = dlColor.Color
            Case "wsmen", "wsmen1", "wsmen2", "wsmen3", "wsmen4", "wsmen5", "wsmen6", "wsmen7"
                pbMenBG.BackColor = dlColor.Color
            Case "wsNotes"
                pbNotesBG.BackColor = dlColor.Color
            Case "wsPersonalBody"
                pbPersonalBodyBG.BackColor = dlColor.Color
            Case "wsPersonalHeader"
                pbPersonalHeaderBG.BackColor = dlColor.Color
            Case "wsTreeBody"
                pbTreeBodyBG.BackColor = dlColor.Color
            Case "wsTreeHeader"
                pbTreeHeaderBG.BackColor = dlColor.Color
            Case "wsMen", "wsMen1", "wsMen2", "wsMen3", "wsMen4", "wsMen5", "wsMen6", "wsMen7"
                pbMenBG.BackColor = dlColor.Color
            Case "wsWomen", "wsWomen1", "wsWomen2", "wsWomen3", "wsWomen4", "wsWomen5", "wsWomen7"
                pbWomenBG.BackColor = dlColor.Color
        End Select

    End Sub

    ''' <summary>
    ''' Only the background swatches and pbPageBackgroundColor have cases here. Text and link
    ''' swatches fall through unchanged, because the CSS builders read their BackColor directly.
    ''' </summary>
    Private Sub pbPersonalHeaderBG_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPageBackgroundColor.BackColorChanged, _
    pbPageBackground.BackColorChanged, pbEventsHeaderBG.BackColorChanged, pbEventsHeaderText.BackColorChanged, pbEventsBodyBG.BackColorChanged, pbEventsBodyText.BackColorChanged, _
    pbPersonalHeaderBG.BackColorChanged, pbPersonalHeaderText.BackColorChanged, pbPersonalBodyBG.BackColorChanged, pbFamilyBG.BackColorChanged, pbFamilyText.BackColorChanged, _
    pbNotesBG.BackColorChanged, pbNotesText.BackColorChanged, pbAttributesHeaderBG.BackColorChanged, pbAttributesHeaderText.BackColorChanged, pbAttributesBodyBG.BackColorChanged, _
    pbAttributesBodyText.BackColorChanged, pbWomenBG.BackColorChanged, pbWomenText.BackColorChanged, pbMenBG.BackColorChanged, pbMenText.BackColorChanged, _
    pbTreeHeaderBG.BackColorChanged, pbTreeHeaderText.BackColorChanged, pbTreeBodyBG.BackColorChanged, pbTreeBodyText.BackColorChanged, pbPageLink.BackColorChanged, _
    pbPageLinkHover.BackColorChanged, pbPageLinkVisited.BackColorChanged, pbPersonalBodyText.BackColorChanged

        Select Case sender.name
            Case "pbAttributesBodyBG"
                wsAttributesBody.BackColor = sender.BackColor
            Case "pbAttributesHeaderBG"
                wsAttributesHeader.BackColor = sender.BackColor
            Case "pbEventsBodyBG"
                wsEventsBody.BackColor = sender.BackColor
            Case "pbEventsHeaderBG"
                wsEventHeader.BackColor = sender.BackColor
            Case "pbMenBG"
                wsMen.BackColor = sender.BackColor
                wsMen1.BackColor = sender.BackColor
                wsMen2.BackColor = sender.BackColor
                wsMen3.BackColor = sender.BackColor
                wsMen4.BackColor = sender.BackColor
                wsMen5.BackColor = sender.BackColor
                wsMen6.BackColor = sender.BackColor
                wsMen7.BackColor = sender.BackColor
            Case "pbNotesBG"
                wsNotes.BackColor = sender.BackColor
            Case "pbPersonalBodyBG"
                wsPersonalBody.BackColor = sender.BackColor
            Case "pbPersonalHeaderBG"
                wsPersonalHeader.BackColor = sender.BackColor
            Case "pbTreeBodyBG"
                wsTreeBody.BackColor = sender.BackColor
            ' The page colour drives both wsBackground and pbPageBackground. pbPageBackground's
            ' own change event re-enters this handler but matches no case, so the copying stops
            ' there.
            Case "pbPageBackgroundColor"
                wsBackground.BackColor = sender.BackColor
                pbPageBackground.BackColor = sender.backcolor
            Case "pbTreeHeaderBG"
                wsTreeHeader.BackColor = sender.BackColor
            Case "pbWomenBG"
                wsWomen.BackColor = sender.BackColor
                wsWomen1.BackColor = sender.BackColor
                wsWomen2.BackColor = sender.BackColor
                wsWomen3.BackColor = sender.BackColor
                wsWomen4.BackColor = sender.BackColor
                wsWomen5.BackColor = sender.BackColor
                wsWomen7.BackColor = sender.BackColor
            Case "pbFamilyBG"
                wsFamily.BackColor = sender.BackColor
        End Select

    End Sub


    ''' <summary>
    ''' Opens the font dialog on the current body font and writes the choice back to lblOverallText,
    ''' which createCssBody reads for the body, td and th rule.
    ''' </summary>
    Private Sub btnChangeFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dlFont.Font = lblOverallText.Font
        dlFont.ShowDialog()
        lblOverallText.Font = dlFont.Font
    End Sub

#Region "createcss"

    ''' <summary>
    ''' This only appends, with one newline per call. createCss empties strCSS first, and the build
    ''' dialog's initialize empties strCSS and strFooter, so each run writes its files afresh.
    ''' </summary>
    Public Sub addCss(ByVal a As String, Optional ByVal b As String = "", Optional ByVal c As String = "")
        strCSS = strCSS & a & b & c & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Follows the same append-and-newline rule as addCss, but into strFooter.
    ''' </summary>
    Public Sub addFooter(ByVal a As String, Optional ByVal b As String = "", Optional ByVal c As String = "")
        strFooter = strFooter & a & b & c & Environment.NewLine
    End Sub


    ''' <summary>
    ''' Follows the same append-and-newline rule, but into strFrame.
    ''' </summary>
    Public Sub addFrame(ByVal a As String, Optional ByVal b As String = "", Optional ByVal c As String = "")
        strFrame = strFrame & a & b & c & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Builds the whole stylesheet in strCSS, then writes it once. The helpers below without their
    ''' own Try (createCssTree, createCssTable and its wrappers) let exceptions reach the Catch
    ''' here, which logs them and skips createFile, so no stylesheet is written.
    ''' </summary>
    Public Sub createCss()
        Try
            Dim strDirectory As String
            Dim filename As String

            ' strPath is a shared field, and GetFullPath turns a relative folder entry into an
            ' absolute path based on the process's current directory.
            strPath = Path.GetFullPath(txtFolderDestination.Text)

            'delete existing stylesheet
            If IO.File.Exists(strPath & "\scripts\style.css") Then IO.File.Delete(strPath & "\scripts\style.css")

            strDirectory = strPath & "\scripts"
            filename = "style.css"

            ' Only the destination root is created here; the scripts folder path is passed on to
            ' createFile.
            If IO.Directory.Exists(strPath) = False Then
                IO.Directory.CreateDirectory(strPath)
            End If

            ' strCSS must be empty before the helpers run, or a second build would append a
            ' duplicate stylesheet. The call order fixes the order of the rules in the file.
            strCSS = ""
            createCssBody()
            createCssLinks()
            createCssTitleFooter()
            createCssNameOfPerson()
            createCssEvents()
            createCssAttributes()
            createCssNotes()
            createCssProfile()
            createCssTree()
            createCssGender()

            'create files
            createFile(strCSS, filename, strDirectory)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Emits the body,td,th rule from lblOverallText and the body rule for the page background and
    ''' zero margins.
    ''' </summary>
    Private Sub createCssBody()
        Try
            Dim lbl As New Label

            lbl = lblOverallText
            Dim f As Font
            f = lbl.Font

            addCss("body,td,th {")
            addCss("    font-family:""" & f.FontFamily.Name.ToString & """;")
            ' The font's Size is written as pixels. A 9.75 size, for example, becomes "font-size:
            ' 9.75px;".
            addCss("    font-size: " & f.Size.ToString & "px;")
            addCss("    color: #" & getRGB(lbl.ForeColor) & ";")
            addCss("}")

            addCss("body {")
            ' Page colour, an image that exists, or a colour fallback when the image box is empty.
            ' A path that is filled in but missing gives no background line, and so does having
            ' neither radio checked.
            If rbPageBackgroundColor.Checked Then
                addCss("    background-color: #" & getRGB(wsBackground.BackColor) & ";")

            ElseIf rbPageBackgroundImage.Checked Then

                If txtPageBackground.Text.Length > 0 Then
                    If IO.File.Exists(txtPageBackground.Text) Then
                        ' Both previews are cleared, the image is copied by copyImage, then both
                        ' previews are reloaded from the same file at pbPageBackground's size.
                        wsBackground.Image = Nothing
                        pbPageBackground.Image = Nothing

                        Application.DoEvents()
                        copyImage(txtPageBackground.Text, 0)
                        ImageCls.LoadImage(txtPageBackground.Text, pbPageBackground, pbPageBackground.Width, pbPageBackground.Height)
                        ImageCls.LoadImage(txtPageBackground.Text, wsBackground, pbPageBackground.Width, pbPageBackground.Height)
                        ' The url is relative to the scripts folder holding style.css, so it
                        ' points at an images folder beside it under strPath.
                        addCss("    background-image: url(../images/" & Path.GetFileName(txtPageBackground.Text) & ");")
                    End If
                Else
                    addCss("    background-color: #" & getRGB(wsBackground.BackColor) & ";")
                End If
            End If
            addCss("    margin-left: 0px;")
            addCss("    margin-top: 0px;")
            addCss("    margin-right: 0px;")
            addCss("    margin-bottom: 0px;")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        ' The closing brace sits outside the Try, so the body block stays closed even if the image
        ' handling throws and the rules after it still parse.
        addCss("}")
    End Sub

    Public Sub createCssLinks()
        Try
            addCss("a {")
            ' Link colours come from the BackColor of the pb swatch controls, not from text
            ' colours.
            addCss(vbTab & "color: #" & getRGB(pbPageLink.BackColor) & ";")
            addCss(vbTab & "text-decoration: none;")
            addCss("}")

            addCss("a:visited {")
            addCss(vbTab & "color: #" & getRGB(pbPageLinkVisited.BackColor) & ";")
            addCss("}")

            ' a:hover comes after a:visited. With equal specificity the later rule wins, so a
            ' visited link being hovered still takes the hover colour.
            addCss("a:hover {")
            addCss(vbTab & "text-decoration: underline;")
            addCss(vbTab & "color: #" & getRGB(pbPageLinkHover.BackColor) & ";")
            addCss("}")

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Title, footer and index rules use fixed values and ignore the form's choices.
    ''' </summary>
    Public Sub createCssTitleFooter()
        Try
            addCss(".title {")
            addCss(vbTab & "font-size: 16px;")
            addCss(vbTab & "font-weight: bold;")
            addCss(vbTab & "color: #FF9A00;")
            addCss("}")

            addCss(".footer {")
            addCss(vbTab & "background-color: #CCCCCC;")
            addCss("}")

            addCss(".index, .index a:link, .index a:visited {")
            addCss(vbTab & "font-size: 12px;")
            addCss(vbTab & "color: #FFFFFF;")
            addCss("}")

            addCss(".index a:hover{")
            addCss(vbTab & "color:#FF9A00")
            addCss("}")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Backgrounds are read from the ws preview panels, which the BackColorChanged handler keeps
    ''' equal to pbPersonalBodyBG and pbPersonalHeaderBG. Text colours come from the pb text
    ''' swatches.
    ''' </summary>
    Public Sub createCssNameOfPerson()
        Try
            addCss(".NameOfPerson td {")
            addCss(vbTab & "background-color: #" & getRGB(wsPersonalBody.BackColor) & ";")
            addCss(vbTab & "color: #" & getRGB(pbPersonalBodyText.BackColor) & ";")
            addCss(vbTab & "border: 1px solid #333333;")
            addCss("}")


            addCss(".NameOfPerson th {")
            addCss(vbTab & "font-size: 24px;")
            addCss(vbTab & "font-weight: bold;")
            addCss(vbTab & "background-color: #" & getRGB(wsPersonalHeader.BackColor) & ";")
            addCss(vbTab & "color: #" & getRGB(pbPersonalHeaderText.BackColor) & ";")
            addCss(vbTab & "border: 1px solid #333333;")
            addCss("}")

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Public Sub createCssEvents()
        createCssTable("Events", pbEventsHeaderBG, pbEventsHeaderText, pbEventsBodyBG, pbEventsBodyText)
    End Sub

    Public Sub createCssAttributes()
        createCssTable("Attributes", pbAttributesHeaderBG, pbAttributesHeaderText, pbAttributesBodyBG, pbAttributesBodyText)
    End Sub

    ''' <summary>
    ''' Notes pass one swatch pair for both header and body, so its th and td rules get identical
    ''' colours; Profile and the gender classes below do the same.
    ''' </summary>
    Public Sub createCssNotes()
        createCssTable("Notes", pbNotesBG, pbNotesText, pbNotesBG, pbNotesText)
    End Sub

    Public Sub createCssProfile()
        createCssTable("Profile", pbFamilyBG, pbFamilyText, pbFamilyBG, pbFamilyText)
    End Sub

    ''' <summary>
    ''' Uses the class selectors .tree_td and .tree_th, which match cells carrying those classes
    ''' directly, unlike the ".Name td" descendant rules of createCssTable.
    ''' </summary>
    Public Sub createCssTree()
        addCss(".tree_td {")
        addCss(vbTab & "background-color: #" & getRGB(pbTreeBodyBG.BackColor) & ";")
        addCss(vbTab & "color: #" & getRGB(pbTreeBodyText.BackColor) & ";")
        addCss(vbTab & "border: 1px solid #333333;")
        addCss("}")

        addCss(".tree_th {")
        addCss(vbTab & "background-color: #" & getRGB(pbTreeHeaderBG.BackColor) & ";")
        addCss(vbTab & "color: #" & getRGB(pbTreeHeaderText.BackColor) & ";")
        addCss(vbTab & "border: 1px solid #333333;")
        addCss("}")
    End Sub

    Public Sub createCssGender()
        createCssTable("Men", pbMenBG, pbMenText, pbMenBG, pbMenText)
        createCssTable("Women", pbWomenBG, pbWomenText, pbWomenBG, pbWomenText)
    End Sub

    ''' <summary>
    ''' The parameters are PictureBox swatches whose BackColor supplies each colour. For example,
    ''' createCssTable("Events", ...) appends ".Events td {" with the body background and text
    ''' colours, then ".Events th {" with the header pair. Each rule is five lines with a 1px
    ''' #333333 border.
    ''' </summary>
    Public Sub createCssTable(ByVal strCssName As String, ByVal strThBG As PictureBox, ByVal strThText As PictureBox, ByVal strTdBg As PictureBox, ByVal strTdText As PictureBox)
        addCss("." & strCssName & " td {")
        addCss(vbTab & "background-color: #" & getRGB(strTdBg.BackColor) & ";")
        addCss(vbTab & "color: #" & getRGB(strTdText.BackColor) & ";")
        addCss(vbTab & "border: 1px solid #333333;")
        addCss("}")

        addCss("." & strCssName & " th {")
        addCss(vbTab & "background-color: #" & getRGB(strThBG.BackColor) & ";")
        addCss(vbTab & "color: #" & getRGB(strThText.BackColor) & ";")
        addCss(vbTab & "border: 1px solid #333333;")
        addCss("}")
    End Sub

#End Region

End Class
