' Validates, reformats and converts year-first date strings among the Gregorian, Hijri and Jalali
' calendars. Each public method parses its input with DateTime.ParseExact against the shared
' InputFormats. It uses the culture that the constructor built for the source calendar, so the
' text is read in that calendar and becomes one DateTime. Output goes through the target culture,
' or through PersianCalendar parts for Jalali results. Jalali input is instead converted by
' counting days with Shamsi2Day and IsKabiseh from a fixed 1952 anchor.
Imports System.Globalization

<System.ComponentModel.LicenseProvider(GetType(Global.Licensing.ActivationLicenseProvider))>
Public Class Calendar


    Public Enum CalendarType
        Gregorian
        Hijri
        Jalali
    End Enum

    ''' <summary>
    ''' These bounds are tested against DateTime.Year, which is always the Gregorian year, so Hijri
    ''' or Jalali text passes only when its Gregorian year lies in 1700 to 2300.
    ''' </summary>
    Private Const MinYear As Integer = 1700
    Private Const MaxYear As Integer = 2300


    Private InputFormats() As String

    Private hijriC As CultureInfo
    Private GregorianC As CultureInfo
    Private JalaliC As CultureInfo

    Private HijriCal As HijriCalendar
    Private GregCal As GregorianCalendar
    Private JalCal As PersianCalendar

    ''' <summary>
    ''' Days added when writing Hijri dates and subtracted when reading them.
    ''' </summary>
    Private i_HijriDiff As Integer

    Public Property HijriDiff() As Integer
        Get
            Return i_HijriDiff
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values reset the offset to zero rather than clamping it, so 5 gives 0,
            ' not 2.
            If ((value > -3) And (value < 3)) Then
                i_HijriDiff = value
            Else
                i_HijriDiff = 0
            End If
        End Set
    End Property

    Public Function IsHijri(ByVal mDate As String) As Boolean
        ' Empty text is rejected before parsing; Nothing raises NullReferenceException here
        ' because Length is read outside the Try.
        If (mDate.Length <= 0) Then Return False

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact(mDate, InputFormats,
                                     HijriC.DateTimeFormat,
                                     DateTimeStyles.AllowWhiteSpaces)
        Catch ex As Exception
            Return False
        End Try


        If (fc.Year < MinYear) Then Return False
        If (fc.Year > MaxYear) Then Return False
        Return True
    End Function

    Public Function IsJalali(ByVal mDate As String) As Boolean
        If (mDate.Length <= 0) Then Return False

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact(mDate, InputFormats,
                                         JalaliC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)
        Catch ex As Exception
            Return False
        End Try

        If (fc.Year < MinYear) Then Return False
        If (fc.Year > MaxYear) Then Return False

        Return True
    End Function

    Public Function IsGregorian(ByVal mDate As String) As Boolean
        If (mDate.Length <= 0) Then Return False

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact(mDate, InputFormats,
                                         GregorianC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)
        Catch
            Return False
        End Try

        If (fc.Year < MinYear) Then Return False
        If (fc.Year > MaxYear) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Reads the text as a Hijri date and writes the same day in the caller's pattern; a parse
    ''' error or an invalid pattern both return an empty string.
    ''' </summary>
    Public Function FormatHijri(ByVal [date] As String, ByVal format As String) As String
        If ([date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([date], InputFormats,
                                         HijriC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)
            Return fc.ToString(format, HijriC.DateTimeFormat)
        Catch
            Return ""
        End Try
    End Function

    Public Function FormatGregorian(ByVal [date] As String, ByVal format As String) As String
        If ([date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([date], InputFormats,
                                         GregorianC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)
            Return fc.ToString(format, GregorianC.DateTimeFormat)
        Catch
            Return ""
        End Try
    End Function

    Public Function FormatJalali(ByVal [date] As String, ByVal format As String) As String
        If ([date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([date], InputFormats,
                                        JalaliC.DateTimeFormat,
                                        DateTimeStyles.AllowWhiteSpaces)
            Return fc.ToString(format, JalaliC.DateTimeFormat)
        Catch
            Return ""
        End Try

    End Function

    Public Function GregorianToHijri(ByVal [Date] As String) As String
        If ([Date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([Date], InputFormats,
                                         GregorianC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)
            ' The offset shifts the day before it is written, so with HijriDiff 1 the result is
            ' the Hijri date of the next Gregorian day.
            fc = fc.AddDays(i_HijriDiff)
            Return fc.ToString("yyyy/MM/dd", HijriC.DateTimeFormat)
        Catch
            Return ""
        End Try
    End Function

    Public Function GregorianToJalali(ByVal [Date] As String) As String
        If ([Date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([Date], InputFormats,
                                         GregorianC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)

            ' PersianCalendar supplies the parts directly, so month and day are zero-padded while
            ' the year is written as a plain number.
            Return JalCal.GetYear(fc) & "/" &
                   Format(JalCal.GetMonth(fc), "00") & "/" &
                   Format(JalCal.GetDayOfMonth(fc), "00")
        Catch
            Return ""
        End Try
    End Function

    Public Function HijriToGregorian(ByVal [Date] As String) As String
        If ([Date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([Date], InputFormats,
                                         HijriC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)
            ' Subtracting the offset mirrors the shift that GregorianToHijri adds.
            fc = fc.AddDays(i_HijriDiff * -1)
            Return fc.ToString("yyyy/MM/dd", GregorianC.DateTimeFormat)
        Catch
            Return ""
        End Try
    End Function

    Public Function HijriToJalali(ByVal [Date] As String) As String
        If ([Date].Length <= 0) Then Return ""

        Dim fc As DateTime

        Try
            fc = DateTime.ParseExact([Date], InputFormats,
                                         HijriC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)

            fc = fc.AddDays(i_HijriDiff * -1)

            Return JalCal.GetYear(fc) & "/" &
                   Format(JalCal.GetMonth(fc), "00") & "/" &
                   Format(JalCal.GetDayOfMonth(fc), "00")
        Catch
            Return ""
        End Try
    End Function

    Public Function JalaliToGregorian(ByVal [Date] As String) As String
        If ([Date].Length <= 0) Then Return ""

        Dim fc, nInternalStartDate As DateTime
        Dim dblDaysDiff As Double

        Try
            fc = DateTime.ParseExact([Date], InputFormats,
                                         JalaliC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)

            ' Adding the Shamsi2Day count to this anchor gives the Gregorian day; for example
            ' 1332/01/01 counts 366 days and lands on 21 March 1953.
            nInternalStartDate = DateTime.Parse("3/20/1952", New CultureInfo("en-US"))
            ' The day is rewritten as yyyy/MM/dd in the Jalali culture so that Shamsi2Day can
            ' slice year, month and day at fixed positions.
            dblDaysDiff = Shamsi2Day(fc.ToString("yyyy/MM/dd", JalaliC.DateTimeFormat))
            nInternalStartDate = DateAdd(DateInterval.Day, dblDaysDiff, nInternalStartDate)
            Return nInternalStartDate.ToString("yyyy/MM/dd", GregorianC.DateTimeFormat)
        Catch
            Return ""
        End Try
    End Function

    Public Function JalaliToHijri(ByVal [Date] As String) As String
        If ([Date].Length <= 0) Then Return ""

        Dim fc, nInternalStartDate As DateTime
        Dim dblDaysDiff As Double

        Try
            fc = DateTime.ParseExact([Date], InputFormats,
                                         JalaliC.DateTimeFormat,
                                         DateTimeStyles.AllowWhiteSpaces)

            ' The US culture reads this text as month/day/year: 20 March 1952, the day before
            ' 1331/01/01, day 1 of Shamsi2Day.
            nInternalStartDate = DateTime.Parse("3/20/1952", New CultureInfo("en-US"))
            dblDaysDiff = Shamsi2Day(fc.ToString("yyyy/MM/dd", JalaliC.DateTimeFormat))
            nInternalStartDate = DateAdd(DateInterval.Day, dblDaysDiff, nInternalStartDate)
            If (i_HijriDiff <> 0) Then
                nInternalStartDate = nInternalStartDate.AddDays(i_HijriDiff)
            End If

            Return nInternalStartDate.ToString("yyyy/MM/dd", HijriC.DateTimeFormat)
        Catch
            Return ""
        End Try
    End Function

    Shared Sub New()
        ' LicenseManager.Validate throws LicenseException when no license is granted, and because
        ' this runs in the type initializer, every later use of the type then fails.
        System.ComponentModel.LicenseManager.Validate(GetType(Calendar))
    End Sub

    Sub New()
        ' Every pattern puts a four-digit year first, so day-first text such as 01/02/1400 never
        ' parses.
        InputFormats = New String() {"yyyyMMdd", "yyyy-MM-dd", "yyyy/MM/dd"}

        HijriC = CultureInfo.CreateSpecificCulture("ar-SA")
        GregorianC = CultureInfo.CreateSpecificCulture("en-US")
        JalaliC = CultureInfo.CreateSpecificCulture("fa-IR")

        JalCal = New PersianCalendar
        HijriCal = New HijriCalendar
        GregCal = New GregorianCalendar
    End Sub


    ''' <summary>
    ''' Counts days to a yyyy/MM/dd Jalali string by summing whole years, extra leap days, completed
    ''' months and the day of the month.
    ''' </summary>
    Public Function Shamsi2Day(ByVal shdate As String) As Long
        Dim sd As Double
        Dim s As Double
        Dim m As Double
        Dim d As Double

        Dim yy As Double
        Dim mm As Double
        Dim dd As Double

        ' Mid is 1-based, so positions 1, 6 and 9 take the year, month and day; mm becomes the
        ' count of completed months.
        yy = CDbl(Mid(shdate, 1, 4))
        mm = CDbl(Mid(shdate, 6, 2)) - 1.0
        dd = CDbl(Mid(shdate, 9, 2))
        yy = yy - 1331
        yy = yy * 365
        ' yy already holds days, so yy \ 365 gives back the elapsed years, and one day is added
        ' per four years; for 1340, 9 years give 3285 + 2.
        yy = yy + Fix(((yy) \ (365)) / 4)
        If IsKabiseh(Mid(shdate, 1, 4) + "/01/01") Then
            yy = yy - 1
        End If
        If (mm <= 6) Then
            s = mm * 31
        End If
        ' Months 8 to 12 add all six 31-day months (186) plus 30 days for each completed month
        ' past the sixth; month 9 has mm = 8 and gives 186 + 60.
        If (Val(mm) >= 7 And Val(mm) <= 11) Then
            s = 186
            m = (mm - 6) * 30
        End If
        If (mm = 12) Then
            s = 186
            m = (mm - 6) * 30
            d = 29
        End If
        sd = dd + yy + s + m + d
        Shamsi2Day = (sd)
    End Function

    ''' <summary>
    ''' Returns True for years reached from 1331 in steps of four (1331, 1335, 1339 and so on); a
    ''' year before 1331 leaves the loop unrun and returns False.
    ''' </summary>
    Public Function IsKabiseh(ByVal shdate As String) As Boolean
        Dim i As Long
        Dim t As Long
        Dim sy As String

        sy = Mid(shdate, 1, 4)
        t = Val(sy)
        ' The loop stops at the given year, so the last comparison decides the result; for 1336 it
        ' checks 1331 and 1335 and ends False.
        For i = 1331 To t Step 4
            If i = sy Then
                IsKabiseh = True
            Else
                IsKabiseh = False
            End If
            If i > sy Then Exit For
        Next
    End Function

End Class
