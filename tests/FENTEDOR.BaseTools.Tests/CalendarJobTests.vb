Imports FENTEDOR.BaseTools
Imports FENTEDOR.BaseTools.SunCalendar

' Job 7: the calendars convert known dates, across a Persian leap year's end and a year turn.
Public Class CalendarJobTests

    <Fact>
    Public Sub CalendarConvertsBetweenGregorianJalaliAndHijri()
        Dim cal As New Calendar
        Assert.Equal("1379/01/01", cal.GregorianToJalali("2000/03/20"))
        Assert.Equal("1399/12/30", cal.GregorianToJalali("2021-03-20"))
        Assert.Equal("1400/01/01", cal.GregorianToJalali("20210321"))
        Assert.Equal("", cal.GregorianToJalali("2021/02/30"))
    End Sub

    <Fact>
    Public Sub SunCalendarConvertsKnownDatesAndLeapYearEnds()
        ' 1399 is a Persian leap year (its last month has 30 days); 1400 is not.
        Assert.Equal("1379/01/01", SunCalendar.SunCalendar.Miladi2Shamsi("2000/03/20"))
        Assert.Equal("1399/12/30", SunCalendar.SunCalendar.Miladi2Shamsi("2021/03/20"))
        Assert.Equal("1400/01/01", SunCalendar.SunCalendar.Miladi2Shamsi("2021/03/21"))
        Assert.Equal("1400/12/29", SunCalendar.SunCalendar.Miladi2Shamsi("2022/03/20"))
        Assert.Equal("1400/10/11", SunCalendar.SunCalendar.Miladi2Shamsi("2022/01/01"))
        Assert.True(SunCalendar.SunCalendar.IsKabiseh(1399))
        Assert.False(SunCalendar.SunCalendar.IsKabiseh(1400))
    End Sub

End Class
