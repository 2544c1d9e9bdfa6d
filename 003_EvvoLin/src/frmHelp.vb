' Shows help topics as RTF files in a rich text box, lets the user highlight a phrase in the
' current topic, and prints the topic. Each topic link loads its file from the help folder for the
' current language and remembers the path in sFilePath, which the search button relies on.
' Printing runs as one PrintDocument job: BeginPrint resets the page position, PrintPage advances
' it, and EndPrint calls FormatRangeDone.
Imports System.Drawing.Printing

Public Class frmHelp
    ''' <summary>
    ''' Path of the topic file loaded last; it is Nothing until a topic link has been clicked.
    ''' </summary>
    Public sFilePath As String
    ''' <summary>
    ''' Character index where the next printed page starts; only the print event handlers read or
    ''' change it.
    ''' </summary>
    Private m_nFirstCharOnPage As Integer

    ''' <summary>
    ''' Re-enables every control in GroupBox2, so the link that was disabled for the previous topic
    ''' becomes clickable again before a topic handler disables its own link.
    ''' </summary>
    Public Sub ControlLoad()
        Dim objCtl As Control
        For Each objCtl In GroupBox2.Controls
            objCtl.Enabled = True
        Next objCtl
    End Sub

    ''' <summary>
    ''' Sets the captions of the topic links and buttons from the language tables for the current
    ''' language.
    ''' </summary>
    Private Sub langSettings()
        lblDatabase.Text = language.d(lang, langType.app, "database", False)
        lblFamily.Text = language.d(lang, langType.app, "family_records", False)
        lblGedcom.Text = language.d(lang, langType.app, "import_export_gedcom", False)
        lblIndividual.Text = language.d(lang, langType.app, "individual_records", False)
        lblSearch.Text = language.d(lang, langType.app, "search", False)
        lblPrintouts.Text = language.d(lang, langType.app, "printouts", False)
        lblWebPage.Text = language.d(lang, langType.app, "web_pages", False)
        lnkEvvoLin.Text = language.d(lang, langType.app, "about", False) + " WinFamily"
        lblTools.Text = language.d(lang, langType.app, "tools", False)

        btnSearch.Text = language.d(lang, langType.app, "search", False)
        btnPrint.Text = language.d(lang, langType.app, "print", False)
    End Sub

    ''' <summary>
    ''' Every topic handler follows the same order: build the path, load the file, re-enable all
    ''' links, then disable the clicked one so the topic on screen shows as the greyed link.
    ''' </summary>
    Private Sub lblDatabase_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblDatabase.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\Database.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblDatabase.Enabled = False
    End Sub

    Private Sub lblFamily_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblFamily.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\Family.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblFamily.Enabled = False
    End Sub

    Private Sub lblGedcom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblGedcom.LinkClicked

        sFilePath = WFAppPath + "\language\" + lang + "\help\Import-Export GEDCOM.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblGedcom.Enabled = False
    End Sub

    Private Sub lblIndividual_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblIndividual.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\Individuals.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblIndividual.Enabled = False
    End Sub

    Private Sub lblPrintouts_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblPrintouts.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\Printouts.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblPrintouts.Enabled = False
    End Sub

    Private Sub lblSearch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSearch.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\search.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblSearch.Enabled = False
    End Sub

    Private Sub lblTools_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblTools.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\Tools.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblTools.Enabled = False
    End Sub

    Private Sub lblWebPage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWebPage.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\webpages.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lblWebPage.Enabled = False
    End Sub

    Private Sub lnkEvvoLin_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEvvoLin.LinkClicked
        sFilePath = WFAppPath + "\language\" + lang + "\help\General.rtf"
        rtfHelp.LoadFile(sFilePath)
        ControlLoad()
        lnkEvvoLin.Enabled = False
    End Sub

    ''' <summary>
    ''' Captions are set once, when the form loads.
    ''' </summary>
    Private Sub frmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
    End Sub

    ''' <summary>
    ''' Highlights every occurrence of the search text in bold red in the current topic.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim i As Integer
        Try

            ' Reloading the file clears the highlights from any earlier search before the new one
            ' starts. Any exception, for example when no topic has been loaded yet, ends the
            ' search without a message.
            rtfHelp.LoadFile(sFilePath)
            ' Get first position of phrase
            i = rtfHelp.Find((Me.txtSearch.Text.Trim), RichTextBoxFinds.None)
            ' Loop until end of document
            Do While i <> -1
                ' Make the found phrase bold and red
                rtfHelp.SelectionStart = i
                ' Find has already selected the match, so the new font and color apply only to the
                ' found text.
                rtfHelp.SelectionFont = New Font(rtfHelp.SelectionFont, FontStyle.Bold)
                rtfHelp.SelectionColor = Color.Red
                ' Get next position of phrase
                i = rtfHelp.Find((Me.txtSearch.Text.Trim), i + Me.txtSearch.Text.Length, RichTextBoxFinds.None)
            Loop
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The document prints only if the user confirms the print dialog.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' Resetting the start position at the beginning of each job makes a second print begin at the
    ''' first character again.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        m_nFirstCharOnPage = 0
    End Sub

    ''' <summary>
    ''' Prints one page per call, starting where the previous page stopped.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.DrawRectangle(Pens.White, e.MarginBounds)
        ' FormatRange returns the index just past the last character it fitted on this page, and
        ' that index becomes the start of the next page.
        m_nFirstCharOnPage = rtfHelp.FormatRange(False, e, m_nFirstCharOnPage, rtfHelp.TextLength)
        ' With 5000 characters, pages ending at 2100 and 4300 each ask for another page, and a
        ' page returning 5000 ends the job.
        If m_nFirstCharOnPage < rtfHelp.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Called once after the last page of the job, following all the FormatRange calls.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        rtfHelp.FormatRangeDone()
    End Sub
End Class
