Imports FENTEDOR.BaseTools
Imports FENTEDOR.BaseTools.SunCalendar

' The calendars convert known dates, across a Persian leap year's end and a year turn.
Public Class CalendarTests

    <Fact>
    Public Sub CalendarConvertsGregorianToJalali()
        Dim cal As New Calendar
        ' The three inputs use slash, dash and compact eight-digit layouts for the same kind of
        ' Gregorian date, and each result comes back slash-separated with zero-padded month and
        ' day.
        Assert.Equal("1379/01/01", cal.GregorianToJalali("2000/03/20"))
        ' 20 March 2021 is the 30th day of the last month of 1399, the extra day of a leap year,
        ' and the next Gregorian day on the following line opens 1400.
        Assert.Equal("1399/12/30", cal.GregorianToJalali("2021-03-20"))
        Assert.Equal("1400/01/01", cal.GregorianToJalali("20210321"))
        ' February has no 30th day, so the converter returns an empty string here instead of
        ' throwing.
        Assert.Equal("", cal.GregorianToJalali("2021/02/30"))
    End Sub

    <Fact>
    Public Sub CalendarConvertsJalaliToGregorianAndHijriOnTheYearTurn()
        Dim cal As New Calendar
        ' These are the reverse conversions of the same two days, so they round-trip with the
        ' Gregorian-to-Jalali checks in the test above.
        Assert.Equal("2021/03/20", cal.JalaliToGregorian("1399/12/30"))
        Assert.Equal("2021/03/21", cal.JalaliToGregorian("1400/01/01"))
        ' The two consecutive Jalali days across the Persian year turn must give consecutive Hijri
        ' days, 07 then 08 of month 08 of 1442.
        Assert.Equal("1442/08/07", cal.JalaliToHijri("1399/12/30"))
        Assert.Equal("1442/08/08", cal.JalaliToHijri("1400/01/01"))
    End Sub

    <Fact>
    Public Sub CalendarConvertsTheCompactJalaliLayout()
        Dim cal As New Calendar
        ' The compact yyyymmdd Jalali input must give the same results as the slashed "1399/12/30"
        ' in the test above.
        Assert.Equal("2021/03/20", cal.JalaliToGregorian("13991230"))
        Assert.Equal("1442/08/07", cal.JalaliToHijri("13991230"))
    End Sub

    <Fact>
    Public Sub SunCalendarConvertsKnownDatesAndLeapYearEnds()
        ' 1399 is a Persian leap year (its last month has 30 days); 1400 is not.
        Assert.Equal("1379/01/01", SunCalendar.SunCalendar.Miladi2Shamsi("2000/03/20"))
        Assert.Equal("1399/12/30", SunCalendar.SunCalendar.Miladi2Shamsi("2021/03/20"))
        Assert.Equal("1400/01/01", SunCalendar.SunCalendar.Miladi2Shamsi("2021/03/21"))
        ' The same Gregorian date, 20 March, ends 1400 on day 29 of month 12, one day shorter than
        ' 1399, because 1400 is not a leap year.
        Assert.Equal("1400/12/29", SunCalendar.SunCalendar.Miladi2Shamsi("2022/03/20"))
        ' The Gregorian year turn falls inside the Persian year: 1 January 2022 is day 11 of month
        ' 10 of 1400.
        Assert.Equal("1400/10/11", SunCalendar.SunCalendar.Miladi2Shamsi("2022/01/01"))
        Assert.True(SunCalendar.SunCalendar.IsKabiseh(1399))
        Assert.False(SunCalendar.SunCalendar.IsKabiseh(1400))
    End Sub

    <Fact>
    Public Sub SunCalendarConvertsShamsiToMiladiAcrossLeapYearEnd()
        ' The expected values are built at midnight, so Assert.Equal on DateTime passes only if
        ' the returned date carries no time of day.
        Assert.Equal(New DateTime(2000, 3, 20), SunCalendar.SunCalendar.Shamsi2MiladiD("1379/01/01"))
        Assert.Equal(New DateTime(2021, 3, 20), SunCalendar.SunCalendar.Shamsi2MiladiD("1399/12/30"))
        Assert.Equal(New DateTime(2021, 3, 21), SunCalendar.SunCalendar.Shamsi2MiladiD("1400/01/01"))
        Assert.Equal(New DateTime(2022, 3, 20), SunCalendar.SunCalendar.Shamsi2MiladiD("1400/12/29"))
    End Sub

    <Fact>
    Public Sub NowCurrentGivesTodaysPersianDateParts()
        ' The expected parts come from .NET's own PersianCalendar for the same moment, so
        ' SunCalendar.Now is checked against the framework's calendar.
        Dim pc As New Globalization.PersianCalendar
        Dim today As DateTime = DateTime.Now
        Assert.Equal(pc.GetYear(today), SunCalendar.Now.Current.CurrentYear)
        ' Month and day are compared as two-digit strings such as "03", while the year is compared
        ' as an integer.
        Assert.Equal(pc.GetMonth(today).ToString("00"), SunCalendar.Now.Current.CurrentMonth)
        Assert.Equal(pc.GetDayOfMonth(today).ToString("00"), SunCalendar.Now.Current.CurrentDay)
        ' Sunday first, as DayOfWeek counts.
        Dim names = {"یکشنبه", "دوشنبه", "سه شنبه", "چهارشنبه", "پنجشنبه", "جمعه", "شنبه"}
        ' DayOfWeek's integer value, with Sunday as 0, indexes the names array directly.
        Assert.Equal(names(today.DayOfWeek), SunCalendar.Now.Current.TodayName)
    End Sub

    <Fact>
    Public Sub SunCalendarNamesMonthsAndWeekdays()
        ' 1400/01/06 is Friday, 26 March 2021.
        Assert.Equal("فروردين", SunCalendar.SunCalendar.ShamsiMonthName(1))
        Assert.Equal("جمعه", SunCalendar.SunCalendar.ShamsiWeekDay("1400/01/06"))
    End Sub

End Class
