''' <summary>The rules the jobs rest on: config.xml, password encryption and the schedules.</summary>
Public Class RuleTests
    Inherits ProgramTest

    ''' <summary>
    ''' TimeToExtract returns this date when no run is planned, as the one-time and end-date tests
    ''' expect.
    ''' </summary>
    Private Shared ReadOnly Sentinel As New Date(1753, 1, 1)

    <Fact>
    Public Sub Saved_source_reads_back_with_its_password_encrypted()
        ' The password is longer than one encryption block and contains accented letters.
        Dim saved As clsXMLParameters = SaveSource("Ventes", "Mot dé passe très long, plus long qu'un bloc", "SELECT 1", "SELECT 2", "SELECT 3")
        saved.RecordID = saved.RecordID
        saved.TimerType = ScheduleType.Weekly
        saved.WeeklyRecur = 3
        saved.Friday = 1
        saved.OccurOnce = New Date(2026, 3, 4, 8, 30, 15)
        saved.EndNoDate = DurationDate.End_Date
        saved.DurationEnd = New Date(2027, 1, 2, 3, 4, 5)
        saved.ScheduleDescription = "Résumé"
        saved.SaveParameter()

        ' A word from the plain password must not appear anywhere in config.xml.
        Assert.DoesNotContain("bloc", File.ReadAllText("config.xml"))
        Dim read As New clsXMLParameters
        ' A fresh object given only the RecordID must read every stored field back.
        read.RecordID = saved.RecordID
        Assert.Equal("Mot dé passe très long, plus long qu'un bloc", read.Password)
        Assert.Equal({"Ventes", SqlServer, "sample", "extracteur", "0", "SELECT 1", "SELECT 2", "SELECT 3", "Résumé"},
                     {read.Name, read.Server, read.Database, read.UserName, read.ServerType, read.Statement1, read.Statement2, read.Statement3, read.ScheduleDescription})
        Assert.True(read.Enabled)
        Assert.Equal(ScheduleType.Weekly, read.TimerType)
        Assert.Equal(3, read.WeeklyRecur)
        Assert.Equal({0, 1}, {read.Monday, read.Friday})
        ' Only the time of day of OccurOnce is compared, so its date part is not required to
        ' survive.
        Assert.Equal(New TimeSpan(8, 30, 15), read.OccurOnce.TimeOfDay)
        Assert.Equal(DurationDate.End_Date, read.EndNoDate)
        Assert.Equal(New Date(2027, 1, 2, 3, 4, 5), read.DurationEnd)
        ' Encrypting Nothing must decrypt to an empty string.
        Assert.Equal("", clsEncDec.Decrypt(clsEncDec.Encrypt(Nothing)))
    End Sub

    <Fact>
    Public Sub A_source_never_scheduled_reads_as_the_schedule_dialog_default()
        Dim read As New clsXMLParameters
        ' A RecordID that was never saved must read as the defaults of the schedule dialog.
        read.RecordID = Guid.NewGuid
        Assert.Equal(ScheduleType.Daily, read.TimerType)
        Assert.Equal(DailyFrequencyType.Occur_Every, read.OccurOnceEvery)
        Assert.Equal(DurationDate.No_End_Date, read.EndNoDate)
        Assert.Equal(MonthlyTheDayList.Day, read.MonthlyTheDayType)
    End Sub

    ''' <summary>
    ''' A default source is saved (daily, every second), re-read, changed and saved again.
    ''' clsSQLProc is built from its id, so it plans from what config.xml holds.
    ''' </summary>
    Private Function Planned(ByVal change As Action(Of clsXMLParameters)) As clsSQLProc
        Dim source As clsXMLParameters = SaveSource("Ventes", "Secret123", "SELECT * FROM Ventes")
        source.RecordID = source.RecordID
        change(source)
        source.SaveParameter()
        Return New clsSQLProc(source.RecordID)
    End Function

    ''' <summary>
    ''' Drops sub-second ticks, because the tests compare planned times at whole seconds.
    ''' </summary>
    Private Shared Function Seconds(ByVal d As Date) As Date
        Return d.AddTicks(-(d.Ticks Mod TimeSpan.TicksPerSecond))
    End Function

    <Fact>
    Public Sub Daily_once_at_a_passed_time_moves_by_DailyRecur_days()
        Dim at As Date = Now.AddMinutes(-2)
        Dim proc As clsSQLProc = Planned(Sub(p)
                                             p.OccurOnceEvery = DailyFrequencyType.Occur_Once
                                             p.OccurOnce = at
                                             p.DailyRecur = 1
                                         End Sub)
        ' A daily time two minutes past moves one day ahead, and nothing is due now.
        Assert.Equal(Seconds(at).AddDays(1), proc.TimeToExtract)
        Assert.False(proc.CanExtract())
    End Sub

    <Fact>
    Public Sub Daily_interval_outside_its_window_waits_for_the_window_and_stops_at_the_end_date()
        Dim start As Date = Now.AddHours(3)
        Dim proc As clsSQLProc = Planned(Sub(p)
                                             p.OccurStart = start
                                             p.OccurEnd = start.AddHours(1)
                                         End Sub)
        ' When the daily window opens three hours from now, the next run is the window's start.
        Assert.Equal(Seconds(start), proc.TimeToExtract)

        ' Past the end of today's window, the next run waits for tomorrow's start.
        start = Now.AddHours(-1)
        proc = Planned(Sub(p)
                           p.DailyFrequencyTime = DailyFrequencyHourOrMinute.Minute
                           p.OccurStart = start
                           p.OccurEnd = Now.AddSeconds(30)
                       End Sub)
        Assert.Equal(Seconds(start).AddDays(1), proc.TimeToExtract)

        ' Inside a window that crosses midnight, after midnight, the next interval is kept.
        Dim before As Date = Now
        proc = Planned(Sub(p)
                           p.OccurStart = Now.AddMinutes(2)
                           p.OccurEnd = Now.AddMinutes(1)
                       End Sub)
        ' The one-second interval from SaveSource puts the next run within a second of now.
        Assert.InRange(proc.TimeToExtract, before, Now.AddSeconds(1))

        proc = Planned(Sub(p)
                           p.EndNoDate = DurationDate.End_Date
                           p.DurationStart = Now.AddDays(-2)
                           p.DurationEnd = Now.AddDays(-1)
                       End Sub)
        ' An end date already past leaves nothing planned.
        Assert.Equal(Sentinel, proc.TimeToExtract)
    End Sub

    <Fact>
    Public Sub One_time_source_is_planned_once()
        Dim at As Date = Now.AddMinutes(1)
        Dim proc As clsSQLProc = Planned(Sub(p)
                                             p.TimerType = ScheduleType.OneTime
                                             p.StartDate = at
                                         End Sub)
        Assert.Equal(Seconds(at), proc.TimeToExtract)
        ' After NextTimer, a one-time source has no further run.
        proc.NextTimer()
        Assert.Equal(Sentinel, proc.TimeToExtract)

        proc = Planned(Sub(p)
                           p.TimerType = ScheduleType.OneTime
                           p.StartDate = Now.AddMinutes(-1)
                       End Sub)
        ' A one-time start already past is never planned.
        Assert.Equal(Sentinel, proc.TimeToExtract)
    End Sub

    ''' <summary>
    ''' Builds a weekly plan on one day, every recur weeks, running every 5 minutes inside the
    ''' window set by PlanWeekly.
    ''' </summary>
    Private Function Weekly(ByVal day As DayOfWeek, ByVal recur As Integer, ByVal since As Date) As clsSQLProc
        Return Planned(Sub(p)
                           PlanWeekly(p, day, since)
                           p.WeeklyRecur = recur
                           p.DailyFrequencyTime = DailyFrequencyHourOrMinute.Minute
                           p.OccurEveryNumber = 5
                       End Sub)
    End Function

    <Fact>
    Public Sub Weekly_runs_on_checked_days_of_every_WeeklyRecur_weeks()
        Dim windowDay As Date = Now.AddHours(-1)
        Dim before As Date = Now
        Dim proc As clsSQLProc = Weekly(windowDay.DayOfWeek, 1, Now.AddMinutes(-1))
        ' On the checked day inside the window, the next run is five minutes after now.
        Assert.InRange(proc.TimeToExtract, before.AddMinutes(5), Now.AddMinutes(5))

        proc = Weekly(Now.AddDays(3).DayOfWeek, 1, Now.AddMinutes(-1))
        Assert.Equal(Now.AddDays(3).DayOfWeek, proc.TimeToExtract.DayOfWeek)
        ' A day three days away plans the run on that weekday, at least a day ahead.
        Assert.True(proc.TimeToExtract > Now.AddDays(1))

        ' Started in the previous week: with one week in two, this week is skipped and the next
        ' run is at the start of the window a week later.
        proc = Weekly(windowDay.DayOfWeek, 2, windowDay.AddDays(-7))
        ' The run is expected between the window start seven days on and one hour before now seven
        ' days on.
        Assert.InRange(proc.TimeToExtract, Seconds(windowDay).AddDays(7), Now.AddHours(-1).AddDays(7))
    End Sub

End Class
