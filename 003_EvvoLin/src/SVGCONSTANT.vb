' Holds shared path fragments, file names and SVG root-attribute snippets for building, previewing
' and printing the tree output. It also holds module-wide mutable layout state. Every path
' constant begins with a backslash and has no drive or root folder, so a caller has to join it to
' a base directory. Because the module's public fields are shared by all callers, one caller's
' changes to page size, page number or corner points are seen by every other caller.
Imports System
Imports System.IO
Module SVGCONSTANT

    'paths
    Public Const FAMILYTREE_DEFAULT As String = "\config\familytreesetting.config"
    Public Const CSS_PREVIEW As String = "\WinFam7Tree\preview.css"
    Public Const CSS_PRINTER As String = "\WinFam7Tree\printer.css"

    'name css
    Public Const NAME_CSS_PREVIEW As String = "preview.css"
    Public Const NAME_CSS_PRINT As String = "printer.css"

    'header

    Public Const HEADER_BOOKFORM As String = "[[<svg_viewBox>]]"

    ' export and path option
    Public Const SVG_PAGEINDEX As String = "\WinFam7Tree\pageIndex.svgz"
    Public Const SVG_PAGEPREVIEW As String = "\WinFam7Tree\pagePreview.svgz"
    Public Const SVG_DEFAULT As String = "\WinFam7Tree\default.svgz"
    Public Const SVG_BOOKFORM As String = "\WinFam7Tree\bookform.svgz"
    Public Const SVG_BOOKFORMPREVIEW As String = "\WinFam7Tree\bookformpreview.svgz"
    Public Const SVG_PREVIEW As String = "\WinFam7Tree\preview.svgz"
    Public Const SVG_PRINT As String = "\WinFam7Tree\print.svgz"
    Public Const HTML_DEFAULT As String = "\WinFam7Tree\default.html"
    Public Const HTML_PAGEINDEX As String = "\WinFam7Tree\pageIndex.html"
    Public Const HTML_PAGEPREVIEW As String = "\WinFam7Tree\pagePreview.html"
    Public Const HTML_BOOKFORMPREVIEW As String = "\WinFam7Tree\bookformPreview.html"
    Public Const HTML_PREVIEW As String = "\WinFam7Tree\preview.html"
    Public Const HTML_PRINT As String = "\WinFam7Tree\print.html"
    Public Const DAT_HEADER As String = "\WinFam7Tree\header.dat"
    Public Const DAT_BODY As String = "\WinFam7Tree\body.dat"
    Public Const DAT_FOOTER As String = "\WinFam7Tree\footer.dat"
    Public Const DAT_BOOKFORM As String = "\WinFam7Tree\bookform.dat"

    ' these are the constants for creating the svg xml doc to print
    Public Const PRN_DRAFT As String = "\WinFam7Tree\draft.prn"
    ''' <summary>
    ''' Each attribute snippet starts with a space, so snippets can be joined straight after an
    ''' element name or another attribute. The doubled quotes put literal quote marks around each
    ''' value.
    ''' </summary>
    Public Const XMLNS As String = " xmlns=""http://www.w3.org/2000/svg"""
    Public Const PRESERVEASPECTRATIO As String = " preserveAspectRatio=""none"""
    Public Const ZOOMANDPAN As String = " zoomAndPan=""disable"""
    Public Const SHAPE_RENDERING As String = " shape-rendering=""crispEdges"""
    Public Const TEXT_RENDERING As String = " text-rendering=""optimizeLegibility"""
    Public Const IMAGE_RENDERING As String = " image-rendering=""optimizeSpeed"""

    'for creating the tree 
    Public Const cx As Integer = 150
    Public Const cy As Integer = 150
    Public r As Double

    'for tree setup ie to detect the maxheight and max width to break into the pages 
    Public pageHeight As Integer
    Public pageWidth As Integer
    Public PageNumber As Integer = 1

    ''' <summary>
    ''' Point is a structure, so these corners default to (0,0) rather than Nothing.
    ''' </summary>
    Public topLeft As Point
    Public bottomLeft As Point
    Public topRight As Point
    Public bottomRight As Point

End Module
