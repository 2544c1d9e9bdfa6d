''' <summary>
''' Converts GEDCOM text between the ANSEL character set (ANSI/NISO Z39.47) and the program's text.
''' An ANSEL line read in the system code page holds each byte as one character of the same code
''' (the ANSEL range A1-FE reads the same in every Latin code page). ANSEL writes a combining
''' mark before the letter it belongs to, Unicode after it: ANSEL E2 "e" (acute, e) becomes "é".
''' </summary>
Public Class AnsiConverter
    ''' <summary>
    ''' The direction ToAnsi converts in: False (what the GEDCOM import sets) reads ANSEL into the
    ''' program's text; True writes the program's text as ANSEL.
    ''' </summary>
    Public ToAnselConversion As Boolean = False

    ' ANSEL code to Unicode character, and back, for the spacing letters and signs (A1-C8) and
    ' the combining marks (E0-FE).
    Private tblAnsel As Dictionary(Of Integer, Char)
    Private tblUnicode As Dictionary(Of Char, Integer)

    ''' <summary>
    ''' Builds the code tables. ToAnsi builds them itself when fill has not run.
    ''' </summary>
    Public Sub fill()
        tblAnsel = New Dictionary(Of Integer, Char)
        tblUnicode = New Dictionary(Of Char, Integer)
        ' Letters and signs.
        Add(&HA1, &H141) ' Ł
        Add(&HA2, &HD8)  ' Ø
        Add(&HA3, &H110) ' Đ
        Add(&HA4, &HDE)  ' Þ
        Add(&HA5, &HC6)  ' Æ
        Add(&HA6, &H152) ' Œ
        Add(&HA7, &H2B9) ' soft sign
        Add(&HA8, &HB7)  ' middle dot
        Add(&HA9, &H266D) ' music flat
        Add(&HAA, &HAE)  ' ®
        Add(&HAB, &HB1)  ' ±
        Add(&HAC, &H1A0) ' Ơ
        Add(&HAD, &H1AF) ' Ư
        Add(&HAE, &H2BC) ' alif
        Add(&HB0, &H2BB) ' ayn
        Add(&HB1, &H142) ' ł
        Add(&HB2, &HF8)  ' ø
        Add(&HB3, &H111) ' đ
        Add(&HB4, &HFE)  ' þ
        Add(&HB5, &HE6)  ' æ
        Add(&HB6, &H153) ' œ
        Add(&HB7, &H2BA) ' hard sign
        Add(&HB8, &H131) ' dotless i
        Add(&HB9, &HA3)  ' £
        Add(&HBA, &HF0)  ' ð
        Add(&HBC, &H1A1) ' ơ
        Add(&HBD, &H1B0) ' ư
        Add(&HC0, &HB0)  ' °
        Add(&HC1, &H2113) ' script l
        Add(&HC2, &H2117) ' sound recording copyright
        Add(&HC3, &HA9)  ' ©
        Add(&HC4, &H266F) ' music sharp
        Add(&HC5, &HBF)  ' ¿
        Add(&HC6, &HA1)  ' ¡
        Add(&HC7, &HDF)  ' ß
        Add(&HC8, &H20AC) ' €
        ' Combining marks.
        Add(&HE0, &H309) ' hook above
        Add(&HE1, &H300) ' grave
        Add(&HE2, &H301) ' acute
        Add(&HE3, &H302) ' circumflex
        Add(&HE4, &H303) ' tilde
        Add(&HE5, &H304) ' macron
        Add(&HE6, &H306) ' breve
        Add(&HE7, &H307) ' dot above
        Add(&HE8, &H308) ' diaeresis (umlaut)
        Add(&HE9, &H30C) ' caron (hacek)
        Add(&HEA, &H30A) ' ring above
        Add(&HEB, &HFE20) ' ligature, first half
        Add(&HEC, &HFE21) ' ligature, second half
        Add(&HED, &H315) ' comma above right
        Add(&HEE, &H30B) ' double acute
        Add(&HEF, &H310) ' candrabindu
        Add(&HF0, &H327) ' cedilla
        Add(&HF1, &H328) ' ogonek
        Add(&HF2, &H323) ' dot below
        Add(&HF3, &H324) ' diaeresis below
        Add(&HF4, &H325) ' ring below
        Add(&HF5, &H333) ' double underscore
        Add(&HF6, &H332) ' underscore
        Add(&HF7, &H326) ' comma below
        Add(&HF8, &H31C) ' left half ring below
        Add(&HF9, &H32E) ' breve below
        Add(&HFA, &HFE22) ' double tilde, first half
        Add(&HFB, &HFE23) ' double tilde, second half
        Add(&HFE, &H313) ' comma above
    End Sub

    Private Sub Add(ByVal iAnsel As Integer, ByVal iUnicode As Integer)
        tblAnsel(iAnsel) = ChrW(iUnicode)
        tblUnicode(ChrW(iUnicode)) = iAnsel
    End Sub

    ' The lines this converter has given back. The import passes a converted line on to the
    ' routine that handles its tag, and each routine converts the line it is given once more.
    Private tblConverted As New System.Runtime.CompilerServices.ConditionalWeakTable(Of String, Object)

    ''' <summary>
    ''' Converts one line in the direction ToAnselConversion names. Nothing (the end of the file)
    ''' comes back as Nothing, and a line this converter gave back comes back as it is.
    ''' </summary>
    Public Function ToAnsi(ByVal stText As String) As String
        If stText Is Nothing Then Return Nothing
        Dim o As Object = Nothing
        If tblConverted.TryGetValue(stText, o) Then Return stText
        If tblAnsel Is Nothing Then fill()
        If ToAnselConversion Then
            ToAnsi = UnicodeToAnsel(stText)
        Else
            ToAnsi = AnselToUnicode(stText)
        End If
        If Not tblConverted.TryGetValue(ToAnsi, o) Then tblConverted.Add(ToAnsi, Nothing)
    End Function

    ''' <summary>
    ''' Marks waiting for their letter are written after it, in the order they came, and the result
    ''' is composed, so "e" with an acute becomes the single letter "é". A code with no meaning in
    ''' ANSEL is kept as it is.
    ''' </summary>
    Private Function AnselToUnicode(ByVal stText As String) As String
        Dim sb As New System.Text.StringBuilder(stText.Length)
        Dim marks As New System.Text.StringBuilder
        For Each c As Char In stText
            Dim u As Char
            If tblAnsel.TryGetValue(AscW(c), u) Then
                If AscW(c) >= &HE0 Then
                    marks.Append(u)
                    Continue For
                End If
                c = u
            End If
            sb.Append(c)
            sb.Append(marks.ToString)
            marks.Length = 0
        Next
        ' Marks at the end of the line have no letter; they are kept as they are.
        sb.Append(marks.ToString)
        Return sb.ToString.Normalize(System.Text.NormalizationForm.FormC)
    End Function

    ''' <summary>
    ''' Letters are split into base letter and marks, and each mark is written before its letter.
    ''' A character ANSEL lacks is kept as it is.
    ''' </summary>
    Private Function UnicodeToAnsel(ByVal stText As String) As String
        Dim sb As New System.Text.StringBuilder(stText.Length)
        Dim marks As New System.Text.StringBuilder
        Dim stBase As String = String.Empty
        For Each c As Char In stText.Normalize(System.Text.NormalizationForm.FormD)
            Dim iAnsel As Integer
            Dim isMark As Boolean = Globalization.CharUnicodeInfo.GetUnicodeCategory(c) = Globalization.UnicodeCategory.NonSpacingMark
            If isMark AndAlso stBase <> "" AndAlso tblUnicode.TryGetValue(c, iAnsel) Then
                marks.Append(ChrW(iAnsel))
                Continue For
            End If
            sb.Append(marks.ToString).Append(stBase)
            marks.Length = 0
            If isMark Then
                stBase = String.Empty
                sb.Append(c)
            ElseIf AscW(c) >= &H80 AndAlso tblUnicode.TryGetValue(c, iAnsel) Then
                stBase = ChrW(iAnsel)
            Else
                stBase = c
            End If
        Next
        sb.Append(marks.ToString).Append(stBase)
        Return sb.ToString
    End Function
End Class
