' Converts dates between display text, stored text, years and ages. Dateformat renders a Date with
' a format string or the Julian conversion. DateformatReverse and parsedate go the other way: they
' turn the input's separators into the current culture's separator and try the exact patterns that
' DateFormatExactParse builds for the chosen format. Approximate dates with BEF, AFT, ABT or
' BET...AND prefixes are checked by isApproxDateValid. getEventDate reduces them to 1 January of
' their year for GetAge and GetAge2, and getYear strips them down to a year. Parsed dates come
' back in the "dd MMM yyyy" pattern.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Class DateFormater


    ''' <summary>
    ''' Format a date for display
    ''' </summary>
    Public Shared Function Dateformat(ByVal strDateFormat As String, ByVal dDate As Date) As String
        ' "Julian" is a sentinel that routes to GregToJulianConvertion; any other value goes
        ' straight to Date.ToString as a standard or custom format string.
        If strDateFormat = "Julian" Then
            Return GregToJulianConvertion.convertGregorianToJulian(dDate)
        Else
            Return dDate.ToString(strDateFormat)
        End If

    End Function


    ''' <summary>
    ''' Helper function for DateFormatreverse
    ''' </summary>
    Private Shared Function DateFormatExactParse(ByVal Dateformat, ByVal dsep) As String()
        ' The key turns "-" and "/" into ".", so "dd/MM/yyyy", "dd-MM-yyyy" and "dd.MM.yyyy" share
        ' one case. The patterns returned are rebuilt with dsep, the separator the caller has
        ' already put into the input. Each list accepts one- or two-digit days and months and
        ' shorter year widths. For example, with dsep "/" the input "5/3/1901" matches "d/M/yyyy".
        ' Case Else returns the format unchanged as its only pattern, so an unlisted format must
        ' match exactly.
        Select Case Dateformat.Replace("-", ".").Replace("/", ".")
            Case "dd MMM yyyy"
                ' This list has no separators, and the "MMMM" entries also accept full month
                ' names, read in the culture the callers pass to ParseExact.
                Return New String(7) {"dd MMM yyyy", "dd MMM yyy", "dd MMM yy", "dd MMMM y", "d MMM yyyy", "d MMM yyy", "d MMM yy", "d MMMM y"}
            Case "dd.MM.yyyy"
                Return New String(15) {"dd" & dsep & "MM" & dsep & "yyyy", "dd" & dsep & "MM" & dsep & "yyy", "dd" & dsep & "MM" & dsep & "yy", "dd" & dsep & "MM" & dsep & "y", _
                                       "dd" & dsep & "M" & dsep & "yyyy", "dd" & dsep & "M" & dsep & "yyy", "dd" & dsep & "M" & dsep & "yy", "dd" & dsep & "M" & dsep & "y", _
                                       "d" & dsep & "MM" & dsep & "yyyy", "d" & dsep & "MM" & dsep & "yyy", "d" & dsep & "MM" & dsep & "yy", "d" & dsep & "MM" & dsep & "y", _
                                       "d" & dsep & "M" & dsep & "yyyy", "d" & dsep & "M" & dsep & "yyy", "d" & dsep & "M" & dsep & "yy", "d" & dsep & "M" & dsep & "y"}
            Case "MM.dd.yyyy"
                Return New String(15) {"MM" & dsep & "dd" & dsep & "yyyy", "MM" & dsep & "dd" & dsep & "yyy", "MM" & dsep & "dd" & dsep & "yy", "MM" & dsep & "dd" & dsep & "y", _
                                       "MM" & dsep & "d" & dsep & "yyyy", "MM" & dsep & "d" & dsep & "yyy", "MM" & dsep & "d" & dsep & "yy", "MM" & dsep & "d" & dsep & "y", _
                                       "M" & dsep & "dd" & dsep & "yyyy", "M" & dsep & "dd" & dsep & "yyy", "M" & dsep & "dd" & dsep & "yy", "M" & dsep & "dd" & dsep & "y", _
                                       "M" & dsep & "d" & dsep & "yyyy", "M" & dsep & "d" & dsep & "yyy", "M" & dsep & "d" & dsep & "yy", "M" & dsep & "d" & dsep & "y"}
            Case "yyyy.MM.dd"
                Return New String(15) {"yyyy" & dsep & "MM" & dsep & "dd", "yyy" & dsep & "MM" & dsep & "dd", "yy" & dsep & "MM" & dsep & "dd", "y" & dsep & "MM" & dsep & "dd", _
                                       "yyyy" & dsep & "M" & dsep & "dd", "yyy" & dsep & "M" & dsep & "dd", "yy" & dsep & "M" & dsep & "dd", _
                                       "y" & dsep & "M" & dsep & "dd", "yyyy" & dsep & "MM" & dsep & "d", "yyy" & dsep & "MM" & dsep & "d", "yy" & dsep & "MM" & dsep & "d", _
                                       "y" & dsep & "MM" & dsep & "d", "yyyy" & dsep & "M" & dsep & "d", "yyy" & dsep & "M" & dsep & "d", "yy" & dsep & "M" & dsep & "d", "y" & dsep & "M" & dsep & "d"}
            Case "ddMMyyyy"
                Return New String(3) {"ddMMyyyy", "ddMMyyy", "ddMMyy", "ddMMy"}
            Case "MMddyyyy"
                Return New String(3) {"MMddyyyy", "MMddyyy", "MMddyy", "MMddy"}
            Case "yyyyMMdd"
                Return New String(2) {"yyyyMMdd", "yyyMMdd", "yyMMdd"}
            Case Else
                Return New String(0) {Dateformat}
        End Select
    End Function

    ''' <summary>
    ''' Format a date for database storage (always uppercase).
    ''' </summary>
    ''' <param name="dateformat">Return date format from AppSettings</param>
    ''' <param name="dDate">Converts a date based on the input date format</param>
    Public Shared Function DateformatReverse(ByVal dateformat As String, ByVal dDate As String) As String
        ' iDate carries the marker "Invalid" from either failing branch to the approximate-date
        ' check below.
        Dim iDate As String = String.Empty
        Dim str As String
        ' An empty format falls back to the value appSettings.f gives for "dateformat".
        If dateformat = "" Then dateformat = appSettings.f("dateformat").ToString

        'convert Julian days:
        If dateformat = "Julian" Then
            ' A numeric Julian value that converts to a valid date is returned as the converter
            ' produced it, without the "dd MMM yyyy" reformatting or upper-casing used below.
            If IsNumeric(dDate) Then
                iDate = GregToJulianConvertion.convertJulianToGregorian(dDate)
                If IsDate(iDate) = False Then
                    iDate = "Invalid"
                Else
                    Return iDate
                End If
            Else
                iDate = "Invalid"
            End If
        Else 'not Julian:
            ' Every "-", "/" and "." in the input becomes the culture's separator, matching the
            ' patterns DateFormatExactParse builds with that same separator. For example, with
            ' separator "/" and format "dd.MM.yyyy", the input "5-3-1901" becomes "5/3/1901",
            ' matches "d/M/yyyy", and in an English culture returns "05 MAR 1901".
            Dim sep As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
            Dim tmpDate As Date
            Dim tmpDate0 As String = dDate.Replace("-", sep).Replace("/", sep).Replace(".", sep)

            Try
                tmpDate = Date.ParseExact(tmpDate0, DateFormatExactParse(dateformat, sep), CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces)
                str = tmpDate.ToString("dd MMM yyyy").ToUpper
                Return str

            Catch ex As Exception
                ' Any ParseExact failure, including input that matches none of the patterns, lands
                ' here so that the approximate-date path still gets a chance.
                iDate = "Invalid"
            End Try
        End If

        ' The text is upper-cased before the replacements. VB Replace is case-sensitive by
        ' default, so each value language.d gives for Globals.lang is only found in its upper-case
        ' form. It is then swapped for the value given for "english".
        If iDate = "Invalid" AndAlso isApproxDateValid(dDate) Then
            dDate = dDate.ToUpper
            dDate = Replace(dDate.Trim, language.d(Globals.lang, langType.app, "BEF", False), language.d("english", langType.app, "BEF", True))
            dDate = Replace(dDate.Trim, language.d(Globals.lang, langType.app, "AFT", False), language.d("english", langType.app, "AFT", True))
            dDate = Replace(dDate.Trim, language.d(Globals.lang, langType.app, "ABT", False), language.d("english", langType.app, "ABT", True))
            dDate = Replace(dDate.Trim, language.d(Globals.lang, langType.app, "BET", False), language.d("english", langType.app, "BET", True))
            dDate = Replace(dDate.Trim, language.d(Globals.lang, langType.app, "AND", False), language.d("english", langType.app, "AND", True))
            Return dDate.ToUpper
        End If

        ' Input that is neither an exact date nor a valid approximate date yields "INVALID".
        Return iDate.ToUpper
    End Function
    ''' <summary>
    ''' Test date conversion does not fire error
    ''' </summary>
    Public Shared Function dfIsDate(ByVal ddate As String, Optional ByVal dformat As String = "") As Boolean
        ' With no format given, input holding any of the letters j, f, m, a, s, o, n or d is
        ' treated as having a month name and tried against "dd MMM yyyy". Other input is tried
        ' against the configured format. For example, "12 mar 1900" contains "m" and "a". Only
        ' parsedate's "Invalid Format" marker counts as failure.
        If dformat = "" Then
            If ddate.ToLower.IndexOfAny("jfmasond".ToCharArray) > -1 Then
                If DateFormater.parsedate("dd MMM yyyy", ddate) = "Invalid Format" Then
                    Return False
                End If
            Else
                If DateFormater.parsedate(appSettings.f("dateformat").ToString, ddate) = "Invalid Format" Then
                    Return False
                End If
            End If
        Else
            If DateFormater.parsedate(dformat, ddate) = "Invalid Format" Then
                Return False
            End If
        End If

        Return True
    End Function
    Public Shared Function dfIsDateOrAprox(ByVal ddate As String, Optional ByVal dformat As String = "") As Boolean
        ' OrElse skips the approximate check when the exact parse already succeeds.
        If dfIsDate(ddate, dformat) OrElse isApproxDateValid(ddate) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Calculate Age
    ''' </summary>
    Public Shared Function GetAge(ByVal sBirth, ByVal sDeath) As String
        ' The parameters are untyped, so the comparisons with "" and the Date assignments are
        ' late-bound. Each Return 0 in this String function yields "0".
        Try
            Dim iAge As Integer = 0
            Dim dBirth As Date
            Dim dDeath As Date
            Dim nDeath As Integer

            If IsDBNull(sBirth) OrElse sBirth = "" Then Return 0

            ' A missing death date measures the age up to today.
            If IsDBNull(sDeath) OrElse sDeath = "" Then
                dDeath = Date.Now
            End If

            If IsDate(sBirth) Then
                dBirth = sBirth
                If IsDate(sDeath) Then
                    dDeath = sDeath
                ElseIf Not (IsDBNull(sDeath) OrElse sDeath = "") Then
                    'look for year eg ABT 1900 etc
                    If Not IsDate(DateFormater.getEventDate(sDeath)) Then Return 0
                    ' An approximate death date such as "ABT 1950" is taken as 1 January of that
                    ' year.
                    dDeath = DateFormater.getEventDate(sDeath)
                End If
                ' Whole years from the year difference, less one when the birthday is not yet reached.
                iAge = DateDiff(DateInterval.Year, dBirth, dDeath)
                ' For example, birth 15 Jun 1900 and death 1 Mar 1950 give a year difference of
                ' 50. 15 Jun 1950 falls after the death, so the age is 49.
                If dBirth.AddYears(iAge) > dDeath Then iAge -= 1
                Return CStr(iAge)
            End If

            'Integer, etc
            If IsNumeric(sBirth) Then
                ' A bare numeric birth year needs a death value. The death year comes from a
                ' numeric value, or from the year of a full date. For example, birth 1850 and
                ' death "12 Mar 1910" give 60.
                If IsDBNull(sDeath) OrElse sDeath = "" Then Return 0
                If IsNumeric(sDeath) Then nDeath = CInt(sDeath)
                If IsDate(sDeath) Then nDeath = Year(sDeath)

                iAge = nDeath - sBirth

                ' A span of 150 years or more is reported as "0".
                If iAge >= 150 Then Return 0
                Return CStr(iAge)
            End If

            'othertype of date
            If iAge < 0 Then Return 0

            ' Birth values that are neither dates nor numbers reach here with iAge still 0.
            Return CStr(iAge)

        Catch ex As Exception
            ' After logging, execution falls off the end, so the function returns Nothing.
            ErrorLog.Log(ex)

        End Try
    End Function

    ''' <summary>
    ''' Calculate Age using date strings. Return 0 if date invalid
    ''' Use this for date strings.
    ''' </summary>
    Public Shared Function GetAge2(ByVal sBirth, ByVal sDeath) As String
        Try
            Dim iAge As Integer = 0
            If IsDBNull(sBirth) OrElse sBirth = "" Then Return 0

            If IsDBNull(sDeath) OrElse sDeath = "" Then
                ' Assigning Date.Now makes sDeath a Date, so the IsDate check below passes for it.
                sDeath = Date.Now
            End If

            ' Approximate dates such as "ABT 1905" become 01/01/1905 before the age is
            ' taken.
            If Not IsDate(sBirth) Then
                sBirth = DateFormater.getEventDate(sBirth)             'look for year eg ABT 1900 etc
                'invalid birth 
                If Not IsDate(sBirth) Then Return 0
            End If
            ' The death value gets the same approximate-date reduction as the birth value, and
            ' unreadable text yields "0".
            If Not IsDate(sDeath) Then
                sDeath = DateFormater.getEventDate(sDeath)       'look for year eg ABT 1900 etc
                'invalid death
                If Not IsDate(sDeath) Then Return 0
            End If

            iAge = DateDiff(DateInterval.Year, Convert.ToDateTime(sBirth), Convert.ToDateTime(sDeath))
            ' For example, birth "ABT 1905" becomes 01/01/1905 and death "10 Feb 1960" gives 55. 1
            ' Jan 1960 is not after the death, so nothing is subtracted.
            If Convert.ToDateTime(sBirth).AddYears(iAge) > Convert.ToDateTime(sDeath) Then iAge -= 1
            Return CStr(iAge)

        Catch ex As Exception
            ' An exception is logged and the function returns Nothing.
            ErrorLog.Log(ex)
        End Try

    End Function

    ''' <summary>
    ''' (through to system date format)
    ''' Convert system date to formatted date.
    ''' </summary>
    ''' <param name="ddate">system date</param>
    Public Shared Function getCurrentSystemDate(ByRef ddate) As String
        Dim sDate As String
        ' A DBNull input is returned as DBNull's text form, upper-cased.
        If IsDBNull(ddate) Then
            Return ddate.ToString.ToUpper
        End If

        ' sDate starts as the input, so blank text, or text that fails below, is returned
        ' upper-cased as given.
        sDate = ddate
        Try
            If ddate.Trim <> "" Then
                If IsDate(ddate) Then
                    ' Real dates are rendered with the format appSettings.f gives for
                    ' "dateformat", which may be "Julian".
                    sDate = DateFormater.Dateformat(appSettings.f("dateformat"), ddate)
                Else 'approx date
                    ' Replace is case-sensitive, so only upper-case prefixes in the stored text
                    ' are swapped for the values language.d gives for the current language.
                    sDate = Replace(ddate, "BEF", language.d(Globals.lang, langType.app, "bef", False))
                    sDate = Replace(sDate, "AFT", language.d(Globals.lang, langType.app, "aft", False))
                    sDate = Replace(sDate, "ABT", language.d(Globals.lang, langType.app, "abt", False))
                    sDate = Replace(sDate, "BET", language.d(Globals.lang, langType.app, "bet", False))
                End If
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        ' Upper-casing covers the localized prefixes as well.
        Return sDate.ToUpper
    End Function

    ''' <summary>
    ''' Return event date - look for year eg ABT 1900 etc
    ''' 
    ''' Examples:
    '''             ABT 1905        >>>     01/01/1905
    '''             1905            >>>     01/01/1905
    '''             AFT 1905        >>>     01/01/1905
    ''' </summary>
    ''' <param name="EventDate">event date used for age calculation</param>
    ''' <returns>01/01/YYYY</returns>
    Public Shared Function getEventDate(ByVal EventDate As String) As String
        ' d stays empty when no bare four-digit year is found. Callers then fail IsDate and report
        ' an age of "0".
        Dim d As String = String.Empty

        Try
            ' The current language's ABT and AFT values are joined with "|" and used as a
            ' regular-expression alternation.
            Dim rpExpr As String = language.d(Globals.lang, langType.app, "ABT", False) & "|" & language.d(Globals.lang, langType.app, "AFT", False) 'convert approximate dates

            ' Full dates pass through unchanged.
            If IsDate(EventDate) Then
                d = EventDate
            Else
                ' Only the first match of the pattern is used, and Len = 4 keeps only a bare
                ' four-digit year. A letters-then-digits match is longer, so it is rejected. For
                ' example, "ABT 1905" matches "1905" and gives "01/01/1905". Because day and month
                ' are both 01, that text reads the same in day-first and month-first cultures.
                If System.Text.RegularExpressions.Regex.IsMatch(EventDate, rpExpr) Then
                    If System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value >= 1 And Len(System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value) = 4 Then
                        d = "01/01/" & System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value
                    End If
                Else 'look for abt and aft
                    ' This second check uses the English ABT and AFT. Text matching neither, such
                    ' as "BEF 1905" or a bare "1905", still reaches the ElseIf below, which
                    ' applies the same four-digit rule.
                    If System.Text.RegularExpressions.Regex.IsMatch(EventDate, "ABT|AFT") Then
                        If System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value >= 1 And Len(System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value) = 4 Then
                            d = "01/01/" & System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value
                        End If
                    ElseIf System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value >= 1 And Len(System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value) = 4 Then
                        d = "01/01/" & System.Text.RegularExpressions.Regex.Match(EventDate, "\b[a-z]+[0-9]{4}|[0-9]{4}\b").Value
                    End If
                End If
            End If

            Return d

        Catch ex As Exception
            ' On an exception, 0 is returned and converted to "0" by the String return type.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Used for reports. eg "JAN 2009"
    ''' </summary>
    Public Shared Function getMonthName(ByVal ddate As DateTime) As String
        ' Fixed English upper-case abbreviations are used whatever the culture. Month returns 1 to
        ' 12, so a case always matches.
        Select Case Month(ddate)
            Case 1 : Return "JAN"
            Case 2 : Return "FEB"
            Case 3 : Return "MAR"
            Case 4 : Return "APR"
            Case 5 : Return "MAY"
            Case 6 : Return "JUN"
            Case 7 : Return "JUL"
            Case 8 : Return "AUG"
            Case 9 : Return "SEP"
            Case 10 : Return "OCT"
            Case 11 : Return "NOV"
            Case 12 : Return "DEC"
        End Select
    End Function

    ''' <summary>
    ''' Extract year prior to storing in db.
    ''' For filtering purposes.
    ''' </summary>
    ''' <param name="ddate">date string</param>
    ''' <returns>Update edbirthy or edmarriagey or edburiedy</returns>
    Public Shared Function getYear(ByVal ddate As String) As Integer
        If IsDBNull(ddate) Then Return 0

        ' Blank text gives 0. So does any text that none of the checks below accept, because the
        ' Integer function then returns its default.
        If ddate.Trim = "" Then Return 0

        'remove prefix:
        ddate = Replace(ddate.Trim, "BEF", "")
        ' Each Replace removes every occurrence, case-sensitively. For example, "BET 1900 AND
        ' 1910" becomes "1900 AND 1910", which is neither a date nor a number, so the
        ' last-four-characters rule returns 1910.
        ddate = Replace(ddate.Trim, "AFT", "")
        ddate = Replace(ddate.Trim, "ABT", "")
        ddate = Replace(ddate.Trim, "BET", "")

        'full date
        If IsDate(ddate.Trim) Then
            ' A full date gives its year as read in the current culture.
            Return Year(CDate(ddate.Trim))
        End If

        'numeric
        If IsNumeric(ddate.Trim) Then
            Return CInt(ddate.Trim)
        End If

        'last four positions
        If IsNumeric(Right(ddate.Trim, 4).ToString) Then
            Return CInt(Right(ddate.Trim, 4))
        End If

    End Function

    ''' <summary>
    ''' Overview
    '''     Used for quality control of approximate date entry only.
    '''     Approximate dates are entered in text format. 
    ''' </summary>
    Public Shared Function isApproxDateValid(ByVal ddate As String) As Boolean
        Dim s1 As String
        Dim s2 As String
        ddate = ddate.ToUpper
        ' Mid from position 5 skips a three-letter prefix and its space. For example, "ABT 1905"
        ' gives "1905".
        s1 = Mid(ddate, 5)          'for most lookups

        'single approx date
        If Regex.IsMatch(ddate, main.stABT, RegexOptions.IgnoreCase) Or Regex.IsMatch(ddate, main.stAFT, RegexOptions.IgnoreCase) Or _
            Regex.IsMatch(ddate, main.stBEF, RegexOptions.IgnoreCase) Then
            ' After a prefix matches one of the main patterns, ignoring case, the remainder is
            ' valid if it is a full date or exactly three or four digits. For example, "AFT 850"
            ' passes through the three-digit rule.
            Try
                If IsDate(s1) Then Return True
                If Len(s1) = 4 And s1 Like "####" And Val(Right(ddate, 4)) >= 0 Then Return True 'full YYYY
                If Len(s1) = 3 And s1 Like "###" And Val(Right(ddate, 3)) >= 0 Then Return True 'full YYY
                Return False

            Catch ex As Exception
                Return False
            End Try
        End If

        'two approx dates
        If Regex.IsMatch(ddate, main.stBET, RegexOptions.IgnoreCase) Then
            Try
                ' s1 is the text from position 4 up to the start of main.stAND, and s2 is the text
                ' from three characters past its start. With "AND" as that separator, "BET 1900
                ' AND 1910" gives s1 "1900" and s2 "1910".
                s1 = Mid(ddate.ToUpper, 4, InStr(ddate, main.stAND) - 4).Trim     'for most lookups
                s2 = Mid(ddate.ToUpper, InStr(ddate, main.stAND) + 3).Trim        'for most lookups
                ' Two full dates are valid only when the first does not come after the second.
                If IsDate(s1) And IsDate(s2) Then       'full dates only need to check first lot
                    If CDate(s1) > CDate(s2) Then
                        Return False
                    End If
                    Return True
                End If

                ' Two year-like values of at least three characters and value 100 or more are
                ' compared as 1 January of each year. For example, "BET 1910 AND 1900" is
                ' rejected.
                If Len(s1) >= 3 And Val(s1) >= 100 And (Len(s2) >= 3 And Val(s2) >= 100) Then 'full YYYY
                    If CDate("01 Jan " & s1) > CDate("01 Jan " & s2) Then
                        Return False
                    End If
                    Return True
                End If

                ' A year can be mixed with a full date in either order, with the year taken as 1
                ' January.
                If Len(s1) >= 3 And Val(s1) >= 100 And IsDate(s2) Then 'full YYYY
                    If CDate("01 Jan " & s1) > CDate(s2) Then
                        Return False
                    End If
                    Return True
                End If

                If IsDate(s1) And (Len(s2) >= 3 And Val(s2) >= 100) Then 'full YYYY
                    If CDate(s1) > CDate("01 Jan " & s2) Then
                        Return False
                    End If
                    Return True
                End If

                Return False

            Catch ex As Exception
                ' A missing separator makes InStr return 0, which gives Mid a negative length and
                ' throws. That exception, and any CDate failure, lands here as False.
                Return False
            End Try
        End If

        'prehistoric or numerical date
        Dim i As Integer
        If Integer.TryParse(ddate, i) Then
            ' A bare integer from 1 to the current year counts as a date. Text that is not an
            ' integer and has no prefix falls off the end and returns False.
            If i > 0 And i <= Now.Year Then Return True
            Return False
        End If

    End Function

    ''' <summary>
    ''' Format date to be stored (db or PAF)
    ''' </summary>
    ''' <param name="dateformat">db date format</param>
    ''' <param name="ddate">date to convert</param>
    Public Shared Function parsedate(ByVal dateformat As String, ByVal ddate As String) As String
        'convert Julian days:
        If dateformat = "Julian" Then
            If IsNumeric(ddate) Then
                ddate = GregToJulianConvertion.convertJulianToGregorian(ddate)
                If IsDate(ddate) = False Then
                    Return "Invalid Format"
                Else
                    Return ddate
                End If
            Else
                ' Non-numeric input under "Julian" falls back to the configured format and is
                ' parsed as an ordinary date below.
                dateformat = appSettings.f("dateformat").ToString
            End If
        End If

        'not Julian:
        Dim sep As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
        Dim tmpDate As Date
        ' The separators are normalised the same way as in DateformatReverse, so the input lines
        ' up with the patterns DateFormatExactParse builds.
        ddate = ddate.Replace("-", sep).Replace("/", sep).Replace(".", sep)
        Try
            tmpDate = Date.ParseExact(ddate, DateFormatExactParse(dateformat, sep), CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces)

        Catch ex As Exception
            ErrorLog.Log(ex)
            ' "Invalid Format" is the marker that dfIsDate tests for.
            Return "Invalid Format"
        End Try
        ' Unlike DateformatReverse, the result is not upper-cased. For example, it gives "05 Mar
        ' 1901" in an English culture.
        Return tmpDate.ToString("dd MMM yyyy")

    End Function

End Class
