' Computes today's date in a solar calendar counted from 1331/01/01 and provides private helpers
' that check, convert, add to and subtract from dates written as "yyyy/mm/dd". ReturnDate counts
' the days since a fixed Gregorian start and splits them into years, months and days. It then
' passes the string to FormatDate, which also stores the year, month and day in module fields.
' DayofYearF and GetDayOfWeek read those fields, so they give today's values only after ShortDate,
' LongDate or another caller of ReturnDate has run. Date arithmetic goes through the day number
' from ConvertDate, and ConvDate, AddDate and MinusDate turn day counts back into dates with the
' same loop as ReturnDate. Several helpers show a message box for a date that CheckDate rejects
' and then return a default value.
Imports System.ComponentModel
Imports System.Globalization
Imports DatePart = FENTEDOR.BaseTools.SunCalendar.SunCalendar.ShSplit
Imports TimePart = FENTEDOR.BaseTools.SunCalendar.SunCalendar.ShSplitTime
Imports WeekDayName = FENTEDOR.BaseTools.SunCalendar.SunCalendar.DayName
Namespace SunCalendar.Now
<LicenseProvider(GetType(Global.Licensing.ActivationLicenseProvider))>
Partial Public Module Current

#Region "Variables"
    ''' <summary>
    ''' Cumulative days before each month using Gregorian month lengths: row 0 is for a common year
    ''' and row 1 for a leap year, and column 12 holds the year length.
    ''' </summary>
    Dim monthlen(,) As Integer
    ''' <summary>
    ''' Cumulative days before each solar month: six 31-day months come first, then 30-day months,
    ''' so column 6 is 186 and column 11 is 336. The two rows differ only in column 12, which holds
    ''' 365 or 366.
    ''' </summary>
    Dim cmonthlen(,) As Integer
    ''' <summary>
    ''' _year, _month and _day are written only by FormatDate and are read by DayofYearF and
    ''' GetDayOfWeek. They hold the last date FormatDate parsed, and no property reads the clock
    ''' directly for them.
    ''' </summary>
    Dim _year As Integer
    Dim _month As Integer
    Dim _day As Integer
    Private FaCulture As CultureInfo
    Private EnCulture As CultureInfo
    Private PersianDate As HijriCalendar
    Private englishdate As GregorianCalendar
#End Region

    ''' <summary>
    ''' Module constructor, run once before the first use of any member. LicenseManager.Validate
    ''' throws when the license provider refuses a license, and a failed module initializer makes
    ''' every later access to the module fail. The tables, cultures and calendars are set only after
    ''' validation succeeds.
    ''' </summary>
    Sub New()
        LicenseManager.Validate(GetType(Current))
        monthlen = New Integer(,) {{0, 31, 59, 90, 120, 151, 181, 212, 243, 273, 304, 334, 365}, {0, 31, 60, 91, 121, 152, 182, 213, 244, 274, 305, 335, 366}}
        cmonthlen = New Integer(,) {{0, 31, 62, 93, 124, 155, 186, 216, 246, 276, 306, 336, 365}, {0, 31, 62, 93, 124, 155, 186, 216, 246, 276, 306, 336, 366}}
        FaCulture = New CultureInfo("")
        EnCulture = New CultureInfo("")
        PersianDate = New HijriCalendar()
        englishdate = New GregorianCalendar(GregorianCalendarTypes.USEnglish)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Every read recomputes the date from DateTime.Now and, through FormatDate, refreshes _year,
    ''' _month and _day. The result has a two-digit month and day, and the fixed Mid positions 6 and
    ''' 9 used elsewhere depend on that layout.
    ''' </summary>
    Public ReadOnly Property ShortDate As String
        Get
            Return ReturnDate(DateFormat.ShortDate)
        End Get
    End Property
    ''' <summary>
    ''' Also recomputed from the clock. FormatDate builds it from the WeekDayName member chosen by
    ''' GetDayOfWeek, the day, the MonthName member and the year.
    ''' </summary>
    Public ReadOnly Property LongDate As String
        Get
            Return ReturnDate(DateFormat.LongDate)
        End Get
    End Property
    ''' <summary>
    ''' Weekday of the first day of the current month, given as the WeekDayName member name that
    ''' FindFirstName returns.
    ''' </summary>
    Public ReadOnly Property MonthFirstDayName As String
        Get
            Return FindFirstName(ShortDate)
        End Get
    End Property
    Public ReadOnly Property MonthFirstDayNum As String
        Get
            Return FirstDayNum(ShortDate)
        End Get
    End Property
    ''' <summary>
    ''' The name comes from the day-number arithmetic in TodayNameS, not from
    ''' DateTime.Now.DayOfWeek.
    ''' </summary>
    Public ReadOnly Property TodayName As String
        Get
            Return TodayNameS(ShortDate)
        End Get
    End Property
    Public ReadOnly Property MonthLength As Integer
        Get
            ' Months 1 to 6 have 31 days and months 7 to 11 have 30. Month 12 has 30 days only
            ' when IsKhr4 accepts the year, otherwise 29. Example: 1403 - 1331 = 72, which is
            ' divisible by 4, so month 12 of 1403 has 30 days.
            Select Case CInt(Mid(ShortDate, 6, 2))
                Case 1 To 6
                    Return 31
                Case 7 To 11
                    Return 30
            End Select
            If IsKhr4(ShortDate) Then Return 30 Else Return 29
        End Get
    End Property
    Public ReadOnly Property MonthNameS As String
        Get
            Return MonthNameSF()
        End Get
    End Property
    Public ReadOnly Property DayOfYear As Integer
        Get
            ' Reads the fields set by the last FormatDate call, so a date property must have been
            ' read first for this to reflect today.
            Return DayofYearF()
        End Get
    End Property
    Public ReadOnly Property DayOfWeek As Integer
        Get
            Return GetDayOfWeek()
        End Get
    End Property
    Public ReadOnly Property CurrentYear As Integer
        Get
            ' The four-character year text from ShortDate is converted implicitly to Integer.
            Return CurrentYearF()
        End Get
    End Property
    Public ReadOnly Property CurrentMonth As String
        Get
            Return CurrentMothF()
        End Get
    End Property
    Public ReadOnly Property CurrentDay As String
        Get
            Return CurrentDayF()
        End Get
    End Property
#End Region

#Region "Numric void"

    ''' <summary>
    ''' Accepts 8 to 10 characters, so one-digit months and days pass, for example "1403/5/7".
    ''' Values go through Val, so a non-numeric part counts as 0 and fails the range checks.
    ''' </summary>
    Private Function IsValid(ByVal strDate As String) As Boolean
        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim dvd As String = "/"
        strYear = ""
        strMonth = ""
        strDay = ""
        strDate = Trim(strDate)

        If strDate.Length >= 8 And strDate.Length <= 10 Then
            Dim intLength As Integer = Len(strDate)
            Dim intCounter As Integer
            Dim ch As String
            Dim tSep As String = "/"
            Dim epos As Integer
            ' dvd tracks the parse state: "/" while searching for the first slash, then "" once
            ' the year is known, then "d" once the month is known. At that point the rest of the
            ' string becomes the day and the loop ends.
            For intCounter = 1 To intLength
                ch = Mid(strDate, intCounter, 1)
                If (ch = tSep) And (dvd = "/") Then
                    strYear = Mid(strDate, 1, intCounter - 1)
                    ch = ""
                    epos = intCounter
                End If
                If (Len(strYear) > 0) Then
                    dvd = ""
                End If
                If (ch = tSep) And (dvd = "") Then
                    strMonth = Mid(strDate, epos + 1, (intCounter - (epos + 1)))
                    ch = ""
                    epos = intCounter
                End If
                If (Len(strMonth) > 0) Then
                    dvd = "d"
                End If
                If (dvd = "d") Then
                    strDay = Mid(strDate, epos + 1, Len(strDate) - epos)
                    ch = ""
                    epos = intCounter
                    Exit For
                End If
            Next
            ' The year must be at least 1331. Months 1 to 6 allow days 1 to 31 and months 7 to 11
            ' allow days 1 to 30. Month 6 never reaches the second branch because the first branch
            ' catches it.
            If (Val(strYear) >= 1331) And (Val(strMonth) >= 1) And (Val(strMonth) <= 12) Then
                If (Val(strMonth) <= 6) And (Val(strMonth) >= 1) Then
                    If (Val(strDay) >= 1) And (Val(strDay) <= 31) Then
                        Return True
                    Else
                        Return False
                    End If
                ElseIf (Val(strMonth) <= 11) And (Val(strMonth) >= 6) Then
                    If (Val(strDay) >= 1) And (Val(strDay) <= 30) Then
                        Return True
                    Else
                        Return False
                    End If
                ElseIf Val(strMonth) = 12 Then
                    Dim xx As Integer = CInt(Val(strYear))
                    Dim i As Integer = 1201
                    Dim isk As Boolean
                    ' isk ends True only when the last step of i, counting from 1201 by 4, lands
                    ' on the year, that is, when year - 1201 is divisible by 4. Example: 1405 -
                    ' 1201 = 204, so 1405/12/30 is allowed, while 1403 gives 202 and allows only
                    ' up to day 29. This counts from 1201, unlike IsKhr4.
                    For i = 1201 To xx Step 4
                        If i = strYear Then
                            isk = True
                        Else
                            isk = False
                        End If
                    Next
                    If isk = False Then
                        If (Val(strDay) >= 1) And (Val(strDay) <= 29) Then
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        If (Val(strDay) >= 1) And (Val(strDay) <= 30) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Takes the first four characters as the year once CheckDate accepts the whole string, so
    ''' callers pass a full date such as "1403/12/30". mkb records whether the last step from 1331
    ''' by 4 equals the year, so the result is True exactly when year - 1331 is a multiple of 4.
    ''' Example: 1403 gives True and 1402 gives False. On a rejected string it shows a message box
    ''' and returns False.
    ''' </summary>
    Private Function IsKhr4(ByVal strDate As String) As Boolean
        Dim ab As String = Mid(strDate, 1, 4)
        If CheckDate(strDate) Then
            Dim x As Long = Val(ab)
            Dim i As Long = 1331
            Dim mkb As Boolean
            For i = 1331 To x Step 4
                If i = ab Then
                    mkb = True
                Else
                    mkb = False
                End If
                If i > ab Then Exit For
            Next
            Return mkb
        Else
            MsgBox(strDate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
    End Function

    ''' <summary>
    ''' Replaces the day with 01, so "1403/05/17" becomes "1403/05/01". It keeps exactly eight
    ''' characters, so the input needs the two-digit layout. The 1-to-7 index from ConvertDayNumber
    ''' selects a WeekDayName member, whose name is returned.
    ''' </summary>
    Private Function FindFirstName(ByVal strDate As String) As String
        Dim x As String = Mid(strDate, 1, 8) & "01"
        Dim dd As Integer = ConvertDayNumber(x)
        Dim detP As WeekDayName
        Select Case dd
            Case 5 '5 panj
                detP = WeekDayName.پنجشنبه
            Case 6 '6 jom
                detP = WeekDayName.جمعه
            Case 7 '7 sha
                detP = WeekDayName.شنبه
            Case 1 '1 yek
                detP = WeekDayName.يکشنبه
            Case 2 '2 do
                detP = WeekDayName.دوشنبه
            Case 3 '3 se
                detP = WeekDayName.Seshanbe
            Case 4 '4 cha
                detP = WeekDayName.چهارشنبه
            Case Else
                Return String.Empty
        End Select
        Return detP.ToString()
    End Function

    ''' <summary>
    ''' Uses the same first-of-month index as FindFirstName and returns it as digit text; the
    ''' Integer return values convert implicitly to String.
    ''' </summary>
    Private Function FirstDayNum(ByVal strDate As String) As String
        Dim x As String = Mid(strDate, 1, 8) & "01"
        Dim dd As Integer = ConvertDayNumber(x)
        Select Case dd
            Case 4
                Return 4
            Case 5
                Return 5
            Case 6
                Return 6
            Case 7
                Return 7
            Case 1
                Return 1
            Case 2
                Return 2
            Case 3
                Return 3
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Passes the first five characters of strDate to ConvertDayNumber and maps the index to a
    ''' WeekDayName member as FindFirstName does. Any index outside 1 to 7 returns String.Empty.
    ''' </summary>
    Private Function YearFirstDayName(ByVal strDate As String) As String
        Dim x As String = Mid(strDate, 1, 5) & ""
        Dim dd As Integer = ConvertDayNumber(x)
        Dim detP As WeekDayName
        Select Case dd
            Case 5
                detP = WeekDayName.پنجشنبه
            Case 6
                detP = WeekDayName.جمعه
            Case 7
                detP = WeekDayName.شنبه
            Case 1
                detP = WeekDayName.يکشنبه
            Case 2
                detP = WeekDayName.دوشنبه
            Case 3
                detP = WeekDayName.Seshanbe
            Case 4
                detP = WeekDayName.چهارشنبه
            Case Else
                Return String.Empty
        End Select
        Return detP.ToString()
    End Function

    ''' <summary>
    ''' splitDate1, splitDate2 and splitDate3 return the year, month and day by fixed position, but
    ''' only for a string that CheckDate accepts. Otherwise the empty result makes the date
    ''' ConvertDayNumber rebuilds fail its own check.
    ''' </summary>
    Private Function splitDate1(ByVal strdate As String) As String
        If (CheckDate(strdate) = True) Then
            Return Mid(strdate, 1, 4)
        Else
            Return ""
        End If
    End Function

    Private Function splitDate2(ByVal strdate As String) As String
        If (CheckDate(strdate) = True) Then
            Return Mid(strdate, 6, 2)
        Else
            Return ""
        End If
    End Function

    Private Function splitDate3(ByVal strdate As String) As String
        If (CheckDate(strdate) = True) Then
            Return Mid(strdate, 9, 2)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Adds the day to the days before _month taken from cmonthlen. Example: month 7, day 10 gives
    ''' 186 + 10 = 196. _month must be 1 to 12, because 0, its value before any FormatDate call,
    ''' indexes column -1 and throws. The two rows agree in columns 0 to 11, so IsLeapYear does not
    ''' change the result.
    ''' </summary>
    Private Function DayofYearF() As Integer
        If IsLeapYear(_year) Then
            Return cmonthlen(1, _month - 1) + _day
        Else
            Return cmonthlen(0, _month - 1) + _day
        End If
    End Function

    ''' <summary>
    ''' Starts from one weekday step per year since 1376, plus DayOfYear. For years after 1380 it
    ''' adds one for each IsLeapYear year from 1380 to _year - 1. For 1380 and earlier it subtracts
    ''' one for each such year from _year to 1380. Example: for 1403/01/01, k = 27 + 1 = 28. The
    ''' years 1383, 1387, 1391, 1395 and 1399 add 5, giving 33, and 33 Mod 7 = 5. TodayNameS gives
    ''' the same index 5 for that date.
    ''' </summary>
    Private Function GetDayOfWeek() As Integer
        Dim k As Integer = _year - 1376
        k += DayOfYear
        If _year > 1380 Then
            For i As Integer = 1380 To _year - 1
                If IsLeapYear(i) Then
                    k += 1
                End If
            Next
        Else
            For i As Integer = _year To 1380
                If IsLeapYear(i) = True Then
                    k -= 1
                End If
            Next
        End If
        Dim h As Integer = k Mod 7
        ' VB Mod keeps the sign of the dividend, so a negative k gives a remainder of -6 to -1,
        ' which is moved into 1 to 6.
        If (h < 0) Then
            h += 7
        End If
        Return If(h = 0, 7, h)
    End Function

    ''' <summary>
    ''' CurrentYearF, CurrentMothF and CurrentDayF each read the clock again through the short date
    ''' and take positions 1, 6 and 9.
    ''' </summary>
    Private Function CurrentYearF() As String
        Dim n As String = ReturnDate(DateFormat.ShortDate)
        Return Mid(n, 1, 4)
    End Function

    Private Function CurrentMothF() As String
        Dim n As String = ReturnDate(DateFormat.ShortDate)
        Return Mid(n, 6, 2)
    End Function

    Private Function CurrentDayF() As String
        Dim n As String = ReturnDate(DateFormat.ShortDate)
        Return Mid(n, 9, 2)
    End Function

    ''' <summary>
    ''' The month number of the checked date selects one of twelve month names. A rejected date
    ''' shows a message box and returns the initial empty co.
    ''' </summary>
    Private Function MonthNameOf(ByVal strDate As String) As String
        Dim co As String = ""
        If CheckDate(strDate) Then
            co = Val(splitDate2(strDate))
            Select Case Val(co)
                Case 1
                    co = "فروردین"
                Case 2
                    co = "اردیبهشت"
                Case 3
                    co = "خرداد"
                Case 4
                    co = "تیر"
                Case 5
                    co = "امرداد"
                Case 6
                    co = "شهریرور"
                Case 7
                    co = "مهر"
                Case 8
                    co = "ابان"
                Case 9
                    co = "اذر"
                Case 10
                    co = "دی"
                Case 11
                    co = "بهمن"
                Case 12
                    co = "اسفند"
            End Select
        Else
            MsgBox(strDate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return co
    End Function

    Private Function MonthNameSF() As String
        ' Uses the same name table as MonthNameOf, applied to the month of the short date just
        ' computed from the clock. If Val matches no case, the two-digit text is returned
        ' unchanged.
        Dim co As String = Mid(ReturnDate(DateFormat.ShortDate), 6, 2)
        Select Case Val(co)
            Case 1
                co = "فروردین"
            Case 2
                co = "اردیبهشت"
            Case 3
                co = "خرداد"
            Case 4
                co = "تیر"
            Case 5
                co = "امرداد"
            Case 6
                co = "شهریرور"
            Case 7
                co = "مهر"
            Case 8
                co = "ابان"
            Case 9
                co = "اذر"
            Case 10
                co = "دی"
            Case 11
                co = "بهمن"
            Case 12
                co = "اسفند"
        End Select
        Return co
    End Function

    ''' <summary>
    ''' Uses the same day number as ConvertDate. The remainder mod 7, minus one, gives the day
    ''' index; -1 becomes 6 and 0 becomes 7. The week runs from index 1, Saturday, to 7, Friday.
    ''' Example: jd = 3508, and 3508 Mod 7 = 1, so the index is 7.
    ''' </summary>
    Private Function TodayNameS(ByVal strdate As String) As String
        Dim dv As String = ""

        If (CheckDate(strdate) = True) Then
            Dim mm As Double
            Dim yy As Double
            Dim xx As Double
            Dim ss As Double
            Dim hh As Double
            Dim dd As Double
            Dim jd As Double
            Dim dvdd As Boolean

            yy = Mid(strdate, 1, 4)
            ' mm is the zero-based month, so a checked date gives 0 to 11.
            mm = Mid(strdate, 6, 2) - 1
            dd = Mid(strdate, 9, 2)
            yy = yy - 1331
            yy = (yy * 365)
            yy = yy + Fix((yy \ 365) / 4)

            If (IsKhr4(Mid(strdate, 1, 4) & "/12/30") = True) Then
                yy = yy - 1
            End If

            If (mm <= 6) Then
                xx = mm * 31
            End If

            If (Val(mm) >= 7) And (Val(mm) <= 11) Then
                xx = 186
                ss = (mm - 6) * 30
            End If

            If (mm = 12) Then
                xx = 186
                ss = (mm - 6) * 30
                hh = 29
            End If

            jd = dd + yy + xx + ss + hh
            ' jd Mod 7 runs from 0 to 6, so dv is -1 to 5 before the fix-ups below. Example:
            ' 1403/01/01 gives jd = 26298, remainder 6, so the index is 5.
            dv = (jd Mod 7) - 1
            If ((jd Mod 7) - 1) = -1 Then
                dv = 6
            End If
            If (((jd Mod 7) - 1) = 0) Then
                dvdd = True
            Else
                dvdd = False
            End If
            If dvdd = True Then dv = 7
            dv = Val(dv)
            ' dv holds text, so the cases compare it as a string. For a rejected date dv keeps its
            ' initial value.
            Select Case dv
                Case "1"
                    dv = "شنبه"
                Case "2"
                    dv = "یکشنبه"
                Case "3"
                    dv = "دوشنبه"
                Case "4"
                    dv = "سه شنبه"
                Case "5"
                    dv = "چهارشنبه"
                Case "6"
                    dv = "پنجشنبه"
                Case "7"
                    dv = "جمعه"
            End Select
        Else
            MsgBox(strdate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return dv
    End Function

    ''' <summary>
    ''' DayOfWeek numbers Sunday as 0 through Saturday as 6, so k runs from 1 for Sunday to 7 for
    ''' Saturday. This is not the Saturday-first index used by GetDayOfWeek and TodayNameS.
    ''' </summary>
    Private Function getCurrentDayWeek() As Integer
        Dim k As Integer = CInt(DateTime.Now.DayOfWeek) + 1
        If k < 8 Then
            Return k
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Returns a day number with 1331/01/01 as 0. For year Y, with n = Y - 1331, it takes 365n + n
    ''' \ 4, subtracts 1 when IsKhr4 accepts Y, then adds 31 per month for months before the
    ''' seventh, or 186 plus 30 per month after that, plus the day. Example: 1403/01/01 gives 26280
    ''' + 18 - 1 + 1 = 26298, and 1331/12/30 gives 0 - 1 + 336 + 30 = 365.
    ''' </summary>
    Private Function ConvertDate(ByVal strDate As String) As Long
        Dim ddsod As Long
        Dim yy As Double
        Dim mm As Double
        Dim dd As Double
        Dim xx As Double
        Dim ss As Double
        Dim hh As Double
        If (CheckDate(strDate) = True) Then
            yy = Mid(strDate, 1, 4)
            mm = Mid(strDate, 6, 2) - 1
            dd = Mid(strDate, 9, 2)
            yy = yy - 1331
            yy = (yy * 365)
            ' yy \ 365 recovers n, so Fix(n / 4) adds one day for every four years already passed.
            yy = yy + Fix((yy \ 365) / 4)

            If (IsKhr4(Mid(strDate, 1, 4) & "/12/30") = True) Then
                yy = yy - 1
            End If

            If (mm <= 6) Then
                xx = mm * 31
            End If

            If (Val(mm) >= 7) And (Val(mm) <= 11) Then
                xx = 186
                ss = (mm - 6) * 30
            End If

            If (mm = 12) Then
                xx = 186
                ss = (mm - 6) * 30
                hh = 29
            End If
            Dim mj As Double = dd + yy + xx + ss + hh
            ' A rejected date leaves ddsod at 0, the same value that 1331/01/01 produces.
            ddsod = mj
        Else
            MsgBox(strDate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return ddsod
    End Function

    Private Function _TodayName() As String
        ' yok is DateTime.Now.DayOfWeek + 1 held as text, and yok + 1 is numeric addition. So dn
        ' is DayOfWeek + 2 with 8 wrapped to 1. Example: Sunday (0) gives 2 and Saturday (6) gives
        ' 1.
        Dim yok As String = DateTime.Now.DayOfWeek + 1
        Dim dn As String
        If yok + 1 >= 8 Then
            dn = 1
        Else
            dn = yok + 1
        End If
        Select Case dn
            Case "1"
                dn = "دوشنبه"
            Case "2"
                dn = ""
            Case "3"
                dn = "چهارشنبه"
            Case "4"
                dn = "یکشنبه"
            Case "5"
                dn = ""
            Case "6"
                dn = "جمعه"
            Case "7"
                dn = "شنبه"
        End Select
        Return dn
    End Function

    ''' <summary>
    ''' Difference of the two ConvertDate day numbers, positive when date1 is later. Example:
    ''' 1331/12/30 against 1331/01/01 gives 365 - 0 = 365.
    ''' </summary>
    Private Function CalcDate(ByVal date1 As String, ByVal date2 As String) As Long
        Dim a As Long = ConvertDate(date1)
        Dim b As Long = ConvertDate(date2)
        Return a - b
    End Function

    ''' <summary>
    ''' Takes a Gregorian date string that IsDate accepts and counts days from 22/9/1931 with
    ''' DateDiff. It then splits the count into year, month and day with the same loop and month
    ''' rules as ReturnDate. Both strings are parsed with the current culture's date rules.
    ''' </summary>
    Private Function ConvDate(ByVal strDate As String) As String
        Dim yy As Double
        Dim mm As Double
        Dim As1 As String = ""
        Dim As2 As String = ""
        Dim result As String = ""
        If IsDate(strDate) Then
            mm = DateDiff("d", "22/9/1931", strDate)
            Dim dh As Integer = 4
            Do While mm >= 365
                mm -= 365
                dh -= 1
                If (dh = 0) Then
                    dh = 4
                    mm -= 1
                End If
                yy += 1
            Loop
            yy = yy + 1331
            Dim m As String = "" & yy & "/12/30"
            If IsKhr4(m) Then mm += 1
            If Val(mm) <= 186 Then
                As1 = mm \ 31 + 1
                As2 = mm Mod 31
                If Val(As2) = 0 Then
                    As1 = Val(As1) - 1
                    As2 = 31
                End If
            End If
            If (Val(mm) >= 187 And mm <= 336) Then
                mm -= 186
                As1 = mm \ 30
                As2 = mm Mod 30
                If As2 = 0 Then
                    As1 = Val(As1) - 1
                    As2 = 30
                End If
                As1 = Val(As1) + 7
            End If
            If Val(mm) >= 337 Then
                As1 = 12
                As2 = mm - 336
            End If
            Dim m2 As String = "" & yy - 1 & "/12/30"
            If Val(As1) = 0 And Val(As2) = 31 Then
                As1 = 12
                If IsKhr4(m2) Then
                    As1 = 12
                    yy = Val(yy) - 1
                    As2 = 30
                Else
                    As2 = 29
                    As1 = 12
                    yy = Val(yy) - 1
                End If
            Else
            End If
            If Val(As1) = 12 And Val(As2) = 31 Then
                As1 = 12
                As2 = 30
            End If
            If Val(As1) <= 9 Then
                As1 = "0" & As1
            End If
            If Val(As2) <= 9 Then
                As2 = "0" & As2
            End If
            result = yy & "/" & As1 & "/" & As2
        Else
            MsgBox(strDate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Goes the other way: adds the ConvertDate day number to 22/9/1931, so 1331/01/01 (day 0) maps
    ''' to that Gregorian date itself. The Date is turned into text with the current culture.
    ''' </summary>
    Private Function ConvertToMiladi(ByVal strDate As String) As String
        Dim result As String = ""
        Dim days As Double
        Dim mondate As Date = "22/9/1931"
        If CheckDate(strDate) Then
            days = ConvertDate(strDate)
            result = DateAdd(DateInterval.Day, days, mondate)
        Else
            MsgBox(strDate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Moves date1 by date2 days on the ConvertDate day number and converts the total back with the
    ''' ReturnDate algorithm. Example: 1331/01/01 plus 0 gives day 0, which becomes 1331/01/01
    ''' again. Plus 365 passes the loop once with 0 left, and the zero-count correction gives
    ''' 1331/12/30.
    ''' </summary>
    Private Function AddDate(ByVal date1 As String, ByVal date2 As Long) As String
        Dim yy As Double = 0
        Dim mm As Double
        Dim asx As String = ""
        Dim As1 As String = ""
        Dim As2 As String = ""
        If CheckDate(date1) = True Then
            Dim tt As Double = ConvertDate(date1)
            tt = tt + date2
            mm = tt
            Dim hh As Integer = 4
            Do While mm >= 365
                mm -= 365
                hh -= 1
                If hh = 0 Then
                    hh = 4
                    mm -= 1
                End If
                yy += 1
            Loop
            yy = yy + 1331
            Dim m As String = "" & yy & "/12/30"
            If IsKhr4(m) = True Then mm += 1
            If Val(mm) <= 186 Then
                As1 = mm \ 31 + 1
                As2 = mm Mod 31
                If Val(As2) = 0 Then
                    As1 = Val(As1) - 1
                    As2 = 31
                End If
            End If
            If (Val(mm) >= 187 And mm <= 336) Then
                mm -= 186
                As1 = mm \ 30
                As2 = mm Mod 30
                If As2 = 0 Then
                    As1 = Val(As1) - 1
                    As2 = 30
                End If
                As1 = Val(As1) + 7
            End If
            If Val(mm) >= 337 Then
                As1 = 12
                As2 = mm - 336
            End If
            Dim m2 As String = "" & yy - 1 & "/12/30"
            If Val(As1) = 0 And Val(As2) = 31 Then
                As1 = 12
                If IsKhr4(m2) Then
                    As1 = 12
                    yy -= 1
                    As2 = 30
                Else
                    As2 = 29
                    As1 = 12
                    yy -= 1
                End If
            Else
            End If
            If Val(As1) = 12 And Val(As2) = 31 Then
                As1 = 12
                As2 = 30
            End If
            If Val(As1) <= 9 Then
                As1 = "0" & As1
            End If
            If Val(As2) <= 9 Then
                As2 = "0" & As2
            End If
            asx = yy & "/" & As1 & "/" & As2
        Else
            MsgBox(date1 & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return asx
    End Function

    ''' <summary>
    ''' Same as AddDate but subtracts the days. The year counter fr is text that Val turns back into
    ''' a number on each loop step.
    ''' </summary>
    Private Function MinusDate(ByVal date1 As String, ByVal date2 As Long) As String
        Dim mm As Double
        Dim As1 As String = ""
        Dim fr As String = ""
        Dim asx As String = ""
        Dim As2 As String = ""
        If CheckDate(date1) = True Then
            Dim tt As Double = ConvertDate(date1)
            tt = tt - date2
            mm = tt
            Dim hh As Integer = 4
            Do While mm >= 365
                mm -= 365
                hh -= 1
                If hh = 0 Then
                    hh = 4
                    mm -= 1
                End If
                fr = Val(fr) + 1
            Loop
            fr = fr + 1331
            Dim fm As String = fr & "/12/30"
            If IsKhr4(fm) = True Then mm += 1
            If Val(mm) <= 186 Then
                As1 = mm \ 31 + 1
                As2 = mm Mod 31
                If Val(As2) = 0 Then
                    As1 = Val(As1) - 1
                    As2 = 31
                End If
            End If
            If (Val(mm) >= 187 And mm <= 336) Then
                mm -= 186
                As1 = mm \ 30
                As2 = mm Mod 30
                If As2 = 0 Then
                    As1 = Val(As1) - 1
                    As2 = 30
                End If
                As1 = Val(As1) + 7
            End If
            If Val(mm) >= 337 Then
                As1 = 12
                As2 = mm - 336
            End If
            Dim m2 As String = fr - 1 & "/12/30"
            If Val(As1) = 0 And Val(As2) = 31 Then
                As1 = 12
                If IsKhr4(m2) Then
                    As1 = 12
                    fr -= 1
                    As2 = 30
                Else
                    As2 = 29
                    As1 = 12
                    fr -= 1
                End If
            Else
            End If
            If Val(As1) = 12 And Val(As2) = 31 Then
                As1 = 12
                As2 = 30
            End If
            If Val(As1) <= 9 Then
                As1 = "0" & As1
            End If
            If Val(As2) <= 9 Then
                As2 = "0" & As2
            End If
            asx = fr & "/" & As1 & "/" & As2
        Else
            MsgBox(date1 & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return asx
    End Function

    Private Function TranNum(ByVal cnu As Long) As String
        Dim adt As String = ""
        cnu = Val(cnu)
        If cnu >= 1 And cnu <= 12 Then
            Select Case cnu
                Case "1"
                    cnu = "اردیبهشت"
                Case "2"
                    cnu = "فروردین"
                Case "3"
                    cnu = "خرداد"
                Case "4"
                    cnu = "تیر"
                Case "5"
                    cnu = "امرداد"
                Case "6"
                    cnu = "شهریرور"
                Case "7"
                    cnu = "مهر"
                Case ""
                    cnu = "ابان"
                Case ""
                    cnu = "اذر"
                Case ""
                    cnu = "دی"
                Case ""
                    cnu = "بهمن"
                Case ""
                    cnu = "اسفند"
            End Select
        Else
            MsgBox(cnu + "no valid", MsgBoxStyle.Critical, "Error")
        End If
        Return adt
    End Function

    ''' <summary>
    ''' Rebuilds the date from splitDate1 to splitDate3, so a string CheckDate rejects stays
    ''' rejected and is reported here. It then computes the ConvertDate day number and the same
    ''' 1-to-7 index as TodayNameS, returned as an Integer, or 0 after a rejected date.
    ''' </summary>
    Private Function ConvertDayNumber(ByVal strDate As String) As Integer
        Dim ddsod As Integer
        Dim yy As Double
        Dim mm As Double
        Dim dd As Double
        Dim xx As Double
        Dim ss As Double
        Dim hh As Double
        strDate = splitDate1(strDate) & "/" & splitDate2(strDate) & "/" & splitDate3(strDate)
        If (CheckDate(strDate) = True) Then
            yy = Mid(strDate, 1, 4)
            mm = Mid(strDate, 6, 2) - 1
            dd = Mid(strDate, 9, 2)
            yy = yy - 1331
            yy = (yy * 365)
            yy = yy + Fix((yy \ 365) / 4)

            If (IsKhr4(Mid(strDate, 1, 4) & "/12/30") = True) Then
                yy = yy - 1
            End If

            If (mm <= 6) Then
                xx = mm * 31
            End If

            If (Val(mm) >= 7) And (Val(mm) <= 11) Then
                xx = 186
                ss = (mm - 6) * 30
            End If

            If (mm = 12) Then
                xx = 186
                ss = (mm - 6) * 30
                hh = 29
            End If
            Dim mj As Double = dd + yy + xx + ss + hh
            ddsod = mj Mod 7 - 1
            If mj Mod 7 - 1 = -1 Then
                ddsod = 6
            End If
            If mj Mod 7 - 1 = 0 Then
                ddsod = 7
            End If
            ddsod = Val(ddsod)
        Else
            MsgBox(strDate & " is not work!", MsgBoxStyle.Critical, "Error")
        End If
        Return ddsod
    End Function

    ''' <summary>
    ''' 33-year cycle: a year is leap when its remainder mod 33 is 1, 5, 9, 13, 17, 22, 26 or 30.
    ''' Example: 1403 Mod 33 = 17, which is leap, while 1402 Mod 33 = 16 is not. This rule is
    ''' separate from IsKhr4, which MonthLength, ConvertDate and the day-count loops use.
    ''' </summary>
    Private Function IsLeapYear(ByVal yr As Integer) As Boolean
        Dim h As Integer = yr Mod 33
        If h = 1 Or h = 5 Or h = 9 Or h = 13 Or h = 17 Or h = 22 Or h = 26 Or h = 30 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds today's date as "yyyy/mm/dd" and then formats it. A mode other than LongDate or
    ''' ShortDate returns the unformatted string. Example: a count of 0 skips the loop, giving 1331;
    ''' IsKhr4 accepts 1331, so the count becomes 1 and the date is 1331/01/01.
    ''' </summary>
    Private Function ReturnDate(ByVal mode As DateFormat) As Object
        Dim result As Object
        Dim As1 As String = ""
        Dim As2 As String = ""
        Dim yy As Double
        Dim mm As Double
        ' Days from 1331/01/01 (1952/03/20) to now.
        mm = DateDiff("d", #3/20/1952#, DateTime.Now)
        Dim i As Integer = 4
        ' i counts down from 4, so every fourth pass removes 366 days instead of 365.
        Do While mm >= 365
            mm -= 365
            i -= 1
            If (i = 0) Then
                i = 4
                mm -= 1
            End If
            yy += 1
        Loop
        yy = yy + 1331
        Dim yy2 As String = "" & yy & "/12/30"
        If IsKhr4(yy2) Then mm += 1
        ' mm is now a one-based day of the year. Up to 186 the months have 31 days: month = mm \
        ' 31 + 1 and day = mm Mod 31, where a zero day means day 31 of the month before. Example:
        ' 31 gives 2 and 0, corrected to month 1, day 31.
        If Val(mm) <= 186 Then
            As1 = mm \ 31 + 1
            As2 = mm Mod 31
            If Val(As2) = 0 Then
                As1 = Val(As1) - 1
                As2 = 31
            End If
        End If
        ' Days 187 to 336 fall in the 30-day months 7 to 11. Example: 216 becomes 30, giving 1 and
        ' 0, corrected to 0 and 30, so month 7, day 30.
        If (Val(mm) >= 187 And mm <= 336) Then
            mm -= 186
            As1 = mm \ 30
            As2 = mm Mod 30
            If As2 = 0 Then
                As1 = Val(As1) - 1
                As2 = 30
            End If
            As1 = Val(As1) + 7
        End If
        ' From day 337 the month is 12 and the day is the remainder, so 366 gives day 30.
        If Val(mm) >= 337 Then
            As1 = 12
            As2 = mm - 336
        End If
        Dim yy3 As String = "" & yy - 1 & "/12/30"
        ' A count of 0 yields month 0, day 31, which means the last day of the previous year. The
        ' year drops by one and the day becomes 30 or 29 depending on IsKhr4 for that year.
        ' Example: 365 days pass the loop once and leave 0 in 1332, so the result is 1331/12/30.
        If Val(As1) = 0 And Val(As2) = 31 Then
            As1 = 12
            If IsKhr4(yy3) Then
                As1 = 12
                yy -= 1
                As2 = 30
            Else
                As2 = 29
                As1 = 12
                yy -= 1
            End If
        Else
        End If
        ' A count of 367 would give month 12, day 31, which is clamped to 30.
        If Val(As1) = 12 And Val(As2) = 31 Then
            As1 = 12
            As2 = 30
        End If
        ' The padding keeps the fixed 10-character layout that CheckDate and the Mid offsets
        ' require.
        If Val(As1) <= 9 Then As1 = "0" & As1
        If Val(As2) <= 9 Then As2 = "0" & As2
        result = yy & "/" & As1 & "/" & As2
        ' Both branches go through FormatDate, which also stores _year, _month and _day for
        ' DayOfYear and DayOfWeek.
        Select Case mode
            Case DateFormat.LongDate
                result = FormatDate(result, DateFormat.LongDate)
            Case DateFormat.ShortDate
                result = FormatDate(result, DateFormat.ShortDate)
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Returns the hour or minute text of an "h:m" string. With any other number of colons the
    ''' function result is never assigned, so it returns Nothing.
    ''' </summary>
    Private Function TimeDateHir(ByVal timedate As String, ByVal tt As TimePart) As String
        If timedate.Split(":").Length = 2 Then
            Select Case tt
                Case TimePart.Hour
                    TimeDateHir = timedate.Split(":").GetValue(0)
                Case TimePart.Minut
                    TimeDateHir = timedate.Split(":").GetValue(1)
            End Select
        Else
            timedate = ""
        End If
    End Function

    Private Function timecon(ByVal time As String) As String
        ' Pads both parts to two digits through Val, so "7:5" becomes "07:05". Val also drops
        ' trailing text, so "7am:5" gives "07:05" as well. Input without exactly one colon gives
        ' "00:00".
        timecon = "00:00"
        If time.Split(":").Length = 2 Then
            If Val(TimeDateHir(time, TimePart.Hour)) < 10 Then
                timecon = "0" & Val(TimeDateHir(time, TimePart.Hour)).ToString
            Else
                timecon = Val(TimeDateHir(time, TimePart.Hour)).ToString
            End If

            If Val(TimeDateHir(time, TimePart.Minut)) < 10 Then
                timecon += ":0" & Val(TimeDateHir(time, TimePart.Minut)).ToString
            Else
                timecon += ":" & Val(TimeDateHir(time, TimePart.Minut)).ToString
            End If
        Else
            Return "00:00"
        End If
    End Function

    ''' <summary>
    ''' Accepts "h:m" with an hour from 0 to 23 and a minute from 0 to 59, so "23:59" is True and
    ''' "9:75" is False. CDbl parses the parts, so they must be numeric.
    ''' </summary>
    Private Function istime(ByVal time As String) As Boolean
        If time.Split(":").Length = 2 Then
            If (CDbl(TimeDateHir(time, TimePart.Hour))) < 0 Or (CDbl(TimeDateHir(time, TimePart.Hour))) > 23 Or (CDbl(TimeDateHir(time, TimePart.Minut))) < 0 Or (CDbl(TimeDateHir(time, TimePart.Minut))) > 59 Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Splits on "/" and returns the requested part without checking it. A string without exactly
    ''' three parts returns an empty result, which Val in FormatDate turns into 0.
    ''' </summary>
    Private Function DateDiveHir(ByVal timedate As String, ByVal tt As DatePart) As String
        If timedate.Split("/").Length = 3 Then
            Select Case tt
                Case DatePart.Year
                    DateDiveHir = timedate.Split("/").GetValue(0)
                Case DatePart.month
                    DateDiveHir = timedate.Split("/").GetValue(1)
                Case DatePart.day
                    DateDiveHir = timedate.Split("/").GetValue(2)
            End Select
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Parses strDate into _year, _month and _day before formatting, which overwrites the
    ''' module-wide state read by DayofYearF and GetDayOfWeek. LongDate casts the weekday index to
    ''' WeekDayName and _month to MonthName and joins their member names with the day and year.
    ''' ShortDate pads the month and day to two digits. Any other mode returns Nothing.
    ''' </summary>
    Private Function FormatDate(ByVal strDate As String, ByVal mode As DateFormat) As String
        Dim result As String = Nothing
        _year = CInt(Val(DateDiveHir(strDate, DatePart.Year)))
        _month = CInt(Val(DateDiveHir(strDate, DatePart.month)))
        _day = CInt(Val(DateDiveHir(strDate, DatePart.day)))
        Select Case mode
            Case DateFormat.LongDate
                ' DayOfWeek must be read after the three assignments above, because it computes
                ' from them.
                Dim wd As WeekDayName = CType(DayOfWeek, WeekDayName)
                Dim mn As MonthName = CType(_month, MonthName)
                result = wd.ToString() & "" & _day & "" & mn.ToString() & "" & _year
            Case DateFormat.ShortDate
                Dim sm As String
                If _month < 10 Then
                    sm = "0" & _month.ToString()
                Else
                    sm = _month.ToString()
                End If
                Dim sd As String
                If _day < 10 Then
                    sd = "0" & _day.ToString()
                Else
                    sd = _day.ToString()
                End If
                result = _year & "/" & sm & "/" & sd
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Uses the same slash splitting as IsValid but without range checks. Val removes leading zeros
    ''' from the month and day, and single digits are then padded, so "1403/5/7" becomes
    ''' "1403/05/07".
    ''' </summary>
    Private Function NormalizeDate(ByVal strDate As String) As String
        Dim strYear As String = ""
        Dim strMonth As String = ""
        Dim strDay As String = ""
        Dim dvd As String = "/"
        Dim intCounter As Integer
        Dim epos As Integer
        strDate = Trim(strDate)
        Dim intLength As Integer = Len(strDate)
        For intCounter = 1 To intLength
            Dim ch As String = Mid(strDate, intCounter, 1)
            If (ch = "/") And (dvd = "/") Then
                strYear = Mid(strDate, 1, intCounter - 1)
                ch = ""
                epos = intCounter
            End If
            If (Len(strYear) > 0) Then
                dvd = ""
            End If
            If (ch = "/") And (dvd = "") Then
                strMonth = Val(Mid(strDate, epos + 1, (intCounter - (epos + 1))))
                ch = ""
                epos = intCounter
            End If
            If (Len(strMonth) > 0) Then
                dvd = "d"
            End If
            If (dvd = "d") Then
                strDay = Val(Mid(strDate, epos + 1, Len(strDate) - epos))
                ch = ""
                epos = intCounter
                Exit For
            End If
        Next
        If Val(strDay) <= 9 Then strDay = "0" & strDay
        If Val(strMonth) <= 9 Then strMonth = "0" & strMonth
        Return strYear & "/" & strMonth & "/" & strDay
    End Function

    ''' <summary>
    ''' Strict format check: exactly 10 characters, split around the first two slashes into a
    ''' 4-character year, 2-character month and 2-character day. It then requires a year of at least
    ''' 1331, a month from 1 to 12 and a day from 1 to 31. No per-month day limit is applied, so
    ''' "1403/07/31" passes, while "1403/7/31" fails on length.
    ''' </summary>
    Private Function CheckDate(ByVal strDate As String) As Boolean
        Dim result As Boolean
        Dim strYear As String = ""
        Dim strMonth As String = ""
        Dim strDay As String = ""
        Dim okYear As Boolean
        Dim okMonth As Boolean
        Dim okDay As Boolean
        Dim dvd As String = "/"
        Dim intCounter As Integer
        Dim epos As Integer
        If Len(strDate) = 10 Then
            Dim intLength As Integer = Len(strDate)
            For intCounter = 1 To intLength
                Dim ch As String = Mid(strDate, intCounter, 1)
                If (ch = "/") And (dvd = "/") Then
                    strYear = Mid(strDate, 1, intCounter - 1)
                    ch = ""
                    epos = intCounter
                End If
                If (Len(strYear) > 0) Then
                    dvd = ""
                    If Len(strYear) = 4 Then
                        okYear = True
                    Else
                        okYear = False
                    End If
                End If
                If (ch = "/") And (dvd = "") Then
                    strMonth = Mid(strDate, epos + 1, (intCounter - (epos + 1)))
                    ch = ""
                    epos = intCounter
                End If
                If (Len(strMonth) > 0) Then
                    dvd = "d"
                    If Len(strMonth) = 2 Then
                        okMonth = True
                    Else
                        okMonth = False
                    End If
                End If
                If (dvd = "d") Then
                    strDay = Mid(strDate, epos + 1, Len(strDate) - epos)
                    ch = ""
                    epos = intCounter
                    If Len(strDay) = 2 Then
                        okDay = True
                    Else
                        okDay = False
                    End If
                    Exit For
                End If
            Next
            ' The three flags come from the last time each part was seen. A 10-character string
            ' with fewer than two slashes never sets okDay, so the result stays False.
            If okYear And okMonth And okDay Then
                If CDbl(strYear) >= 1331 And CDbl(strMonth) >= 1 And CDbl(strMonth) <= 12 And CDbl(strDay) >= 1 And CDbl(strDay) <= 31 Then result = True
            Else
                result = False
            End If
        Else
            result = False
        End If
        Return result
    End Function

#End Region
End Module
End Namespace
