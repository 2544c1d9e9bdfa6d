' Builds SVG markup as strings, where each shared function returns one fragment: the XML prolog
' with an svg start tag, a shape, a text run, group tags, an embedded CSS block, or the closing
' tag. Most functions replace the shared StringBuilder g before appending, so a returned fragment
' never holds text from an earlier call. circle, beginGroup and EndGroup build their string
' directly and leave g alone. The fragments are independent, so the order in which they are joined
' decides nesting: a header or viewbox_BookForm start tag, then style, desc, shapes and matched
' group opens and closes, then footer. writeElement and readElement move an assembled
' StringBuilder to and from disk, and createDefaultViewerHtml writes a separate HTML page that
' embeds the drawing.
Imports System.Text
Imports System.Globalization

Namespace svg
Public Class svgElement
    ''' <summary>
    ''' Holds no state that outlives a call: each function that uses g assigns a new StringBuilder
    ''' first and returns g.ToString, so the field is only a scratch buffer for the current
    ''' fragment.
    ''' </summary>
    Shared g As System.Text.StringBuilder

    Shared Function header(ByVal CSSName As String) As String
        g = New StringBuilder
        Dim xmlstr As String
        Dim typestr As String
        Dim doctypestr As String
        Dim viewBox As String
        xmlstr = "<?xml version=""1.0"" encoding=""ISO-8859-1"" standalone=""no""?>"
        typestr = "<?xml-stylesheet href=""" & CSSName & """ type=""text/css""?>"
        doctypestr = "<!DOCTYPE svg PUBLIC ""-//W3C//DTD SVG 1.1//EN"" ""http://www.w3.org/Graphics/SVG/1.1/DTD/svg11.dtd"">"
        ' This overload does not write an svg start tag. Its fourth line is the fixed text
        ' [[<svg_viewBox>]], so its output holds no svg element until that text is replaced or
        ' followed by one, such as the output of viewbox_BookForm.
        viewBox = "[[<svg_viewBox>]]"
        g.Append(xmlstr & vbCrLf)
        g.Append(typestr & vbCrLf)
        g.Append(doctypestr & vbCrLf)
        g.Append(viewBox & vbCrLf)
        ' Returns four lines, each ending in CRLF. The XML declaration comes first because XML
        ' allows nothing before it, and the stylesheet instruction and DOCTYPE must come before
        ' the root element.
        Return g.ToString
    End Function
    Shared Function header(ByVal CSSName As String, _
                    ByVal x1 As Double, ByVal y1 As Double, _
                    ByVal x2 As Double, ByVal y2 As Double) As String

        g = New StringBuilder
        Dim xmlstr As String
        Dim typestr As String
        Dim doctypestr As String
        Dim viewBox As String
        ' The declaration names ISO-8859-1, so an XML reader decodes a file holding this text as
        ' ISO-8859-1 whatever encoding was used to write it.
        xmlstr = "<?xml version=""1.0"" encoding=""ISO-8859-1"" standalone=""no""?>"
        ' CSSName goes into the href pseudo-attribute as given, so a double quote inside it would
        ' end the attribute early.
        typestr = "<?xml-stylesheet href=""" & CSSName & """ type=""text/css""?>"
        doctypestr = "<!DOCTYPE svg PUBLIC ""-//W3C//DTD SVG 1.1//EN"" ""http://www.w3.org/Graphics/SVG/1.1/DTD/svg11.dtd"">"
        ' SVG reads the four viewBox numbers as min-x, min-y, width and height, so x2 and y2 fill
        ' the width and height slots, not a second corner. For 0, 0, 800, 600 the attribute is
        ' viewBox="0 0 800 600". Double.ToString follows the current culture, so where
        ' the decimal separator is a comma, fractional values are written with commas.
        viewBox = "<svg viewBox=""" & x1.ToString & " " & _
                                      y1.ToString & " " & _
                                      x2.ToString & " " & _
                                      y2.ToString & _
                                      """ xmlns=""http://www.w3.org/2000/svg"">"
        ' The result is the same four-line prolog as the overload above, except that the last line
        ' is a complete svg start tag, so only footer is needed to close the document.
        g.Append(xmlstr & vbCrLf)
        g.Append(typestr & vbCrLf)
        g.Append(doctypestr & vbCrLf)
        g.Append(viewBox & vbCrLf)
        Return g.ToString
    End Function
    Shared Function viewbox_BookForm(ByVal x1 As Double, ByVal y1 As Double, _
                                     ByVal x2 As Double, ByVal y2 As Double) As String
        ' Returns only an svg start tag, without an XML declaration or DOCTYPE. The viewBox
        ' numbers follow the same min-x, min-y, width, height order as in header.
        g = New StringBuilder
        Dim viewBox As String
        ' preserveAspectRatio="none" lets the viewBox stretch unevenly to fill the viewport, so a
        ' 0 0 800 600 box shown in a square area is squashed in one axis. zoomAndPan="disable"
        ' asks the viewer not to offer zooming and panning.
        viewBox = "<svg viewBox=""" & x1.ToString & " " & _
                              y1.ToString & " " & _
                              x2.ToString & " " & _
                              y2.ToString & _
                              """ xmlns=""http://www.w3.org/2000/svg""" & _
                              "  preserveAspectRatio=""none""  zoomAndPan=""disable"">"
        g.Append(viewBox & vbCrLf)
        Return g.ToString
    End Function
    ' <summary>
    ' SVG footer
    ' </summary>
    Shared Function footer() As String
        ' Closes the svg element opened by the header overload with coordinates or by
        ' viewbox_BookForm. Exactly one footer belongs after all other fragments.
        g = New StringBuilder
        g.Append("</svg>" & vbCrLf)
        Return g.ToString
    End Function

    ' <summary>
    ' Description string, this apeas a caption and also a hook for object
    ' manipulation and identification.  Not required, but recommended.
    ' </summary>
    ' <param name="description">Description of element.</param>
    Shared Function desc(ByVal description As String) As String
        g = New StringBuilder
        ' The description text is inserted without escaping, so a < or & in it must already be
        ' written as an entity, or the XML is malformed.
        g.Append("<desc>" & description & "</desc>" & vbCrLf)
        Return g.ToString
    End Function

    ' <summary>
    ' Draw a rectangle
    ' </summary>
    ' <param name="x">top left position of rectangle (in pixels)</param>
    ' <param name="y">top left position of rectangle (in pixels)</param>
    ' <param name="width">width. (in pixels)</param>
    ' <param name="height">height (in pixels)</param>
    ' <param name="fill">fill (see svgFillStyles)</param>
    ' <param name="stroke">stroke (see svgFillStyles)</param>
    ' <param name="stroke_width">width of stroke (in pixels)</param>
    ' <param name="rx">x axis roundoff </param>
    ' <param name="ry">y axis roundoff </param>
    Shared Function rect(ByRef x As Double, ByRef y As Double, _
                  ByRef width As Double, ByRef height As Double, _
                  ByRef fill As fill, _
                  ByRef stroke As stroke, ByRef stroke_width As Double, _
                  Optional ByRef rx As Integer = 0, _
                  Optional ByRef ry As Integer = 0) As String
        ' Builds a rect with explicit fill, stroke and stroke width attributes. The attributes are
        ' written in a fixed order: position, corner radii, size, then paint.
        Dim widthstr, heightstr, fillstr, strokestr, widthsstr, cornerX, cornerY, roundX, roundY As String

        cornerX = " x=" & Chr(34) & x & Chr(34)
        cornerY = " y=" & Chr(34) & y & Chr(34)
        ' rx and ry are always written, and the default of 0 gives square corners. Numbers are
        ' converted to text with the current culture, as with most numbers in this class.
        roundX = " rx=" & Chr(34) & rx & Chr(34)
        roundY = " ry=" & Chr(34) & ry & Chr(34)
        widthstr = " width=" & Chr(34) & width & Chr(34)
        heightstr = " height=" & Chr(34) & height & Chr(34)
        ' The attribute values are whatever fill.ToString and stroke.ToString return, so those
        ' types decide the exact colour or paint text written.
        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthsstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        g = New StringBuilder
        ' For x=10, y=20, width=100, height=50 and default radii, the tag starts <rect x="10"
        ' y="20" rx="0" ry="0" width="100" height="50" and is followed by the fill, stroke and
        ' stroke-width attributes.
        g.Append("<rect" & cornerX & cornerY & roundX & roundY & widthstr & heightstr & fillstr & strokestr & widthsstr & " />" & vbCrLf)

        Return g.ToString
    End Function

    ' <summary>
    ' Draw a rectangle
    ' </summary>
    ' <param name="x">top left position of rectangle (in pixels)</param>
    ' <param name="y">top left position of rectangle (in pixels)</param>
    ' <param name="width">width. (in pixels)</param>
    ' <param name="height">height (in pixels)</param>
    ' <param name="rx">x axis roundoff </param>
    ' <param name="ry">y axis roundoff </param>
    Shared Function rect(ByRef x As Double, ByRef y As Double, _
                  ByRef width As Double, ByRef height As Double, _
                  ByVal rectClass As String, _
                  Optional ByRef rx As Integer = 0, _
                  Optional ByRef ry As Integer = 0) As String
        ' Same geometry as the overload above, but its look comes from the CSS class named by
        ' rectClass instead of inline paint attributes.
        Dim widthstr, heightstr, classstr, cornerX, cornerY, roundX, roundY As String

        cornerX = " x=" & Chr(34) & x & Chr(34)
        cornerY = " y=" & Chr(34) & y & Chr(34)
        roundX = " rx=" & Chr(34) & rx & Chr(34)
        roundY = " ry=" & Chr(34) & ry & Chr(34)
        widthstr = " width=" & Chr(34) & width & Chr(34)
        heightstr = " height=" & Chr(34) & height & Chr(34)
        ' rectClass goes into the class attribute as given, so it must match a selector in the
        ' linked or embedded stylesheet to have any effect.
        classstr = " class=" & Chr(34) & rectClass & Chr(34)


        g = New StringBuilder
        g.Append("<rect" & cornerX & cornerY & roundX & roundY & widthstr & heightstr & classstr & " />" & vbCrLf)

        Return g.ToString
    End Function

    ' <summary>
    ' Draw a rectangle
    ' </summary>
    ' <param name="x">top left position of rectangle (in pixels)</param>
    ' <param name="y">top left position of rectangle (in pixels)</param>
    ' <param name="width">width. (in pixels)</param>
    ' <param name="height">height (in pixels)</param>
    ' <param name="rx">x axis roundoff </param>
    ' <param name="ry">y axis roundoff </param>
    Shared Function rect(ByRef x As Double, ByRef y As Double, _
                  ByRef width As Double, ByRef height As Double, _
                  Optional ByRef rx As Integer = 0, _
                  Optional ByRef ry As Integer = 0) As String
        ' Writes geometry only. With no fill attribute and no matching CSS rule, SVG fills a rect
        ' black by default.
        Dim widthstr, heightstr, cornerX, cornerY, roundX, roundY As String

        cornerX = " x=" & Chr(34) & x & Chr(34)
        cornerY = " y=" & Chr(34) & y & Chr(34)
        roundX = " rx=" & Chr(34) & rx & Chr(34)
        roundY = " ry=" & Chr(34) & ry & Chr(34)
        widthstr = " width=" & Chr(34) & width & Chr(34)
        heightstr = " height=" & Chr(34) & height & Chr(34)

        g = New StringBuilder
        g.Append("<rect" & cornerX & cornerY & roundX & roundY & widthstr & heightstr & " />" & vbCrLf)

        Return g.ToString
    End Function

    ' <summary>
    ' Draw a line
    ' </summary>
    ' <param name="x1">starting x</param>
    ' <param name="y1">starting y</param>
    ' <param name="x2">ending x</param>
    ' <param name="y2">ending y</param>
    ' <param name="stroke">stroke (see svgFillStyles)</param>
    ' <param name="stroke_width">width of stroke (in pixels)</param>
    Shared Function line(ByRef x1 As Double, ByRef y1 As Double, _
                  ByRef x2 As Double, ByRef y2 As Double, _
                  ByRef stroke As stroke, ByRef stroke_width As Double)
        ' Builds a line from (x1,y1) to (x2,y2) with inline stroke and stroke-width. SVG gives a
        ' line no stroke by default, so these attributes are what make it visible.
        Dim xstr1, ystr1, xstr2, ystr2, strokestr, widthstr As String

        xstr1 = " x1=" & Chr(34) & x1 & Chr(34)
        ystr1 = " y1=" & Chr(34) & y1 & Chr(34)
        xstr2 = " x2=" & Chr(34) & x2 & Chr(34)
        ystr2 = " y2=" & Chr(34) & y2 & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)
        g = New StringBuilder
        ' For 0, 0, 100, 50 the tag begins <line x1="0" y1="0" x2="100" y2="50" and is followed by
        ' the stroke attributes.
        g.Append("<line" & xstr1 & ystr1 & xstr2 & ystr2 & strokestr & widthstr & " />" & vbCrLf)

        Return g.ToString
    End Function

    Shared Function line(ByRef x1 As Double, ByRef y1 As Double, _
                 ByRef x2 As Double, ByRef y2 As Double)
        ' Writes only the end points. The line shows only if a stroke comes from CSS or an
        ' enclosing element, since SVG's default stroke is none.
        Dim xstr1, ystr1, xstr2, ystr2 As String

        xstr1 = " x1=" & Chr(34) & x1 & Chr(34)
        ystr1 = " y1=" & Chr(34) & y1 & Chr(34)
        xstr2 = " x2=" & Chr(34) & x2 & Chr(34)
        ystr2 = " y2=" & Chr(34) & y2 & Chr(34)
        g = New StringBuilder
        g.Append("<line" & xstr1 & ystr1 & xstr2 & ystr2 & " />" & vbCrLf)
        Return g.ToString
    End Function

    Shared Function text(ByRef x As Double, ByRef y As Double, _
                        ByRef font_family As String, ByRef font_size As Double, _
                        ByRef fill As fill, ByRef textString As String) As String
        ' Builds a text element with inline font and fill. In SVG, x and y place the start of the
        ' text baseline, not the top-left corner of the text.
        Dim xstr, ystr, fillstr, fontstr, fontadj, textstr As String

        xstr = " x=" & Chr(34) & x & Chr(34)
        ystr = " y=" & Chr(34) & y & Chr(34)
        fontstr = " font-family=" & Chr(34) & font_family & Chr(34)
        ' font_size is written with no unit, which SVG reads as user units of the current
        ' coordinate system.
        fontadj = " font-size=" & Chr(34) & font_size & Chr(34)
        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        textstr = ">" & textString & "</text>"

        g = New StringBuilder
        ' textstr starts with ">", which closes the start tag. textString is placed between the
        ' tags without escaping, so <, & and similar characters must already be entities.
        g.Append("<text" & xstr & ystr & fontstr & fontadj & fillstr & textstr & vbCrLf)

        Return g.ToString

    End Function

    ''' <summary>
    ''' Writes a bare text element, so the font and colour come only from CSS or inherited
    ''' properties.
    ''' </summary>
    Shared Function text(ByRef x As Double, ByRef y As Double, ByRef textString As String) As String
        Dim xstr, ystr, textstr As String

        xstr = " x=" & Chr(34) & x & Chr(34)
        ystr = " y=" & Chr(34) & y & Chr(34)
        textstr = ">" & textString & "</text>"

        g = New StringBuilder
        g.Append("<text" & xstr & ystr & textstr & vbCrLf)

        Return g.ToString

    End Function

    ''' <summary>
    ''' Styled through a class. The class value is styleSheet.ToString, the same text that style
    ''' uses for its text selectors, so the two must agree for the rules to apply.
    ''' </summary>
    Shared Function text(ByVal styleSheet As styleSheet, ByRef x As Double, ByRef y As Double, ByRef textString As String) As String
        Dim xstr, ystr, textstr As String

        xstr = " x=" & Chr(34) & x & Chr(34)
        ystr = " y=" & Chr(34) & y & Chr(34)
        textstr = ">" & textString & "</text>"

        g = New StringBuilder
        ' The class attribute is written before x and y. Attribute order has no effect in XML, but
        ' it keeps the output text stable.
        g.Append("<text" & " class=" & Chr(34) & styleSheet.ToString & Chr(34) & xstr & ystr & textstr & vbCrLf)

        Return g.ToString

    End Function

    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                             ByVal x1 As Double, ByVal y1 As Double, _
                             ByVal x2 As Double, ByVal y2 As Double) As String
        ' Builds a two-point polyline. Unlike the other polyline overloads, the coordinates are
        ' formatted with the invariant culture.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        ' InvariantCulture writes 1.5 as 1.5 in any culture, so inside each pair the only comma is
        ' the one separating x from y. For (0,0) and (12.5,4) the points value is "0,0 12.5,4".
        xy1 = x1.ToString(CultureInfo.InvariantCulture) & "," & y1.ToString(CultureInfo.InvariantCulture)
        xy2 = x2.ToString(CultureInfo.InvariantCulture) & "," & y2.ToString(CultureInfo.InvariantCulture)
        xyset = xy1 & " " & xy2

        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)

        Return g.ToString
    End Function

    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                             ByVal x1 As Double, ByVal y1 As Double, _
                             ByVal x2 As Double, ByVal y2 As Double, _
                             ByVal x3 As Double, ByVal y3 As Double) As String
        ' Builds a three-point polyline. Pairs are joined as x,y and separated by single spaces,
        ' in argument order.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xy3, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        ' For (0,0), (10,5) and (20,0) the points attribute is "0,0 10,5 20,0". A fill other than
        ' none also paints the area closed between the last and first points.
        xyset = xy1 & " " & xy2 & " " & xy3

        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)

        Return g.ToString
    End Function

    ' <summary>
    ' Draw an image
    ' </summary>
    ' <param name="x">left corner of image (in pixels)</param>
    ' <param name="y">top corner of image (in pixels)</param>
    ' <param name="width">image width (in pixels)</param>
    ' <param name="height">image height (in pixels)</param>
    ' <param name="href">reference to image</param>
    Shared Function image(ByRef x As Double, ByRef y As Double, _
                   ByRef width As Double, ByRef height As Double, _
                   ByRef href As String) As String
        Dim xstr, ystr, widthstr, heightstr, imagestr As String

        g = New StringBuilder

        xstr = " x=" & Chr(34) & x & Chr(34)
        ystr = " y=" & Chr(34) & y & Chr(34)
        widthstr = " width=" & Chr(34) & width & Chr(34)
        heightstr = " height=" & Chr(34) & height & Chr(34)
        ' href is written without escaping, so an & in a link must already appear as &amp;.
        imagestr = " xlink:href=" & Chr(34) & href & Chr(34)
        g.Append("<image" & xstr & ystr & widthstr & heightstr & imagestr & " />" & vbCrLf)

        Return g.ToString
    End Function

    ''' <summary>
    ''' Opens a group carrying an id and a translation. The returned tag is left open, so group() or
    ''' EndGroup must follow its children.
    ''' </summary>
    Shared Function group(ByRef id As String, ByVal x As Double, ByVal y As Double) As String
        Dim frag, idstr As String
        idstr = " id=" & Chr(34) & id & Chr(34)
        ' For x=10 and y=20 the fragment is "translate(10,20)" with a trailing "> ", so the tag
        ' ends <g id="..." transform="translate(10,20)"> .
        frag = Chr(34) & "translate(" & x & "," & y & ")" & Chr(34) & "> "
        g = New StringBuilder
        g.Append("<g" & idstr & " transform=" & frag & vbCrLf)
        Return g.ToString
    End Function
    ''' <summary>
    ''' Same as the overload above without an id. Children drawn inside the group are offset by (x,
    ''' y).
    ''' </summary>
    Shared Function group(ByVal x As Double, ByVal y As Double) As String
        Dim frag As String
        frag = Chr(34) & "translate(" & x & "," & y & ")" & Chr(34) & " > "
        g = New StringBuilder
        g.Append("<g transform=" & frag & vbCrLf)
        Return g.ToString
    End Function

    ''' <summary>
    ''' Writes the same closing tag as EndGroup, but through the shared buffer g.
    ''' </summary>
    Shared Function group() As String
        g = New StringBuilder
        g.Append("</g>" & vbCrLf)
        Return g.ToString
    End Function

    ' <summary>
    ' Draw a polyline of 4 points
    ' </summary>
    ' <param name="fill">fill (see svgFillStyles)</param>
    ' <param name="stroke">stroke (see svgFillStyles)</param>
    ' <param name="stroke_width">width of stroke (in pixels)</param>
    ' <param name="x1">x1 (in pixels)</param>
    ' <param name="y1">y1 (in pixels)</param>
    ' <param name="x2">x2 (in pixels)</param>
    ' <param name="y2">y2 (in pixels)</param>
    ' <param name="x3">x3 (in pixels)</param>
    ' <param name="y3">y3 (in pixels)</param>
    ' <param name="x4">x4 (in pixels)</param>
    ' <param name="y4">y4 (in pixels)</param>
    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                             ByVal x1 As Double, ByVal y1 As Double, _
                             ByVal x2 As Double, ByVal y2 As Double, _
                             ByVal x3 As Double, ByVal y3 As Double, _
                             ByVal x4 As Double, ByVal y4 As Double) As String
        ' Builds a four-point polyline with the same attribute layout as the two- and three-point
        ' overloads.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xy3, xy4, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        xy4 = x4 & "," & y4
        xyset = xy1 & " " & xy2 & " " & xy3 & " " & xy4

        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)

        Return g.ToString
    End Function
    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                           ByVal x1 As Double, ByVal y1 As Double, _
                           ByVal x2 As Double, ByVal y2 As Double, _
                           ByVal x3 As Double, ByVal y3 As Double, _
                           ByVal x4 As Double, ByVal y4 As Double, _
                           ByVal x5 As Double, ByVal y5 As Double) As String
        ' Builds a five-point polyline. The points are written in argument order, so swapping
        ' arguments reorders the drawn path.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xy3, xy4, xy5, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        xy4 = x4 & "," & y4
        xy5 = x5 & "," & y5
        xyset = xy1 & " " & xy2 & " " & xy3 & " " & xy4 & " " & xy5

        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)

        Return g.ToString
    End Function

    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                            ByVal x1 As Double, ByVal y1 As Double, _
                            ByVal x2 As Double, ByVal y2 As Double, _
                            ByVal x3 As Double, ByVal y3 As Double, _
                            ByVal x4 As Double, ByVal y4 As Double, _
                            ByVal x5 As Double, ByVal y5 As Double, _
                            ByVal x6 As Double, ByVal y6 As Double) As String
        ' Builds a six-point polyline with inline fill, stroke and stroke-width, formatted the
        ' same way as the shorter overloads.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xy3, xy4, xy5, xy6, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        xy4 = x4 & "," & y4

        xy5 = x5 & "," & y5
        xy6 = x6 & "," & y6
        xyset = xy1 & " " & xy2 & " " & xy3 & " " & xy4 & " " & xy5 & " " & xy6

        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)

        Return g.ToString
    End Function
    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                            ByVal x1 As Double, ByVal y1 As Double, _
                            ByVal x2 As Double, ByVal y2 As Double, _
                            ByVal x3 As Double, ByVal y3 As Double, _
                            ByVal x4 As Double, ByVal y4 As Double, _
                            ByVal x5 As Double, ByVal y5 As Double, _
                            ByVal x6 As Double, ByVal y6 As Double, _
                            ByVal x7 As Double, ByVal y7 As Double, _
                            ByVal styleSheet As styleSheet) As String
        ' Builds a seven-point polyline whose only styling attribute is the class taken from
        ' styleSheet.ToString. The paint parameters do not appear in the markup.
        Dim xy1, xy2, xy3, xy4, xy5, xy6, xy7 As String

        g = New StringBuilder

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        xy4 = x4 & "," & y4

        xy5 = x5 & "," & y5
        xy6 = x6 & "," & y6
        xy7 = x7 & "," & y7

        ' There is no space between the points value's closing quote and the space before "/>" is
        ' added by hand, so the tag ends with the closing quote, a space, then />.
        g.Append("<polyline class=" & Chr(34) & styleSheet.ToString & Chr(34) & _
                        " points=" & Chr(34) & xy1 & " " & xy2 & " " & xy3 & " " & xy4 & _
                                                 " " & xy5 & " " & xy6 & " " & xy7 & Chr(34) & " " & "/>" & vbCrLf)

        Return g.ToString
    End Function

    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                           ByVal x1 As Double, ByVal y1 As Double, _
                           ByVal x2 As Double, ByVal y2 As Double, _
                           ByVal x3 As Double, ByVal y3 As Double, _
                           ByVal x4 As Double, ByVal y4 As Double, _
                           ByVal x5 As Double, ByVal y5 As Double, _
                           ByVal x6 As Double, ByVal y6 As Double, _
                           ByVal x7 As Double, ByVal y7 As Double, _
                           ByVal x8 As Double, ByVal y8 As Double, _
                           ByVal x9 As Double, ByVal y9 As Double, _
                           ByVal x10 As Double, ByVal y10 As Double) As String
        ' Builds a ten-point polyline. The xyset string is joined in argument order from xy1 to
        ' xy10.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xy3, xy4, xy5, xy6, xy7, xy8, xy9, xy10, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        xy4 = x4 & "," & y4

        xy5 = x5 & "," & y5
        xy6 = x6 & "," & y6
        xy7 = x7 & "," & y7
        xy8 = x8 & "," & y8
        xy9 = x9 & "," & y9
        xy10 = x10 & "," & y10
        xyset = xy1 & " " & xy2 & " " & xy3 & " " & xy4 & " " & xy5 & " " & xy6 & " " & xy7 & " " & xy8 & " " & xy9 & " " & xy10


        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)

        Return g.ToString
    End Function

    Shared Function polyline(ByRef fill As fill, ByRef stroke As stroke, ByRef stroke_width As Double, _
                           ByVal x1 As Double, ByVal y1 As Double, _
                           ByVal x2 As Double, ByVal y2 As Double, _
                           ByVal x3 As Double, ByVal y3 As Double, _
                           ByVal x4 As Double, ByVal y4 As Double, _
                           ByVal x5 As Double, ByVal y5 As Double, _
                           ByVal x6 As Double, ByVal y6 As Double, _
                           ByVal x7 As Double, ByVal y7 As Double, _
                           ByVal x8 As Double, ByVal y8 As Double) As String
        ' Builds an eight-point polyline with the same pair format and separators as the other
        ' inline-styled overloads.
        Dim fillstr, strokestr, widthstr, xy1, xy2, xy3, xy4, xy5, xy6, xy7, xy8, xyset As String

        g = New StringBuilder

        fillstr = " fill=" & Chr(34) & fill.ToString & Chr(34)
        strokestr = " stroke=" & Chr(34) & stroke.ToString & Chr(34)
        widthstr = " stroke-width=" & Chr(34) & stroke_width & Chr(34)

        xy1 = x1 & "," & y1
        xy2 = x2 & "," & y2
        xy3 = x3 & "," & y3
        xy4 = x4 & "," & y4

        xy5 = x5 & "," & y5
        xy6 = x6 & "," & y6
        xy7 = x7 & "," & y7
        xy8 = x8 & "," & y8
        xyset = xy1 & " " & xy2 & " " & xy3 & " " & xy4 & " " & xy5 & " " & xy6 & " " & xy7 & " " & xy8

        ' The passed fill, stroke and stroke width are written as attributes; no class is written.
        g.Append("<polyline" & fillstr & strokestr & widthstr & " points=" & Chr(34) & xyset & Chr(34) & " />" & vbCrLf)
        Return g.ToString
    End Function

    ''' <summary>
    ''' Builds a four-point polyline styled only by class, with invariant-culture coordinates.
    ''' </summary>
    Shared Function connector(ByVal x1 As Double, ByVal y1 As Double, _
                           ByVal x2 As Double, ByVal y2 As Double, _
                           ByVal x3 As Double, ByVal y3 As Double, _
                           ByVal x4 As Double, ByVal y4 As Double, _
                           ByVal styleSheet As styleSheet) As String
        Dim xy1, xy2, xy3, xy4 As String


        g = New StringBuilder

        xy1 = x1.ToString(CultureInfo.InvariantCulture) & "," & y1.ToString(CultureInfo.InvariantCulture)
        xy2 = x2.ToString(CultureInfo.InvariantCulture) & "," & y2.ToString(CultureInfo.InvariantCulture)
        xy3 = x3.ToString(CultureInfo.InvariantCulture) & "," & y3.ToString(CultureInfo.InvariantCulture)
        xy4 = x4.ToString(CultureInfo.InvariantCulture) & "," & y4.ToString(CultureInfo.InvariantCulture)


        ' For (0,0), (0,10), (20,10) and (20,20) the points value is "0,0 0,10 20,10 20,20", a
        ' path that steps across in right-angled segments.
        g.Append("<polyline class=" & Chr(34) & styleSheet.ToString & Chr(34) & _
                        " points=" & Chr(34) & xy1 & " " & xy2 & " " & xy3 & " " & xy4 & Chr(34) & " " & "/>" & vbCrLf)
        Return g.ToString
    End Function
    ''' <summary>
    ''' Returns its string directly without touching g. fill is a plain string written as given, and
    ''' the tag closes with "/&gt;" with no space before it.
    ''' </summary>
    Shared Function circle(ByVal cx As Double, ByVal cy As Double, ByVal r As Double, ByVal fill As String) As String
        Dim cxstr As String = " cx=" & Chr(34) & cx & Chr(34)
        Dim cystr As String = " cy=" & Chr(34) & cy & Chr(34)
        Dim rstr As String = " r=" & Chr(34) & r & Chr(34)
        Dim fillstr As String = " fill=" & Chr(34) & fill & Chr(34)
        Return "<circle" & cxstr & cystr & rstr & fillstr & "/>" & vbCrLf
    End Function

    Shared Function beginGroup(ByVal x As Double, ByVal y As Double, ByVal rotate As Integer) As String
        ' Opens a group that moves and then turns its children. For x=10, y=20 and rotate=45 it
        ' writes <g transform="translate(10, 20) rotate(45)">, and rotate(45) turns around the
        ' group's local origin, which is the translated point.
        Return "<g transform=" & Chr(34) & "translate(" & x & ", " & y & ")" & " rotate(" & rotate & ")" & Chr(34) & ">" & vbCrLf
    End Function

    ''' <summary>
    ''' Closes a group opened by beginGroup or group. Each open tag needs exactly one close, or the
    ''' svg element will not nest correctly.
    ''' </summary>
    Shared Function EndGroup() As String
        Return "</g>" & vbCrLf
    End Function

    ''' <summary>
    ''' Builds an embedded style element whose rules target text elements by class. Each selector
    ''' comes from a styleSheet member's ToString, which matches the class written by the text
    ''' overload that takes a styleSheet.
    ''' </summary>
    Shared Function style() As String
        g = New StringBuilder
        g.Append("<style type=" & Chr(34) & "text/css" & Chr(34) & ">" & "<![CDATA[" & vbCrLf)

        ' All four rules are identical: bold italic Times New Roman in black at size 56. Only the
        ' selector differs, so changing one class's look means editing its own block.
        g.Append("text." & styleSheet.man.ToString & "{" & _
                  "font-family:'Times New Roman',serif;" & _
                  "font-size:56;" & _
                  "fill:#000000;" & _
                  "font-weight:700;" & _
                  "font-style:italic" & _
                  "}" & vbCrLf)
        g.Append("text." & styleSheet.woman.ToString & "{" & _
                 "font-family:'Times New Roman',serif;" & _
                 "font-size:56;" & _
                 "fill:#000000;" & _
                 "font-weight:700;" & _
                 "font-style:italic" & _
                 "}" & vbCrLf)
        g.Append("text." & styleSheet.spouse.ToString & "{" & _
                  "font-family:'Times New Roman',serif;" & _
                  "font-size:56;" & _
                  "fill:#000000;" & _
                  "font-weight:700;" & _
                  "font-style:italic" & _
                  "}" & vbCrLf)
        g.Append("text." & styleSheet.data.ToString & "{" & _
                  "font-family:'Times New Roman',serif;" & _
                  "font-size:56;" & _
                  "fill:#000000;" & _
                  "font-weight:700;" & _
                  "font-style:italic" & _
                  "}" & vbCrLf)
        ' CDATA lets the CSS hold characters such as < and & without escaping. The section must
        ' close before </style>.
        g.Append("]]>" & "</style>" & vbCrLf)
        Return g.ToString()
    End Function

    ''' <summary>
    ''' Writes the whole StringBuilder to filename, replacing any existing file. PrintLine adds a
    ''' line break after the content.
    ''' </summary>
    Public Shared Sub writeElement(ByVal filename As String, ByVal strElement As System.Text.StringBuilder)
        ' Uses fixed file number 1, so file number 1 must not already be open elsewhere in the
        ' program when this runs, or FileOpen raises an error.
        FileOpen(1, filename, OpenMode.Output)
        PrintLine(1, strElement.ToString)
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Reads a file back into a new StringBuilder. FileMode.Open raises an exception if the file
    ''' does not exist.
    ''' </summary>
    Shared Function readElement(ByVal filename As String) As System.Text.StringBuilder
        Dim strEle = New System.Text.StringBuilder
        Dim sr As IO.StreamReader
        Dim fs As System.IO.FileStream

        fs = New IO.FileStream(filename, IO.FileMode.Open)
        ' Decodes the bytes with Encoding.Default, the platform's default encoding, and does not
        ' take the encoding from the file's XML declaration.
        sr = New System.IO.StreamReader(fs, Encoding.Default)
        strEle.Append(sr.ReadToEnd())
        sr.Close()
        fs.Close()
        Return strEle
    End Function

    ''' <summary>
    ''' Writes a small HTML page, replacing any existing file, that embeds a drawing in a
    ''' full-window table with a line of keyboard hints underneath.
    ''' </summary>
    Shared Sub createDefaultViewerHtml(ByVal htmlFilename As String)
        Dim hsb As New StringBuilder
        hsb.Append("<html>" & vbCrLf & "<head>" & vbCrLf & "</head>" & vbCrLf)
        hsb.Append("<body topmargin=0 leftmargin=0>" & vbCrLf)
        hsb.Append("<table width=100% height=100%>" & vbCrLf)
        hsb.Append("<tr><td>" & vbCrLf)
        ' The embed source is the fixed relative name default.svgz, so the page shows the drawing
        ' only if a file of that name sits in the same folder as the HTML.
        hsb.Append("<embed width=100% height=97% src=default.svgz align=left>" & vbCrLf)
        hsb.Append("</td>" & vbCrLf)
        hsb.Append("<tr><td valign=center height=3 width=100% >" & vbCrLf)

        hsb.Append("<font size=1 face=Verdana>" & vbCrLf)
        hsb.Append("Hold Down <strong>ALT</strong> while draging the Object to navigate Family Tree.<br>" & vbCrLf)
        hsb.Append("Hold Down <strong>CTRL</strong> then left click to enlarge Object<br>" & vbCrLf)
        hsb.Append("Hold Down <strong>CTRL + SHIFT</strong> then left click to resize Object<br>" & vbCrLf)
        hsb.Append("</font>" & vbCrLf)

        hsb.Append("</td>" & vbCrLf)
        hsb.Append("</tr>" & vbCrLf & "</table>" & vbCrLf)
        hsb.Append("</body></html>" & vbCrLf)
        ' wrtie htmlFilename 
        Dim sw As IO.StreamWriter
        ' File.CreateText creates the file or overwrites it, and writes the page as UTF-8.
        sw = IO.File.CreateText(htmlFilename)
        sw.Write(hsb.ToString)
        sw.Close()
    End Sub

End Class
End Namespace
