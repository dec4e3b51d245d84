' Converts dates between the Gregorian calendar and a calendar whose years start at 1331, whose
' months 1 to 6 have 31 days and 7 to 11 have 30, and whose twelfth month has 29 or 30; it also
' validates, splits, names and formats those dates and hour:minute times. Dates are yyyy/mm/dd
' strings, many members check them with IsShamsiStyle first, and on bad input many show a MsgBox
' and return an empty or zero result. Conversions go through a day count in which 1331/01/01 is 0
' and matches 1952/03/20: Shamsi2Day builds it, and Miladi2Shamsi, ShamsiIncrease, ShamsiDecrease
' and GetCurrentShamsiDate rebuild a date from a count with the same loop. ShamsiForamt stores the
' split date in module fields that GtoY and ShamsiDayOfWeekIndex read, so those two depend on it
' running first. The two IsKabiseh overloads apply different leap rules, and each caller gets one
' by its argument type.
Imports System.ComponentModel
Imports System.Globalization

Namespace SunCalendar
''' <summary>
''' The attribute names the provider that LicenseManager.Validate in the module constructor
''' consults.
''' </summary>
<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Module SunCalendar

    Enum DateType As Integer
        yyyymmdd = 0
        yymmdd = 1
        yyyymd = 2
        yymd = 3
    End Enum
    ''' <summary>
    ''' Selects the part TimeSplit returns; Minut is a second name for the value 2, and TimeSplit
    ''' has no branch for Second, so that value yields Nothing.
    ''' </summary>
    Enum ShSplitTime As Integer
        Hour = 1
        Minute = 2
        Minut = 2
        Second = 3
    End Enum

    ''' <summary>
    ''' Selects the part ShamsiSplit returns, by position in a slash-separated date.
    ''' </summary>
    Enum ShSplit As Integer
        Year = 1
        Month = 2
        Day = 3
    End Enum

    ''' <summary>
    ''' Values 1 to 12 equal the month numbers, so ShamsiForamt casts a month number straight to
    ''' this type and prints the member name with ToString.
    ''' </summary>
    Enum MonthName As Integer
        فروردين = 1
        ارديبهشت = 2
        خرداد = 3
        تير = 4
        مرداد = 5
        شهريور = 6
        مهر = 7
        آبان = 8
        آذر = 9
        دي = 10
        بهمن = 11
        اسفند = 12
    End Enum
    ''' <summary>
    ''' Numbered 1 to 7 like the results of ShamsiWeekDay_number and ShamsiDayOfWeekIndex; ToString
    ''' yields the member name, which for 4 is the Latin text Seshanbe rather than the spelling
    ''' ShamsiWeekDay returns.
    ''' </summary>
    Enum DayName As Integer
        شنبه = 1
        يکشنبه = 2
        دوشنبه = 3
        Seshanbe = 4
        چهارشنبه = 5
        پنجشنبه = 6
        جمعه = 7
    End Enum
    ''' <summary>
    ''' Chooses ShamsiForamt's output: ShortDate gives padded yyyy/mm/dd, LongDate gives day name,
    ''' day, month name and year.
    ''' </summary>
    Enum DateFormat As Integer
        ShortDate = 1
        LongDate = 2
    End Enum
    Private g_day_mo(,) As Integer
    ''' <summary>
    ''' Days in all months before a given month, indexed by month minus one; GtoY reads row 1 when
    ''' the Integer IsKabiseh calls the year leap and row 0 otherwise. The rows differ only in their
    ''' final entry, so months 1 to 12 get the same count from both.
    ''' </summary>
    Private g_d_m(,) As Integer
    ''' <summary>
    ''' Set by ShamsiForamt and read by GtoY and ShamsiDayOfWeekIndex. They stay zero until
    ''' ShamsiForamt runs, and with a zero month GtoY indexes -1 and throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private mYear As Integer
    Private mMonth As Integer
    Private mDay As Integer

    ''' <summary>
    ''' Runs once, before the module is first used. LicenseManager.Validate throws a
    ''' LicenseException when the provider grants no license, and then the tables below are never
    ''' filled.
    ''' </summary>
    Sub New()
        LicenseManager.Validate(GetType(SunCalendar))
        g_day_mo = New Integer(,) {{0, 31, 59, 90, 120, 151, 181, 212, 243, 273, 304, 334, 365}, {0, 31, 60, 91, 121, 152, 182, 213, 244, 274, 305, 335, 366}}
        g_d_m = New Integer(,) {{0, 31, 62, 93, 124, 155, 186, 216, 246, 276, 306, 336, 365}, {0, 31, 62, 93, 124, 155, 186, 216, 246, 276, 306, 336, 366}}
    End Sub

    ''' <summary>
    ''' Looser check than IsShamsiStyle: after trimming it accepts 8 to 10 characters, so one-digit
    ''' months and days pass, as in 1403/1/5. Val reads only leading digits, so an empty or
    ''' non-numeric part counts as 0 and fails the range tests.
    ''' </summary>
    Public Function IsShamsi(ByVal shdate As String) As Boolean
        Dim datesepr As String
        Dim year, month, day As String
        Dim i As Integer
        Dim tmp_char As String
        Dim j As Integer
        Dim leap As Boolean
        datesepr = "/"
        year = ""
        month = ""
        day = ""
        shdate = Trim(shdate)
        If shdate.Length >= 8 And shdate.Length <= 10 Then ' same 1301/01/02 or 1301/1/2
            For i = 1 To Len(shdate) Step 1
                tmp_char = Mid(shdate, i, 1)
                ' The year is taken at the first slash and tmp_char is cleared so the same slash
                ' does not also end the month. The month is taken at the second slash, and in that
                ' same pass datesepr becomes "+" and the day takes everything after it.
                If tmp_char = "/" And datesepr = "/" Then
                    year = Mid(shdate, 1, i - 1)
                    tmp_char = ""
                    j = i
                End If
                If Len(year) > 0 Then
                    datesepr = "_"
                End If
                If tmp_char = "/" And datesepr = "_" Then
                    month = Mid(shdate, j + 1, (i - (j + 1)))
                    tmp_char = ""
                    j = i
                End If
                If Len(month) > 0 Then
                    datesepr = "+"
                End If
                If datesepr = "+" Then
                    day = Mid(shdate, j + 1, Len(shdate) - j)
                    tmp_char = ""
                    j = i
                    Exit For
                End If
            Next
        End If

        If Val(year) >= 1331 And Val(month) >= 1 And Val(month) <= 12 Then
            If Val(month) <= 6 And Val(month) >= 1 Then
                If Val(day) >= 1 And Val(day) <= 31 Then
                    Return True
                Else
                    Return False
                End If
            ElseIf Val(month) <= 11 And Val(month) >= 6 Then
                If Val(day) >= 1 And Val(day) <= 30 Then
                    Return True
                Else
                    Return False
                End If
            ElseIf Val(month) = 12 Then
                ' The loop leaves leap true only when its last step lands on the year, that is
                ' when the year minus 1201 is a multiple of four: 1333 allows a 30th day in month
                ' 12, 1334 allows only 29.
                For i = 1201 To CInt(Val(year)) Step 4
                    If i = CDbl(year) Then
                        leap = True
                    Else
                        leap = False
                    End If
                Next
                If leap = False Then
                    If Val(day) >= 1 And Val(day) <= 29 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If Val(day) >= 1 And Val(day) <= 30 Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Reads the first four characters as the year and needs a full IsShamsiStyle date; otherwise
    ''' it shows a MsgBox and returns False. Stepping by four from 1331, the result is True only if
    ''' the last step equals the year, so 1331, 1335 and 1339 are leap and 1336 is not. Callers
    ''' passing a number get the Integer overload and its different rule.
    ''' </summary>
    Public Function IsKabiseh(shdate As String) As Boolean
        Dim year As String
        Dim i, txt As Long
        year = Mid(shdate, 1, 4)
        If IsShamsiStyle(shdate) Then
            txt = CLng(Val(year))
            For i = 1331 To (txt) Step 4
                If i = CDbl(year) Then
                    IsKabiseh = True
                Else
                    IsKabiseh = False
                End If
                If i > CDbl(year) Then Exit For
            Next
        Else
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If
    End Function

    ''' <summary>
    ''' Keeps the yyyy/mm/ prefix, appends 01 and maps the weekday number 1 to 7 to a DayName member
    ''' name. Invalid input makes ShamsiWeekDay_number show a message and return 0, which lands in
    ''' Case Else and gives an empty string.
    ''' </summary>
    Public Function FirstDayNameOfMonth(ByVal SunDate As String) As String
        Dim ShDate As String
        Dim DNum As Integer
        ShDate = Mid(SunDate, 1, 8) & "01"
        DNum = ShamsiWeekDay_number(ShDate)
        Dim DayNameObj As SunCalendar.DayName
        Select Case DNum
            Case 5
                DayNameObj = SunCalendar.DayName.چهارشنبه
                Return DayNameObj.ToString

            Case 6
                DayNameObj = SunCalendar.DayName.پنجشنبه
                Return DayNameObj.ToString

            Case 7
                DayNameObj = SunCalendar.DayName.جمعه
                Return DayNameObj.ToString

            Case 1
                DayNameObj = SunCalendar.DayName.شنبه
                Return DayNameObj.ToString

            Case 2
                DayNameObj = SunCalendar.DayName.يکشنبه
                Return DayNameObj.ToString

            Case 3
                DayNameObj = SunCalendar.DayName.دوشنبه
                Return DayNameObj.ToString

            Case 4
                DayNameObj = SunCalendar.DayName.Seshanbe
                Return DayNameObj.ToString

            Case Else
                Return String.Empty

        End Select
    End Function
    ''' <summary>
    ''' Same mapping as FirstDayNameOfMonth, applied to the first day of the year: the first five
    ''' characters yyyy/ followed by 01/01.
    ''' </summary>
    Public Function FirstDayNameOfYear(ByVal SunDate As String) As String
        Dim ShDate As String
        Dim DNum As Integer
        ShDate = Mid(SunDate, 1, 5) & "01/01"
        DNum = ShamsiWeekDay_number(ShDate)
        Dim DayNameObj As SunCalendar.DayName
        Select Case DNum
            Case 5
                DayNameObj = SunCalendar.DayName.چهارشنبه
                Return DayNameObj.ToString

            Case 6
                DayNameObj = SunCalendar.DayName.پنجشنبه
                Return DayNameObj.ToString

            Case 7
                DayNameObj = SunCalendar.DayName.جمعه
                Return DayNameObj.ToString

            Case 1
                DayNameObj = SunCalendar.DayName.شنبه
                Return DayNameObj.ToString

            Case 2
                DayNameObj = SunCalendar.DayName.يکشنبه
                Return DayNameObj.ToString

            Case 3
                DayNameObj = SunCalendar.DayName.دوشنبه
                Return DayNameObj.ToString

            Case 4
                DayNameObj = SunCalendar.DayName.Seshanbe
                Return DayNameObj.ToString

            Case Else
                Return String.Empty

        End Select
    End Function

    ''' <summary>
    ''' Fixed-position slicing, which works only because IsShamsiStyle has required a four-digit
    ''' year and two-digit month and day; any other input returns an empty string.
    ''' </summary>
    Public Function ShamsiYear(ByVal shdate As String) As String

        ShamsiYear = ""

        If IsShamsiStyle(shdate) Then
            ShamsiYear = Mid(shdate, 1, 4)
        Else
            ShamsiYear = ""
        End If

    End Function

    ''' <summary>
    ''' Characters 6 and 7 of a validated yyyy/mm/dd date; empty for anything else.
    ''' </summary>
    Public Function ShamsiMonth(ByVal shdate As String) As String

        ShamsiMonth = ""

        If IsShamsiStyle(shdate) Then
            ShamsiMonth = Mid(shdate, 6, 2)
        Else
            ShamsiMonth = ""
        End If

    End Function

    ''' <summary>
    ''' Characters 9 and 10 of a validated yyyy/mm/dd date; empty for anything else.
    ''' </summary>
    Public Function ShamsiDay(ByVal shdate As String) As String

        ShamsiDay = ""

        If IsShamsiStyle(shdate) Then
            ShamsiDay = Mid(shdate, 9, 2)
        Else
            ShamsiDay = ""
        End If

    End Function

    ''' <summary>
    ''' Day of the year for the date ShamsiForamt stored: the days before the month from g_d_m plus
    ''' mDay, so 1403/07/01 gives 186 + 1 = 187.
    ''' </summary>
    Private Function GtoY() As Integer

        If IsKabiseh(mYear) Then
            GtoY = g_d_m(1, mMonth - 1) + mDay
        Else
            GtoY = g_d_m(0, mMonth - 1) + mDay
        End If

    End Function

    ''' <summary>
    ''' An ordinary year moves the weekday on by one day and a leap year by two, so the index starts
    ''' from the year's offset to 1376 plus the day of the year. It then adds one for each leap year
    ''' from 1380 to the year before mYear, or subtracts one for each leap year from mYear through
    ''' 1380, using the Integer IsKabiseh.
    ''' </summary>
    Private Function ShamsiDayOfWeekIndex() As Integer
        Dim a, b As Integer
        Dim leap As Boolean
        a = mYear - 1376 + GtoY()
        If mYear > 1380 Then
            For i As Integer = 1380 To (mYear - 1)
                If IsKabiseh(i) Then
                    a = a + 1
                End If
            Next

        Else
            For i As Integer = mYear To 1380

                leap = IsKabiseh(i)
                If leap Then
                    a = a - 1
                End If
            Next
        End If
        ' Mod keeps the sign of a negative a, so 7 is added to bring b into 0 to 6, and 0 is
        ' reported as 7. Example: 1376/01/01 gives a = 0 + 1 = 1; 1379 is the only leap year from
        ' 1376 to 1380, so a = 0 and the result is 7.
        b = a Mod 7
        If b < 0 Then
            b += 7
        End If
        If b = 0 Then
            Return 7
        Else
            Return b
        End If
    End Function

    ''' <summary>
    ''' Slices the padded yyyy/mm/dd text of today's date; the month and day variants below take
    ''' characters 6 and 7 and characters 9 and 10 of the same string.
    ''' </summary>
    Public Function ShamsiCurrentYear() As String

        Dim a = CStr(GetCurrentShamsiDate(DateFormat.ShortDate))
        Return Mid(a, 1, 4)

    End Function

    Public Function ShamsiCurrentMonth() As String

        Dim a = CStr(GetCurrentShamsiDate(DateFormat.ShortDate))
        Return Mid(a, 6, 2)

    End Function

    Public Function ShamsiCurrentDay() As String

        Dim a = CStr(GetCurrentShamsiDate(DateFormat.ShortDate))
        Return Mid(a, 9, 2)

    End Function

    ''' <summary>
    ''' The month number is first stored in the String result and then replaced by the name; invalid
    ''' input shows a MsgBox and returns an empty string.
    ''' </summary>
    Public Function ShamsiMonthName(ByVal shdate As String) As String

        ShamsiMonthName = ""

        If IsShamsiStyle(shdate) Then
            ShamsiMonthName = Val(ShamsiMonth(shdate))
            Select Case Val(ShamsiMonthName)
                Case 1
                    ShamsiMonthName = "فروردين"
                Case 2
                    ShamsiMonthName = "ارديبهشت"
                Case 3
                    ShamsiMonthName = "خرداد"
                Case 4
                    ShamsiMonthName = "تير"
                Case 5
                    ShamsiMonthName = "مرداد"
                Case 6
                    ShamsiMonthName = "شهريور"
                Case 7
                    ShamsiMonthName = "مهر"
                Case 8
                    ShamsiMonthName = "آبان"
                Case 9
                    ShamsiMonthName = "آذر"
                Case 10
                    ShamsiMonthName = "دي"
                Case 11
                    ShamsiMonthName = "بهمن"
                Case 12
                    ShamsiMonthName = "اسفند"
            End Select
        Else
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Same month-name mapping, fed from today's date through GetCurrentShamsiDate.
    ''' </summary>
    Public Function ShamsiCurrentMonthName() As String

        ShamsiCurrentMonthName = Mid(CStr(GetCurrentShamsiDate(DateFormat.ShortDate)), 6, 2)

        Select Case Val(ShamsiCurrentMonthName)
            Case 1
                ShamsiCurrentMonthName = "فروردين"
            Case 2
                ShamsiCurrentMonthName = "ارديبهشت"
            Case 3
                ShamsiCurrentMonthName = "خرداد"
            Case 4
                ShamsiCurrentMonthName = "تير"
            Case 5
                ShamsiCurrentMonthName = "مرداد"
            Case 6
                ShamsiCurrentMonthName = "شهريور"
            Case 7
                ShamsiCurrentMonthName = "مهر"
            Case 8
                ShamsiCurrentMonthName = "آبان"
            Case 9
                ShamsiCurrentMonthName = "آذر"
            Case 10
                ShamsiCurrentMonthName = "دي"
            Case 11
                ShamsiCurrentMonthName = "بهمن"
            Case 12
                ShamsiCurrentMonthName = "اسفند"
        End Select

    End Function

    ''' <summary>
    ''' Returns the weekday name text for a validated date; invalid input shows a MsgBox and returns
    ''' an empty string.
    ''' </summary>
    Public Function ShamsiWeekDay(ByVal shdate As String) As String

        ShamsiWeekDay = ""

        If IsShamsiStyle(shdate) Then
            Dim year, month, day, tmp_day1, tmp_day2, allDay As Double
            year = CDbl(Mid(shdate, 1, 4))
            month = CDbl(Mid(shdate, 6, 2)) - 1
            day = CDbl(Mid(shdate, 9, 2))
            ' Year part of the count: 365 days for each year since 1331 plus one for each
            ' completed four years, minus one when the year itself is leap under the String
            ' IsKabiseh. For 1335 that is 1460 + 1 - 1 = 1460.
            year = year - 1331
            year = year * 365
            year = year + Fix((year \ 365) / 4)
            If IsKabiseh(Mid(shdate, 1, 4) & "/01/01") Then year = year - 1
            ' Days in earlier months: 31 for each of the first six, then 186 plus 30 for each
            ' later month, so month 8 gives 186 + 30 = 216.
            If month <= 6 Then tmp_day1 = month * 31
            If Val(month) >= 7 And Val(month) <= 11 Then
                tmp_day1 = 186
                tmp_day2 = (month - 6) * 30
            End If
            If month = 12 Then
                tmp_day1 = 186
                tmp_day2 = (month - 6) * 30
                allDay = 29
            End If
            allDay = day + year + tmp_day1 + tmp_day2 + allDay
            ' Count Mod 7 minus 1, with -1 read as 6 and 0 as 7: count 0 (1331/01/01) gives 6,
            ' count 1 gives 7 and count 2 gives 1.
            ShamsiWeekDay = CStr(allDay Mod 7 - 1)
            If allDay Mod 7 - 1 = -1 Then ShamsiWeekDay = 6
            If allDay Mod 7 - 1 = 0 Then ShamsiWeekDay = 7
            ShamsiWeekDay = CStr(Val(ShamsiWeekDay))

            Select Case ShamsiWeekDay
                Case "1"
                    ShamsiWeekDay = "شنبه"
                Case "2"
                    ShamsiWeekDay = "يکشنبه"
                Case "3"
                    ShamsiWeekDay = "دوشنبه"
                Case "4"
                    ShamsiWeekDay = "سه شنبه"
                Case "5"
                    ShamsiWeekDay = "چهارشنبه"
                Case "6"
                    ShamsiWeekDay = "پنجشنبه"
                Case "7"
                    ShamsiWeekDay = "جمعه"
            End Select
        Else
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Uses System.DayOfWeek plus one, so Sunday gives 1 and Saturday 7; ShamsiWeekDayName instead
    ''' numbers Saturday as 1.
    ''' </summary>
    Public Function ShamsiCurrentWeekDay() As Integer

        If (DateTime.Now.DayOfWeek + 1) < 8 Then
            Return DateTime.Now.DayOfWeek + 1
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Day numbers count from 1331/01/01, which comes out as 0 and which Shamsi2Miladi maps to
    ''' 1952/03/20. Miladi2Shamsi, ShamsiIncrease and ShamsiDecrease invert this count, so a change
    ''' here must be matched there.
    ''' </summary>
    Public Function Shamsi2Day(ByVal shdate As String) As Long

        Dim year, month, day, tmp_day1, tmp_day2, allDay As Double

        If IsShamsiStyle(shdate) Then
            year = CDbl(Mid(shdate, 1, 4))
            month = CDbl(Mid(shdate, 6, 2)) - 1
            day = CDbl(Mid(shdate, 9, 2))
            year = year - 1331
            year = year * 365
            year = year + Fix((year \ 365) / 4)
            ' Leap test uses the String IsKabiseh. Example: 1332/01/01 gives 1 + 365 = 366, since
            ' 1331 is leap and has 366 days.
            If IsKabiseh(Mid(shdate, 1, 4) & "/01/01") Then year = year - 1
            If month <= 6 Then
                tmp_day1 = month * 31
            End If
        Else
            ' After the message every part is still zero, so the method goes on to return 0, the
            ' count of 1331/01/01.
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If

        If Val(month) >= 7 And Val(month) <= 11 Then
            tmp_day1 = 186
            tmp_day2 = (month - 6) * 30
        End If
        If month = 12 Then
            tmp_day1 = 186
            tmp_day2 = (month - 6) * 30
            allDay = 29
        End If
        allDay = day + year + tmp_day1 + tmp_day2 + allDay
        Shamsi2Day = CLng(allDay)

    End Function

    ''' <summary>
    ''' One is added twice, with 8 wrapping to 1. Saturday gives 1, Sunday 2, and so on up to Friday
    ''' at 7.
    ''' </summary>
    Public Function ShamsiWeekDayName() As String

        Dim tmp As String
        tmp = DateTime.Now.DayOfWeek + 1
        If CDbl(tmp) + 1 >= 8 Then
            ShamsiWeekDayName = 1
        Else
            ShamsiWeekDayName = CDbl(tmp) + 1
        End If
        Select Case ShamsiWeekDayName
            Case "1"
                ShamsiWeekDayName = "شنبه"
            Case "2"
                ShamsiWeekDayName = "يکشنبه"
            Case "3"
                ShamsiWeekDayName = "دوشنبه"
            Case "4"
                ShamsiWeekDayName = "سه شنبه"
            Case "5"
                ShamsiWeekDayName = "چهارشنبه"
            Case "6"
                ShamsiWeekDayName = "پنجشنبه"
            Case "7"
                ShamsiWeekDayName = "جمعه"
        End Select

    End Function

    ''' <summary>
    ''' Positive when the first date is later: 1331/01/11 against 1331/01/01 gives 10 - 0 = 10. An
    ''' invalid date counts as 0 after its message.
    ''' </summary>
    Public Function ShamsiDiff(ByVal shdate1 As String, ByVal shdate2 As String) As Long

        Dim day1, day2 As Long
        day1 = Shamsi2Day(shdate1)
        day2 = Shamsi2Day(shdate2)
        Return day1 - day2

    End Function

    ''' <summary>
    ''' Accepts anything IsDate accepts under the current culture and returns zero-padded
    ''' yyyy/mm/dd; other input shows a MsgBox that holds only the input and returns an empty
    ''' string.
    ''' </summary>
    Public Function Miladi2Shamsi(ByVal mdate As String) As String

        Dim ndate, year As Double
        Dim kabise, shMonth, shDay As String
        Dim i As Integer
        shMonth = ""
        shDay = ""
        Miladi2Shamsi = ""

        If IsDate(mdate) Then
            ' Whole days since 1952/03/20. Both strings are converted to dates under the current
            ' culture. Day 0 comes out as 1331/01/01.
            ndate = DateDiff(DateInterval.Day, CDate("1952/03/20"), CDate(mdate))
            ' Takes off 365 days per year while counting years; i counts down so that every fourth
            ' pass removes one extra day for the leap year that began the cycle. Example: 1460
            ' days takes four passes, the fourth leaving -1, so the year becomes 1335.
            i = 4
            While ndate >= 365
                ndate = ndate - 365
                i = i - 1
                If i = 0 Then
                    i = 4
                    ndate = ndate - 1
                End If
                year = year + 1
            End While
            year = year + 1331
            kabise = CStr(year) & "/01/01"
            ' In a leap year the remainder is one short, so one is added. After this the remainder
            ' is the day of the year counted from 1, except that 0 means the last day of the
            ' previous year; the 1460 example reaches 0 here.
            If IsKabiseh(kabise) Then
                ndate = ndate + 1
            End If
            ' Remainders up to 186 fall in the 31-day months: 31 gives month 2 day 0, which is
            ' turned into month 1 day 31, and 0 gives month 0 day 31, resolved below.
            If Val(ndate) <= 186 Then
                shMonth = CStr(ndate \ 31 + 1)
                shDay = CStr(ndate Mod 31)
                If Val(shDay) = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(31)
                End If
            End If

            ' Remainders 187 to 336 fall in the 30-day months 7 to 11: 187 gives 1 and so 7/01,
            ' while 336 gives 150, month 5 day 0, which becomes 4/30 and then 11/30.
            If Val(ndate) >= 187 And ndate <= 336 Then
                ndate = ndate - 186
                shMonth = CStr(ndate \ 30)
                shDay = CStr(ndate Mod 30)
                If shDay = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(30)
                End If
                shMonth = CStr(Val(shMonth) + 7)
            End If
            ' From 337 on the day is counted inside month 12, so 364 gives 12/28.
            If Val(ndate) >= 337 Then
                shMonth = CStr(12)
                shDay = ndate - 336
            End If
            kabise = CStr(year - 1) & "/01/01"

            ' Month 0 day 31 comes from a remainder of 0, the last day of the previous year: day
            ' 30 if that year is leap, else 29. The 1460 example ends here as 1334/12/29, because
            ' 1334 is not leap.
            If Val(shMonth) = 0 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                If IsKabiseh(kabise) Then
                    shMonth = CStr(12)
                    year = Val(year) - 1
                    shDay = CStr(30)
                Else
                    shDay = CStr(29)
                    shMonth = CStr(12)
                    year = Val(year) - 1
                End If
            End If
            If Val(shMonth) = 12 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                shDay = CStr(30)
            End If

            ' Pads one-digit month and day; the year is written as computed, without padding.
            If Val(shMonth) <= 9 Then shMonth = "0" & shMonth
            If Val(shDay) <= 9 Then shDay = "0" & shDay
            Miladi2Shamsi = CStr(year) & "/" & shMonth & "/" & shDay
        Else
            MsgBox(mdate & "", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Runs the same steps as Miladi2Shamsi and returns the same yyyy/mm/dd text.
    ''' </summary>
    Public Function Miladi2ShamsiLong(ByVal mdate As String) As String

        Dim ndate, year As Double
        Dim kabise, shMonth, shDay As String
        Dim i As Integer
        shMonth = ""
        shDay = ""
        Miladi2ShamsiLong = ""

        If IsDate(mdate) Then
            ndate = DateDiff(DateInterval.Day, CDate("1952/03/20"), CDate(mdate))
            i = 4
            While ndate >= 365
                ndate = ndate - 365
                i = i - 1
                If i = 0 Then
                    i = 4
                    ndate = ndate - 1
                End If
                year = year + 1
            End While
            year = year + 1331
            kabise = CStr(year) & "/01/01"
            If IsKabiseh(kabise) Then
                ndate = ndate + 1
            End If
            If Val(ndate) <= 186 Then
                shMonth = CStr(ndate \ 31 + 1)
                shDay = CStr(ndate Mod 31)
                If Val(shDay) = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(31)
                End If
            End If

            If Val(ndate) >= 187 And ndate <= 336 Then
                ndate = ndate - 186
                shMonth = CStr(ndate \ 30)
                shDay = CStr(ndate Mod 30)
                If shDay = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(30)
                End If
                shMonth = CStr(Val(shMonth) + 7)
            End If
            If Val(ndate) >= 337 Then
                shMonth = CStr(12)
                shDay = ndate - 336
            End If
            kabise = CStr(year - 1) & "/01/01"

            If Val(shMonth) = 0 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                If IsKabiseh(kabise) Then
                    shMonth = CStr(12)
                    year = Val(year) - 1
                    shDay = CStr(30)
                Else
                    shDay = CStr(29)
                    shMonth = CStr(12)
                    year = Val(year) - 1
                End If
            End If
            If Val(shMonth) = 12 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                shDay = CStr(30)
            End If

            If Val(shMonth) <= 9 Then shMonth = "0" & shMonth
            If Val(shDay) <= 9 Then shDay = "0" & shDay
            Miladi2ShamsiLong = CStr(year) & "/" & shMonth & "/" & shDay
        Else
            MsgBox(mdate & "", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Adds the Shamsi2Day count to 1952/03/20, which is parsed with en-US so the base does not
    ''' depend on the machine culture; 1331/01/11 has count 10 and gives 03/30/1952. The slash in
    ''' the custom format becomes the current culture's date separator, and invalid input returns an
    ''' empty string without a message.
    ''' </summary>
    Public Function Shamsi2Miladi(ByVal shdate As String) As String 'm = miladi (georgian)

        Dim fd As New DateTime
        fd = DateTime.Parse("1952/03/20", New CultureInfo("en-US"))
        Dim day As Double
        Shamsi2Miladi = ""

        If IsShamsiStyle(shdate) Then
            day = Shamsi2Day(shdate)
            Shamsi2Miladi = DateAdd(DateInterval.Day, day, fd).ToString("MM/dd/yyyy")
        End If

    End Function

    ''' <summary>
    ''' Same arithmetic returning the DateTime; invalid input returns Nothing, which for this value
    ''' type is DateTime.MinValue.
    ''' </summary>
    Public Function Shamsi2MiladiD(ByVal shdate As String) As DateTime 'm = miladi (georgian)

        Dim fd As New DateTime
        fd = DateTime.Parse("1952/03/20", New CultureInfo("en-US"))
        Dim day As Double
        Shamsi2MiladiD = Nothing

        If IsShamsiStyle(shdate) Then
            day = Shamsi2Day(shdate)
            Shamsi2MiladiD = DateAdd(DateInterval.Day, day, fd)
        Else
            Shamsi2MiladiD = Nothing
        End If

    End Function

    ''' <summary>
    ''' Adds amount to the Shamsi2Day count and rebuilds the date with the same year loop and month
    ''' split as Miladi2Shamsi, with txt as the year. Example: 1331/12/29 has count 364; adding 1
    ''' gives 365, one pass leaves 0 in year 1332, and that remainder resolves to 1331/12/30 because
    ''' 1331 is leap.
    ''' </summary>
    Public Function ShamsiIncrease(ByVal shdate As String, ByVal amount As Long) As String
        Dim txt, allDay, year As Double
        Dim kabise, shMonth, shDay As String
        Dim i As Integer

        shMonth = ""
        shDay = ""
        txt = 0
        ShamsiIncrease = ""

        If IsShamsiStyle(shdate) Then
            allDay = Shamsi2Day(shdate)
            allDay = allDay + amount
            year = allDay
            i = 4
            While year >= 365
                year = year - 365
                i = i - 1
                If i = 0 Then
                    i = 4
                    year = year - 1
                End If
                txt = txt + 1 '#txt meghdare sale hajri ast az marhale tahvil
            End While
            txt = txt + 1331
            kabise = CStr(txt) & "/01/01"
            If IsKabiseh(kabise) Then
                year = year + 1
            End If
            If Val(year) <= 186 Then
                shMonth = CStr(year \ 31 + 1)
                shDay = CStr(year Mod 31)
                If Val(shDay) = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(31)
                End If
            End If

            If Val(year) >= 187 And year <= 336 Then
                year = year - 186
                shMonth = CStr(year \ 30)
                shDay = CStr(year Mod 30)
                If shDay = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(30)
                End If
                shMonth = CStr(Val(shMonth) + 7)
            End If
            If Val(year) >= 337 Then
                shMonth = CStr(12)
                shDay = CStr(year - 336)
            End If
            kabise = txt - 1 & "/01/01"
            If Val(shMonth) = 0 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                If IsKabiseh(kabise) Then
                    shMonth = 12
                    txt = txt - 1
                    shDay = CStr(30)
                Else
                    shDay = CStr(29)
                    shMonth = 12
                    txt = txt - 1
                End If
            End If
            If Val(shMonth) = 12 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                shDay = CStr(30)
            End If

            If Val(shMonth) <= 9 Then shMonth = "0" & shMonth
            If Val(shDay) <= 9 Then shDay = "0" & shDay
            ShamsiIncrease = CStr(txt) & "/" & shMonth & "/" & shDay
        Else
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Mirrors ShamsiIncrease with the amount subtracted; txt keeps the year as text and is
    ''' converted with Val and CDbl at each step. Example: 1332/01/01 has count 366, and subtracting
    ''' 1 gives 365, which rebuilds as 1331/12/30.
    ''' </summary>
    Public Function ShamsiDecrease(ByVal shdate As String, ByVal amount As Long) As String

        Dim allDay, year As Double
        Dim txt As String
        Dim kabise, shMonth, shDay As String
        Dim i As Integer

        shMonth = ""
        shDay = ""
        txt = ""
        ShamsiDecrease = ""


        If IsShamsiStyle(shdate) Then
            allDay = Shamsi2Day(shdate)
            allDay = allDay - amount
            year = allDay
            i = 4
            While year >= 365
                year = year - 365
                i = i - 1
                If i = 0 Then
                    i = 4
                    year = year - 1
                End If
                txt = Val(txt) + 1
            End While
            txt = CDbl(txt) + 1331
            kabise = txt & "/01/01"
            If IsKabiseh(kabise) Then
                year = year + 1
            End If
            If Val(year) <= 186 Then
                shMonth = CStr(year \ 31 + 1)
                shDay = CStr(year Mod 31)
                If Val(shDay) = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(31)
                End If
            End If

            If Val(year) >= 187 And year <= 336 Then
                year = year - 186
                shMonth = CStr(year \ 30)
                shDay = CStr(year Mod 30)
                If shDay = 0 Then
                    shMonth = CStr(Val(shMonth) - 1)
                    shDay = CStr(30)
                End If
                shMonth = CStr(Val(shMonth) + 7)
            End If
            If Val(year) >= 337 Then
                shMonth = CStr(12)
                shDay = CStr(year - 336)
            End If
            kabise = CDbl(txt) - 1 & "/01/01"
            If Val(shMonth) = 0 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                If IsKabiseh(kabise) Then
                    shMonth = CStr(12)
                    txt = CDbl(txt) - 1
                    shDay = CStr(30)
                Else
                    shDay = CStr(29)
                    shMonth = CStr(12)
                    txt = CDbl(txt) - 1
                End If
            End If
            If Val(shMonth) = 12 And Val(shDay) = 31 Then
                shMonth = CStr(12)
                shDay = CStr(30)
            End If

            If Val(shMonth) <= 9 Then shMonth = "0" & shMonth
            If Val(shDay) <= 9 Then shDay = "0" & shDay
            ShamsiDecrease = CStr(txt) & "/" & shMonth & "/" & shDay
        Else
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Month-number overload: 1 to 12 give the month name and anything else shows a MsgBox and
    ''' returns an empty string. The Case values are text and are compared as numbers.
    ''' </summary>
    Public Function ShamsiMonthName(ByVal MonthNumber As Long) As String

        ShamsiMonthName = ""
        MonthNumber = Val(MonthNumber)

        If MonthNumber >= 1 And MonthNumber <= 12 Then
            Select Case MonthNumber
                Case "1"
                    ShamsiMonthName = "فروردين"
                Case "2"
                    ShamsiMonthName = "ارديبهشت"
                Case "3"
                    ShamsiMonthName = "خرداد"
                Case "4"
                    ShamsiMonthName = "تير"
                Case "5"
                    ShamsiMonthName = "مرداد"
                Case "6"
                    ShamsiMonthName = "شهريور"
                Case "7"
                    ShamsiMonthName = "مهر"
                Case "8"
                    ShamsiMonthName = "آبان"
                Case "9"
                    ShamsiMonthName = "آذر"
                Case "10"
                    ShamsiMonthName = "دي"
                Case "11"
                    ShamsiMonthName = "بهمن"
                Case "12"
                    ShamsiMonthName = "اسفند"
            End Select
        Else
            MsgBox(MonthNumber & " is an invalid number for month", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' The date is rewritten to day 01 of its month before counting, so any day of a month returns
    ''' the weekday number of that month's first day, numbered as in ShamsiWeekDay. Invalid input
    ''' shows a MsgBox and returns 0.
    ''' </summary>
    Public Function ShamsiWeekDay_number(ByVal shdate As String) As Integer

        Dim year, month, day As Double
        Dim tmp_day1, tmp_day2, allDay As Double

        shdate = ShamsiYear(shdate) & "/" & ShamsiMonth(shdate) & "/01"

        If IsShamsiStyle(shdate) Then
            year = CDbl(Mid(shdate, 1, 4))
            month = CDbl(Mid(shdate, 6, 2)) - 1
            day = CDbl(Mid(shdate, 9, 2))
            year = year - 1331
            year = year * 365
            year = year + Fix((year \ 365) / 4)
            If IsKabiseh(Mid(shdate, 1, 4) & "/01/01") Then year = year - 1
            If month <= 6 Then tmp_day1 = month * 31
            If Val(month) >= 7 And Val(month) <= 11 Then
                tmp_day1 = 186
                tmp_day2 = (month - 6) * 30
            End If
            If month = 12 Then
                tmp_day1 = 186
                tmp_day2 = (month - 6) * 30
                allDay = 29
            End If
            allDay = day + year + tmp_day1 + tmp_day2 + allDay
            ShamsiWeekDay_number = CInt(allDay Mod 7 - 1)
            If allDay Mod 7 - 1 = -1 Then ShamsiWeekDay_number = 6
            If allDay Mod 7 - 1 = 0 Then ShamsiWeekDay_number = 7
            ShamsiWeekDay_number = CInt(Val(ShamsiWeekDay_number))
        Else
            MsgBox(shdate & " is an invalid date for Shamsi Date", vbCritical, "Error")
        End If

    End Function

    ''' <summary>
    ''' Leap by the year's remainder modulo 33: 1403 leaves 17 and is leap, 1404 leaves 18 and is
    ''' not. A negative year leaves a negative remainder and is never leap.
    ''' </summary>
    Public Function IsKabiseh(ByVal Year As Integer) As Boolean
        Dim remainder As Integer = Year Mod 33
        If (remainder = 1 Or remainder = 5 Or remainder = 9 Or remainder = 13 Or remainder = 17 Or remainder = 22 Or remainder = 26 Or remainder = 30) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Months 1 to 6 return 31 and 7 to 11 return 30 without a leap test. Other months go through
    ''' the String IsKabiseh on year/month/01, which accepts only month 12 with a four-digit year
    ''' from 1331: 1335 gives 30 and 1336 gives 29. Any other month number shows that overload's
    ''' MsgBox and returns 29.
    ''' </summary>
    Public Function DaysInMonth(ByVal year As Integer, ByVal month As Integer) As Integer
        Select Case month
            Case 1 To 6
                Return 31
            Case 7 To 11
                Return 30
        End Select
        If IsKabiseh(year & "/" & month & "/01") Then
            Return 30
        Else
            Return 29
        End If
    End Function

    ''' <summary>
    ''' Converts today's date with the same loop as Miladi2Shamsi, counting days from 1952/03/20,
    ''' then passes the text through ShamsiForamt, which also overwrites mYear, mMonth and mDay. The
    ''' string is returned as an Object.
    ''' </summary>
    Private Function GetCurrentShamsiDate(ByVal outputFormat As DateFormat) As Object

        Dim year, tmp_day As Double
        Dim kabise, shMonth, shDay As String
        Dim Tmp As Object
        Dim i As Integer
        shMonth = ""
        shDay = ""
        ' Both dates go through CDate under the current culture; today's date makes a round trip
        ' through its own text. tmp_day counts whole years below and ends as the year.
        year = DateDiff(DateInterval.Day, CDate("1952/03/20"), CDate(DateTime.Now.ToString))
        i = 4
        While year >= 365
            year = year - 365
            i = i - 1
            If i = 0 Then
                i = 4
                year = year - 1
            End If
            tmp_day = tmp_day + 1
        End While
        tmp_day = tmp_day + 1331
        kabise = CStr(tmp_day & "/01/01")
        If IsKabiseh(kabise) Then
            year = year + 1
        End If
        If Val(year) <= 186 Then
            shMonth = CStr(year \ 31 + 1)
            shDay = CStr(year Mod 31)
            If Val(shDay) = 0 Then
                shMonth = CStr(Val(shMonth) - 1)
                shDay = CStr(31)
            End If
        End If

        If Val(year) >= 187 And year <= 336 Then
            year = year - 186
            shMonth = CStr(year \ 30)
            shDay = CStr(year Mod 30)
            If shDay = 0 Then
                shMonth = CStr(Val(shMonth) - 1)
                shDay = CStr(30)
            End If
            shMonth = CStr(Val(shMonth) + 7)
        End If
        If Val(year) >= 337 Then
            shMonth = CStr(12)
            shDay = CStr(year - 336)
        End If
        kabise = CStr(tmp_day - 1 & "/01/01")
        If Val(shMonth) = 0 And Val(shDay) = 31 Then
            shMonth = CStr(12)
            If IsKabiseh(kabise) Then
                shMonth = CStr(12)
                tmp_day = tmp_day - 1
                shDay = CStr(30)
            Else
                shDay = CStr(29)
                shMonth = CStr(12)
                tmp_day = tmp_day - 1
            End If
        End If
        If Val(shMonth) = 12 And Val(shDay) = 31 Then
            shMonth = CStr(12)
            shDay = CStr(30)
        End If
        If Val(shMonth) <= 9 Then shMonth = "0" & shMonth
        If Val(shDay) <= 9 Then shDay = "0" & shDay
        Tmp = CStr(tmp_day) & "/" & shMonth & "/" & shDay
        ' Any other outputFormat value returns the padded yyyy/mm/dd text unchanged.
        Select Case outputFormat
            Case DateFormat.LongDate
                Tmp = ShamsiForamt(CStr(Tmp), DateFormat.LongDate)

            Case DateFormat.ShortDate
                Tmp = ShamsiForamt(CStr(Tmp), DateFormat.ShortDate)

        End Select
        Return Tmp

    End Function

    ''' <summary>
    ''' Splits at the colon; with exactly one colon Hour gives the text before it and Minute the
    ''' text after, both unpadded. Any other input, and the Second value, leave the result Nothing.
    ''' </summary>
    Public Function TimeSplit(ByVal Time As String, ByVal Split As ShSplitTime) As String
        If Time.Split(":").Length = 2 Then

            Select Case Split
                Case ShSplitTime.Hour
                    TimeSplit = Time.Split(":").GetValue(0)
                Case ShSplitTime.Minute
                    TimeSplit = Time.Split(":").GetValue(1)
            End Select

        Else
            Time = "00"
        End If

    End Function

    ''' <summary>
    ''' Pads hour and minute to two digits after Val, so 7:5 gives 07:05 and 7:x gives 07:00; text
    ''' without exactly one colon gives 00:00.
    ''' </summary>
    Public Function TimeFormat(ByVal InTime As String) As String

        TimeFormat = "00:00"

        If InTime.Split(":").Length = 2 Then
            If Val(TimeSplit(InTime, ShSplitTime.Hour)) < 10 Then
                TimeFormat = "0" & Val(TimeSplit(InTime, ShSplitTime.Hour)).ToString
            Else
                TimeFormat = Val(TimeSplit(InTime, ShSplitTime.Hour)).ToString
            End If

            If Val(TimeSplit(InTime, ShSplitTime.Minute)) < 10 Then
                TimeFormat = TimeFormat & ":0" & Val(TimeSplit(InTime, ShSplitTime.Minute)).ToString
            Else
                TimeFormat = TimeFormat & ":" & Val(TimeSplit(InTime, ShSplitTime.Minute)).ToString
            End If
        Else
            TimeFormat = "00:00"
        End If
    End Function

    ''' <summary>
    ''' True for one colon with hour 0 to 23 and minute 0 to 59, so 23:59 passes and 24:00 fails; a
    ''' non-numeric or empty part makes CDbl throw rather than return False.
    ''' </summary>
    Public Function IsTime(ByVal InTime As String) As Boolean
        If InTime.Split(":").Length = 2 Then
            If CDbl(TimeSplit(InTime, ShSplitTime.Hour)) < 0 Or CDbl(TimeSplit(InTime, ShSplitTime.Hour)) > 23 Or _
                CDbl(TimeSplit(InTime, ShSplitTime.Minute)) < 0 Or CDbl(TimeSplit(InTime, ShSplitTime.Minute)) > 59 Then
                Return False
            End If

        Else
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Needs exactly two slashes; the part comes back as written, with no padding or range check,
    ''' and other input gives 00.
    ''' </summary>
    Public Function ShamsiSplit(ByVal Shdate As String, ByVal Split As ShSplit) As String
        If Shdate.Split("/").Length = 3 Then
            Select Case Split
                Case ShSplit.Year
                    ShamsiSplit = Shdate.Split("/").GetValue(0)
                Case ShSplit.Month
                    ShamsiSplit = Shdate.Split("/").GetValue(1)
                Case ShSplit.Day
                    ShamsiSplit = Shdate.Split("/").GetValue(2)
            End Select

        Else
            ShamsiSplit = "00"
        End If
    End Function

    Public Function ShamsiForamt(ByVal Shdate As String, ByVal Format As DateFormat) As String
        ' These fields must be set first: the LongDate branch calls ShamsiDayOfWeekIndex, which
        ' with GtoY reads the date only from them. Val turns a non-numeric part into 0.
        mYear = Val(ShamsiSplit(Shdate, ShSplit.Year))
        mMonth = Val(ShamsiSplit(Shdate, ShSplit.Month))
        mDay = Val(ShamsiSplit(Shdate, ShSplit.Day))

        Select Case Format
            ' Pads month and day but not the year, so 1403/1/5 gives 1403/01/05.
            Case DateFormat.ShortDate
                Dim _month, _day As String
                If mMonth < 10 Then
                    _month = "0" & mMonth.ToString
                Else
                    _month = mMonth.ToString
                End If
                If mDay < 10 Then
                    _day = "0" & mDay.ToString
                Else
                    _day = mDay.ToString
                End If
                ShamsiForamt = CStr(mYear) & "/" & _month & "/" & _day

            ' Builds day name, day, month name and year separated by spaces, with the names taken
            ' from the DayName and MonthName member names.
            Case DateFormat.LongDate
                Dim DayNameObj As SunCalendar.DayName = ShamsiDayOfWeekIndex()

                ' A month with no enum member prints as its number, because ToString falls back to
                ' the value.
                Dim MonthNameObj As SunCalendar.MonthName = mMonth

                ShamsiForamt = DayNameObj.ToString & " " & mDay & " " & MonthNameObj.ToString & " " & mYear
        End Select
    End Function

    ''' <summary>
    ''' Pads month and day to two digits, so 1403/1/5 gives 1403/01/05, using the same scan as
    ''' IsShamsi. It does not validate: the year is copied as written, Val turns non-numeric parts
    ''' into 0, and text without slashes gives /0/0.
    ''' </summary>
    Public Function ShamsiConvertStayle(ByVal shdate As String) As String

        Dim datesepr As String
        Dim year, month, day As String
        Dim i As Integer
        Dim tmp_char As String
        Dim j As Integer
        Dim len_shdate As Integer
        datesepr = "/"
        year = ""
        month = ""
        day = ""
        shdate = Trim(shdate)
        len_shdate = Len(shdate)
        For i = 1 To len_shdate
            tmp_char = Mid(shdate, i, 1)
            If tmp_char = "/" And datesepr = "/" Then
                year = Mid(shdate, 1, i - 1)
                tmp_char = ""
                j = i
            End If
            If Len(year) > 0 Then
                datesepr = "_"
            End If
            If tmp_char = "/" And datesepr = "_" Then
                month = CStr(Val(Mid(shdate, j + 1, (i - (j + 1)))))
                tmp_char = ""
                j = i
            End If
            If Len(month) > 0 Then
                datesepr = "+"
            End If
            If datesepr = "+" Then
                day = CStr(Val(Mid(shdate, j + 1, Len(shdate) - j)))
                tmp_char = ""
                j = i
                Exit For
            End If
        Next

        If Val(month) <= 9 Then month = "0" & month
        If Val(day) <= 9 Then day = "0" & day
        ShamsiConvertStayle = year & "/" & month & "/" & day
    End Function

    ''' <summary>
    ''' Exactly 10 characters, split by the first two slashes into parts of 4, 2 and 2 characters,
    ''' then year at least 1331, month 1 to 12 and day 1 to 31. The day is not checked against its
    ''' month's length, so 1403/12/31 passes. A non-numeric part of the right length makes CDbl
    ''' throw.
    ''' </summary>
    Public Function IsShamsiStyle(ByVal shdate As String) As Boolean

        Dim datesepr As String
        Dim year, month, day As String
        Dim i As Integer
        Dim tmp_char As String
        Dim j As Integer
        Dim Y_Cmp, M_Cmp, D_Cmp As Boolean
        datesepr = "/"
        year = ""
        month = ""
        day = ""
        If Len(shdate) = 10 Then ' same 1301/01/02
            For i = 1 To Len(shdate) Step 1
                tmp_char = Mid(shdate, i, 1)
                If tmp_char = "/" And datesepr = "/" Then
                    year = Mid(shdate, 1, i - 1)
                    tmp_char = ""
                    j = i
                End If
                If Len(year) > 0 Then
                    datesepr = "_"
                    If Len(year) = 4 Then
                        Y_Cmp = True
                    Else
                        Y_Cmp = False
                    End If
                End If
                If tmp_char = "/" And datesepr = "_" Then
                    month = Mid(shdate, j + 1, (i - (j + 1)))
                    tmp_char = ""
                    j = i
                End If
                If Len(month) > 0 Then
                    datesepr = "+"
                    If Len(month) = 2 Then
                        M_Cmp = True
                    Else
                        M_Cmp = False
                    End If
                End If
                If datesepr = "+" Then
                    day = Mid(shdate, j + 1, Len(shdate) - j)
                    tmp_char = ""
                    j = i
                    If Len(day) = 2 Then
                        D_Cmp = True
                    Else
                        D_Cmp = False
                    End If
                    Exit For
                End If
            Next
            ' Right lengths with a value out of range reach End Function and return the default
            ' False.
            If Y_Cmp And M_Cmp And D_Cmp Then
                If CDbl(year) >= 1331 And CDbl(month) >= 1 And CDbl(month) <= 12 And CDbl(day) >= 1 And CDbl(day) <= 31 Then
                    Return True
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
End Module
End Namespace
