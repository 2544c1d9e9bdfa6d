' Declares the state of a Windows Forms dialog built on Telerik toolstrip buttons, tab pages,
' option buttons, check boxes, text boxes and picture boxes. Public fields hold a reference to the
' main form, an OleDb connection and data reader, SQL text, an output path and several string
' fragments. Because these fields are public, other code can fill or read them directly. Private
' string fields hold message texts. The SharpZipLib namespaces are imported so that zip archive
' types can be used unqualified.
Imports System.Security.Permissions
Imports EvvoLin.clsTools
Imports EvvoLin.clsMain

Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksums
Imports ICSharpCode.SharpZipLib.Core

Partial Public Class frmWebsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reference to the owning main form, assigned from outside; it stays Nothing until some caller
    ''' sets it.
    ''' </summary>
    Public frmmain As frmMain
    ''' <summary>
    ''' Database connection used for the queries; because the field is public, callers may supply an
    ''' already open connection.
    ''' </summary>
    Public OleDbConn As OleDb.OleDbConnection
    ''' <summary>
    ''' While this reader is open, its connection is busy, so an OleDb connection should not run
    ''' another command until the reader is closed.
    ''' </summary>
    Public OleDbDr As System.Data.OleDb.OleDbDataReader

    ''' <summary>
    ''' Holds the text of the current query; it is overwritten on each use, so it only holds the
    ''' most recent statement.
    ''' </summary>
    Public strSQL As String
    ''' <summary>
    ''' Target location as plain text; no path checks happen at declaration.
    ''' </summary>
    Public strPath As String
    Public strCSS As String
    Public strFrame As String
    Public strFooter As String
    Public strPlaceIndex As String
    Public strIndividual As String
    ''' <summary>
    ''' Despite the prefix, this and arrAttributes are single String values, not arrays.
    ''' </summary>
    Public arrEvents As String
    Public arrAttributes As String

    ''' <summary>
    ''' In VB one As clause covers every name in the list, so all four variables here are Strings
    ''' and start as Nothing.
    ''' </summary>
    Private stOverwrite, stEnterWebsite, stEnterWebmaster, stEnterHomepage As String
    Private stEmailAddress, stEnterPicture, stEnterPictureWidth, stEnterNumbers As String
    Private stSelectIndividual, stBuildCss, stLoadDefaultConfig, stLoseAllChanges As String
    Private stConfirmOverwrite, stDataIncomplete, stConfirm As String

    ''' <summary>
    ''' WithEvents lets methods bind to this control's events with Handles clauses, and reassigning
    ''' the field moves those bindings to the new object.
    ''' </summary>
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnBuildWebpage As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnCss As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents chkNotesPrivate As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement
    ''' <summary>
    ''' Container for designer-created components that are not themselves controls.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons that share a parent container clear each other when one is checked, so at most
    ''' one of these options is selected per container.
    ''' </summary>
    Friend WithEvents optFamily As System.Windows.Forms.RadioButton
    Friend WithEvents optDesSpouseParents As System.Windows.Forms.RadioButton
    Friend WithEvents optDesSpouse As System.Windows.Forms.RadioButton
    Friend WithEvents optAncAndDes As System.Windows.Forms.RadioButton
    Friend WithEvents optAncOfPerson As System.Windows.Forms.RadioButton
    Friend WithEvents optAllPerson As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTableOfContents As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverwriteEverything As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWebsiteName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHomePageURL As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The width arrives as text, so any numeric use must parse it first and deal with empty or
    ''' non-numeric input.
    ''' </summary>
    Friend WithEvents txtPictureWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludePictures As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These PictureBox fields are also WithEvents, so their events, such as Click, can be handled
    ''' individually.
    ''' </summary>
    Friend WithEvents wsNotes As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen As System.Windows.Forms.PictureBox
    Friend WithEvents wsAttributesBody As System.Windows.Forms.PictureBox
    Friend WithEvents wsAttributesHeader As System.Windows.Forms.PictureBox
    Friend WithEvents wsEventsBody As System.Windows.Forms.PictureBox
    Friend WithEvents wsEventHeader As System.Windows.Forms.PictureBox
    Friend WithEvents wsFamily As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen2 As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen6 As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen3 As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen1 As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen1 As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen4 As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen2 As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen4 As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen3 As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen5 As System.Windows.Forms.PictureBox
    Friend WithEvents wsMen7 As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen7 As System.Windows.Forms.PictureBox
    Friend WithEvents wsWomen5 As System.Windows.Forms.PictureBox
    Friend WithEvents wsPersonalHeader As System.Windows.Forms.PictureBox
    Friend WithEvents wsPersonalBody As System.Windows.Forms.PictureBox
    Friend WithEvents wsFooter As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Second tab control, separate from TabControl1, so its tab selection is tracked
    ''' independently.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents Texts As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
End Class
