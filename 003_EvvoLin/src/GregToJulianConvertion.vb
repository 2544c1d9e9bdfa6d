''' <summary>
''' Converts between Gregorian date strings and Julian Day numbers. convertGregorianToJulian parses
''' the text and counts whole days from the Gregorian epoch, using leap_Gregorian for leap
''' corrections. It then adds the time of day as a fraction. convertJulianToGregorian splits the day
''' count into 400-year, 100-year, 4-year and 1-year blocks to find the year. It then calls
''' convertGregorianToJulian for 1 January, 1 March and the first of the month to get the month and
''' day. Both return text, and on an exception they log through ErrorLog.Log and return Nothing.
''' </summary>
Public Class GregToJulianConvertion
    Public Shared Function convertGregorianToJulian(ByVal newdate As String) As String
        Try

            Dim A, B, c, D, e As Double
            Dim f As Double
            Dim g As Date
            g = DateTime.Parse(newdate)




            Const greg_jul_diff As Double = 1721425.5
            Dim year As Integer = g.Year
            Dim month As Integer = g.Month
            Dim day As Integer = g.Day
            Dim hour As Integer = g.Hour
            Dim minute As Integer = g.Minute
            Dim second As Integer = g.Second

            ' The summed terms count days from the epoch, so 2000-01-01 00:00 gives 1721424.5 +
            ' 729635 + 499 - 19 + 4 + 1 = 2451544.5.
            A = greg_jul_diff - 1

            B = 365 * (year - 1)

            c = Math.Floor((year - 1) / 4)
            D = -(Math.Floor((year - 1) / 100))

            e = Math.Floor((year - 1) / 400)

            ' Day of the year: the month-length approximation less 1 in a leap year or 2 otherwise
            ' after February, which corrects for February's real length.
            f = Math.Floor((367 * month - 362) / 12 + _
                                    IIf((month <= 2), 0, _
                                    IIf(leap_Gregorian(year), _
                                    -1, -2)) + day)

            Dim fracDayOffset As Double
            Dim JulianDay As Double = A + B + c + D + e + f

            ' Seconds since midnight, rounded to a whole second, as a fraction of 86400.
            fracDayOffset = Math.Floor((second + (60 * _
                                           (minute + 60 * hour))) + _
                                           0.5) / 86400

            JulianDay += fracDayOffset

            Return CType(JulianDay, String)

        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try
    End Function

    Public Shared Function leap_Gregorian(ByVal year As Integer) As Boolean
        Return ((year Mod 4) = 0) And _
        (Not (((year Mod 100) = 0) And _
        (Not ((year Mod 400) = 0))))
    End Function


    Public Shared Function convertJulianToGregorian(ByVal juliandate As Double) As String

        Try

            Const greg_jul_diff As Double = 1721425.5

            ' Snaps to the preceding midnight, which Julian Days place at .5.
            Dim juldate As Double = Math.Floor(juliandate - 0.5) + 0.5
            Dim date_diff As Double = juldate - greg_jul_diff
            Dim day_quadricent As Double = Math.Floor(date_diff / 146097)
            Dim temp As Double = date_diff Mod 146097
            Dim day_cent As Double = Math.Floor(temp / 36524)
            temp = temp Mod 36524
            Dim day_quad As Double = Math.Floor(temp / 1461)

            temp = temp Mod 1461
            Dim Dyear As Double = Math.Floor(temp / 365)

            Dim year As Double = (day_quadricent * 400) + _
                                 (day_cent * 100) _
                                 + (day_quad * 4) + Dyear

            ' On the last day of a 400-year or 4-year block the count is 4, and the year is not
            ' advanced.
            If (day_cent <> 4) And (Dyear <> 4) Then
                year = year + 1
            End If

            If year < 1 OrElse year.ToString.Length >= 5 Then

                Return "Invalid"

            End If


            ' Each DateTime passed here is turned into a string for the String parameter and
            ' parsed back.
            Dim yearday As Double = juldate - _
                         CType(convertGregorianToJulian( _
                            New DateTime(CType(year, Int32), 1, 1)), _
                             Double)

            Dim leapadj As Double = IIf((juldate < _
                    CType(convertGregorianToJulian( _
                        New DateTime(CType(year, Int32), 3, 1)), _
                        Double)), 0, IIf(leap_Gregorian(CType(year, Int32)), 1, 2))

            ' Example: 1 February gives yearday 31 and leapadj 0, so floor(745 / 367) = 2.
            Dim month As Double = Math.Floor((((yearday + _
                                leapadj) * 12) + 373) / 367)

            Dim day As Double = (juldate - CType _
                               (convertGregorianToJulian(New _
                                DateTime(CType(year, Int32), CType(month, Int32), 1)), _
                                Double) + 1)


            Dim frac As Double = (juliandate - Convert.ToInt32(juliandate)) + 0.5
            ' The 0.5 rounds to the nearest second, so JD 2451545.0 gives 43200.5 seconds, which
            ' is 12:00:00.
            Dim secs As Double = (juliandate + 0.5 - Math.Floor(juliandate + 0.5)) * 86400 + 0.5
            Dim hr As Integer = CType(Math.Floor(secs / 3600), Integer)
            Dim min As Integer = CType(Math.Floor((secs / 60) Mod 60), Integer)
            'Multiply fractional part of seconds to
            'account for 0.5 added to juliandate.
            Dim sec As Integer = CType(Math.Floor(secs Mod 60), Integer)

            Return CType(New DateTime(CType(year, Int32), CType(month, Int32), CType(day, Int32), hr, min, sec), String)


        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try

    End Function
End Class
