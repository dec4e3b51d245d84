Imports FENTEDOR.BaseTools

' The countdown timer counts down and up in seconds, a change record knows what its path is,
' view modes map to list views and icon sizes, and CMYK keeps its parts in range.
<Collection("BaseTools windows")>
Public Class TimingTests

    ''' <summary>
    ''' Limit 2 in countdown mode ticks 00:00:01, then 00:00:00, then finishes; restarted as a
    ''' chronometer, the same timer counts up from zero.
    ''' </summary>
    <Fact>
    Public Sub CountdownTimerCountsDownToZeroThenFinishes()
        Dim ticks As New List(Of String)
        Dim finished = False
        Using timer As New CountdownTimer With {.Mode = Enumerations.TimerModes.Countdown, .Limit = 2}
            ' e.ToString gives the time as hh:mm:ss.
            AddHandler timer.TimerTicked, Sub(s, e) ticks.Add(e.ToString())
            AddHandler timer.CountDownFinished, Sub() finished = True
            timer.Start()
            ' One deadline, 10 seconds from here, with 15 for the second loop below; DoEvents
            ' keeps messages moving while waiting.
            Dim until = Date.Now.AddSeconds(10)
            While Not finished AndAlso Date.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Assert.Equal({"00:00:01", "00:00:00"}, ticks)
            Assert.True(finished)

            ticks.Clear()
            timer.Mode = Enumerations.TimerModes.Chronometer
            timer.Start()
            While ticks.Count < 2 AndAlso Date.Now < until.AddSeconds(5)
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            ' Stopped so no third tick lands before the list is compared.
            timer.Stop()
            Assert.Equal({"00:00:01", "00:00:02"}, ticks)
        End Using
    End Sub

    <Fact>
    Public Sub RecordsViewModesAndCmykFollowTheirRules()
        Dim folder = FileBrowsingTests.NewFolder()
        ' a.jpg is never written yet counts as File, while gone.jpg under Deleted is NoteFound, so
        ' Type is not a plain existence check.
        Assert.Equal(Enumerations.PathType.Directory, New SingleFile(folder, Enumerations.ChangeTypes.Created).Type)
        Assert.Equal(Enumerations.PathType.File, New SingleFile(Path.Combine(folder, "a.jpg"), Enumerations.ChangeTypes.Modified).Type)
        Assert.Equal(Enumerations.PathType.NoteFound, New SingleFile(Path.Combine(folder, "gone.jpg"), Enumerations.ChangeTypes.Deleted).Type)

        Assert.Equal(View.Details, Enums.ViewModeToListViewMode(Enums.ViewModes.Details))
        Assert.Equal(View.Tile, Enums.ViewModeToListViewMode(Enums.ViewModes.Tile))
        Assert.Equal(View.LargeIcon, Enums.ViewModeToListViewMode(Enums.ViewModes.XXXLarge))
        Assert.Equal(New Size(256, 256), Enums.ViewModeToIconSize(Enums.ViewModes.XXXLarge))
        Assert.Equal(New Size(16, 16), Enums.ViewModeToIconSize(Enums.ViewModes.Details))

        ' Parts are clamped to 0..1 and shown as rounded percent: 0.456 gives 46, 1.5 gives 100,
        ' -0.2 gives 0.
        Dim cmyk As New CMYK(0.456, 0, 1.5, -0.2)
        Assert.Equal("C:46 M:0 Y:100 K:0", cmyk.ToString())
    End Sub

End Class
