''' <summary>
''' Edits one schedule record, keyed by the Guid string in RecordID, through a WinForms dialog.
''' formLoad fills the option lists, reads the stored parameters through clsXMLParameters into the
''' controls, and only then turns on summary building. The change handlers call either CheckRadio,
''' which shows the panel for the chosen schedule type, or SetSummaryDescription, which rebuilds the
''' French summary text. Both lead to ValidSchedule, which enables btnOk only for valid input. The
''' forminit flag is the shared state that keeps summary building off while the controls load. On
''' OK, SaveParameter copies the controls into a new clsXMLParameters and asks it to save, then the
''' form closes.
''' </summary>
Public Class frmSchedule
    ''' <summary>
    ''' Must be set by the caller before the form loads, to a string New Guid can parse.
    ''' GetParameters and SaveParameter both build the record key from it and throw a
    ''' FormatException otherwise.
    ''' </summary>
    Public RecordID As String = ""
    Dim FileConfig As String = Application.StartupPath & "\Service.xml"
    ''' <summary>
    ''' True until formLoad has pushed the stored values into the controls. While True,
    ''' SetSummaryDescription returns at once, so the change events raised by that loading build no
    ''' summary text.
    ''' </summary>
    Dim forminit As Boolean = True
    ''' <summary>
    ''' Replaced by a fresh instance in both GetParameters and SaveParameter, so values read at load
    ''' time are never carried into a save.
    ''' </summary>
    Dim oXMLParam As New clsXMLParameters
    ''' <summary>
    ''' Holds the last text built by SetSummaryDescription, which also copies it into txtSummary;
    ''' SaveParameter stores that textbox text.
    ''' </summary>
    Public SummaryDescription As String

    Private Sub frmSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        formLoad()

    End Sub

    Public Sub formLoad()
        ' All panels are stacked at pnlDaily's position, so whichever one the Set* methods make
        ' visible appears in the same place.
        Me.Width = 550
        pnlMonthly.Top = pnlDaily.Top
        pnlMonthly.Left = pnlDaily.Left
        pnlWeekly.Top = pnlDaily.Top
        pnlWeekly.Left = pnlDaily.Left
        pnlOneTime.Top = pnlDaily.Top
        pnlOneTime.Left = pnlDaily.Left
        lblMessageWeekly.Visible = False
        ' Runs while forminit is still True, so only panel switching and validation happen here;
        ' the summary call inside returns empty.
        CheckRadio()
        ' The lists must be filled before GetParameters, which searches them for the stored
        ' values. The Get*List methods append without clearing, so running formLoad twice would
        ' duplicate every entry.
        GetFrequencyPartMonthList()
        GetDayList()
        GetTimeList()
        GetParameters()
        ' Cleared only after loading, so the single summary build below sees the final control
        ' values.
        forminit = False
        SetSummaryDescription()

    End Sub

    ''' <summary>
    ''' Reads the record identified by RecordID and pushes each stored field into its control. Each
    ''' assignment raises that control's change event, so CheckRadio runs repeatedly here; with
    ''' forminit still True those calls do no summary work. NumericUpDown and DateTimePicker values
    ''' outside the control's range would throw.
    ''' </summary>
    Public Sub GetParameters()
        oXMLParam = New clsXMLParameters
        oXMLParam.RecordID = New Guid(RecordID)
        oXMLParam.ReadParameters()

        ' Sets the schedule-type radio first, so its CheckedChanged handler shows the matching
        ' panel.
        setRadioScheduleType()
        nudDailyRecur.Value = oXMLParam.DailyRecur
        nudMonthlyDay.Value = oXMLParam.MonthlyDay
        nudrbMonthlyMonth.Value = oXMLParam.MonthlyNumOfMonth

        If oXMLParam.MonthlyTheDayType = MonthlyTheDayList.Day Then rbMonthlyDay.Checked = True
        If oXMLParam.MonthlyTheDayType = MonthlyTheDayList.The Then rbrbMonthlyThe.Checked = True

        ' Selects by comparing each item's late-bound value with the stored number. If nothing
        ' matches, the second item chosen by GetFrequencyPartMonthList stays selected; the two
        ' lists below use the same pattern.
        For Each itm In cbMonthlyPart.Items
            If (itm.value = oXMLParam.MonthlyPartDay) Then

                cbMonthlyPart.SelectedItem = itm

                Exit For
            End If
        Next

        For Each itm In cbRequencyDay.Items
            If (itm.value = oXMLParam.MonthlyDaySelect) Then

                cbRequencyDay.SelectedItem = itm

                Exit For
            End If
        Next
        nudrbMonthlyTheMonth.Value = oXMLParam.MonthlyEveryMonth

        nudWeeklyRecur.Value = oXMLParam.WeeklyRecur
        chkSunday.Checked = oXMLParam.Sunday
        chkMonday.Checked = oXMLParam.Monday
        chkTuesday.Checked = oXMLParam.Tuesday
        chkWednesday.Checked = oXMLParam.Wednesday
        chkThursday.Checked = oXMLParam.Thursday
        chkFriday.Checked = oXMLParam.Friday
        chkSaturday.Checked = oXMLParam.Saturday

        ' Both radios are set explicitly, so the once/every pair always ends in a consistent state
        ' after loading.
        If oXMLParam.OccurOnceEvery = DailyFrequencyType.Occur_Once Then
            rbOccurOnce.Checked = True
            rbOccurEvery.Checked = False
        Else
            rbOccurOnce.Checked = False
            rbOccurEvery.Checked = True
        End If


        nudOccurEvery.Value = oXMLParam.OccurEveryNumber
        dtOccurOnce.Value = oXMLParam.OccurOnce
        For Each itm In cbDailyFrequencyTime.Items
            If (itm.value = oXMLParam.DailyFrequencyTime) Then

                cbDailyFrequencyTime.SelectedItem = itm

                Exit For
            End If
        Next
        dtOccurStart.Value = oXMLParam.OccurStart
        dtOccurEnd.Value = oXMLParam.OccurEnd

        dtStart.Value = oXMLParam.StartDate

        dtDurationEnd.Value = oXMLParam.DurationEnd
        dtDurationStart.Value = oXMLParam.DurationStart
        ' Any stored value other than End_Date loads as no end date.
        If oXMLParam.EndNoDate = DurationDate.End_Date Then
            rbDurationEnd.Checked = True
            rbNoDate.Checked = False
        Else
            rbDurationEnd.Checked = False
            rbNoDate.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' Maps the stored TimerType to one radio; any unmatched value, including an unset one, falls
    ''' back to Daily.
    ''' </summary>
    Public Sub setRadioScheduleType()
        Select Case oXMLParam.TimerType
            Case ScheduleType.OneTime
                rbOneTime.Checked = True
            Case ScheduleType.Daily
                rbDaily.Checked = True
            Case ScheduleType.Weekly
                rbWeekly.Checked = True
            Case ScheduleType.Monthly
                rbMonthly.Checked = True
            Case Else
                rbDaily.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Shared refresh run by the radio handlers. It enables dtDurationEnd only when an end date is
    ''' wanted, validates, rebuilds the summary, then shows the panel for the checked type.
    ''' CheckedChanged fires for the radio losing its check and for the one gaining it, so a switch
    ''' runs this twice. If no type radio is checked, the panels are left as they were.
    ''' </summary>
    Public Sub CheckRadio()


        If rbNoDate.Checked Then
            dtDurationEnd.Enabled = False
        Else
            dtDurationEnd.Enabled = True
        End If

        ValidSchedule()

        SetSummaryDescription()

        If rbOneTime.Checked Then
            SetOneTime()
        ElseIf rbDaily.Checked Then
            SetDaily()
        ElseIf rbWeekly.Checked Then
            SetWeekly()
        ElseIf rbMonthly.Checked Then
            SetMonthly()
        End If


    End Sub

    ''' <summary>
    ''' One-time schedules use neither the daily-frequency nor the duration group, so both are
    ''' disabled along with the other panels.
    ''' </summary>
    Public Sub SetOneTime()
        pnlOneTime.Enabled = True
        pnlOneTime.Visible = True


        pnlDaily.Enabled = False
        pnlDaily.Visible = False
        pnlMonthly.Enabled = False
        pnlMonthly.Visible = False
        pnlWeekly.Enabled = False
        pnlWeekly.Visible = False
        gbDailyFrequency.Enabled = False
        gbDuration.Enabled = False

    End Sub

    Public Sub SetDaily()
        pnlDaily.Enabled = True
        pnlDaily.Visible = True
        pnlMonthly.Enabled = False
        pnlMonthly.Visible = False
        pnlWeekly.Enabled = False
        pnlWeekly.Visible = False
        gbDailyFrequency.Enabled = True
        gbDuration.Enabled = True
        pnlOneTime.Enabled = False
        pnlOneTime.Visible = False

        ' Only one set of occurrence controls is editable at a time: the single time for Occur
        ' once, or the interval, unit and start/end window for Occur every. If neither radio is
        ' checked, their enabled state is left unchanged.
        If rbOccurOnce.Checked Then
            dtOccurOnce.Enabled = True
            nudOccurEvery.Enabled = False
            cbDailyFrequencyTime.Enabled = False
            dtOccurStart.Enabled = False
            dtOccurEnd.Enabled = False
        End If

        If rbOccurEvery.Checked Then
            dtOccurOnce.Enabled = False
            nudOccurEvery.Enabled = True
            cbDailyFrequencyTime.Enabled = True
            dtOccurStart.Enabled = True
            dtOccurEnd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Weekly and monthly keep the frequency and duration groups enabled but, unlike SetDaily, do
    ''' not toggle the once/every controls inside them.
    ''' </summary>
    Public Sub SetWeekly()
        pnlDaily.Enabled = False
        pnlDaily.Visible = False
        pnlMonthly.Enabled = False
        pnlMonthly.Visible = False
        pnlWeekly.Enabled = True
        pnlWeekly.Visible = True
        gbDailyFrequency.Enabled = True
        gbDuration.Enabled = True
        pnlOneTime.Enabled = False
        pnlOneTime.Visible = False

    End Sub

    Public Sub SetMonthly()
        pnlDaily.Enabled = False
        pnlDaily.Visible = False
        pnlMonthly.Enabled = True
        pnlMonthly.Visible = True
        pnlWeekly.Enabled = False
        pnlWeekly.Visible = False
        gbDailyFrequency.Enabled = True
        gbDuration.Enabled = True
        pnlOneTime.Enabled = False
        pnlOneTime.Visible = False
    End Sub

    Private Sub rbOneTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOneTime.CheckedChanged
        CheckRadio()
    End Sub

    Private Sub rbDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDaily.CheckedChanged
        CheckRadio()
    End Sub

    Private Sub rbWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWeekly.CheckedChanged
        CheckRadio()
    End Sub

    Private Sub rbMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMonthly.CheckedChanged
        CheckRadio()
    End Sub

    ''' <summary>
    ''' Saves first, then closes; ValidSchedule disables btnOk whenever a rule fails.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        SaveParameter()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without saving, discarding every edit.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills cbMonthlyPart from FrequencyPartMonthList. Each item shows the member name with
    ''' underscores turned into spaces and keeps the enum value for saving. Enum.GetValues returns
    ''' the members sorted by value.
    ''' </summary>
    Public Sub GetFrequencyPartMonthList()

        Dim myArr As Array = [Enum].GetValues(GetType(FrequencyPartMonthList))
        Dim myValue As Object
        Dim objTmp As MyListItem
        For Each myValue In myArr
            objTmp = New MyListItem
            objTmp.Name = [Enum].GetName(GetType(FrequencyPartMonthList), myValue).Replace("_", " ")
            objTmp.Value = myValue
            cbMonthlyPart.Items.Add(objTmp)
        Next
        ' Defaults to the second item. This needs at least two enum members, or the assignment
        ' throws ArgumentOutOfRangeException.
        cbMonthlyPart.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Same pattern as GetFrequencyPartMonthList, applied to DayList and cbRequencyDay.
    ''' </summary>
    Public Sub GetDayList()
        Dim myArr As Array = [Enum].GetValues(GetType(DayList))
        Dim myValue As Object
        Dim objTmp As MyListItem
        For Each myValue In myArr
            objTmp = New MyListItem
            objTmp.Name = [Enum].GetName(GetType(DayList), myValue).Replace("_", " ")
            objTmp.Value = myValue
            cbRequencyDay.Items.Add(objTmp)
        Next
        cbRequencyDay.SelectedIndex = 1

    End Sub

    Public Sub GetTimeList()
        Dim myArr As Array = [Enum].GetValues(GetType(TimeList))
        Dim myValue As Object
        Dim objTmp As MyListItem
        For Each myValue In myArr
            objTmp = New MyListItem
            ' After underscores become spaces, every " s" becomes "(s)", so a member written Abc_s
            ' is shown as "Abc(s)".
            objTmp.Name = Replace([Enum].GetName(GetType(TimeList), myValue).Replace("_", " "), " s", "(s)")
            objTmp.Value = myValue
            cbDailyFrequencyTime.Items.Add(objTmp)
        Next
        cbDailyFrequencyTime.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Builds a new parameter object from the controls alone and calls its SaveParameter. Fields of
    ''' schedule types other than the chosen one are saved too, and GetParameters reads them all
    ''' back, so those settings survive a later change of type.
    ''' </summary>
    Public Sub SaveParameter()
        oXMLParam = New clsXMLParameters
        oXMLParam.RecordID = New Guid(RecordID)


        ' If no type radio is checked, TimerType keeps whatever default clsXMLParameters gives it.
        If rbOneTime.Checked Then oXMLParam.TimerType = ScheduleType.OneTime
        If rbDaily.Checked Then oXMLParam.TimerType = ScheduleType.Daily
        If rbWeekly.Checked Then oXMLParam.TimerType = ScheduleType.Weekly
        If rbMonthly.Checked Then oXMLParam.TimerType = ScheduleType.Monthly

        oXMLParam.DailyRecur = nudDailyRecur.Value
        oXMLParam.MonthlyDay = nudMonthlyDay.Value
        oXMLParam.MonthlyNumOfMonth = nudrbMonthlyMonth.Value
        If rbMonthlyDay.Checked Then oXMLParam.MonthlyTheDayType = MonthlyTheDayList.Day
        If rbrbMonthlyThe.Checked Then oXMLParam.MonthlyTheDayType = MonthlyTheDayList.The

        ' Late-bound read of the selected item's value, which would throw on a list with no
        ' selection. The lists start at index 1, so a selection is present unless it has been
        ' cleared.
        oXMLParam.MonthlyPartDay = CInt(cbMonthlyPart.SelectedItem.value)
        oXMLParam.MonthlyDaySelect = CInt(cbRequencyDay.SelectedItem.value)
        oXMLParam.MonthlyEveryMonth = nudrbMonthlyTheMonth.Value

        oXMLParam.WeeklyRecur = nudWeeklyRecur.Value
        ' Day flags are stored as 1 or 0 through GetBoolean.
        oXMLParam.Sunday = GetBoolean(chkSunday.Checked)
        oXMLParam.Monday = GetBoolean(chkMonday.Checked)
        oXMLParam.Tuesday = GetBoolean(chkTuesday.Checked)
        oXMLParam.Wednesday = GetBoolean(chkWednesday.Checked)
        oXMLParam.Thursday = GetBoolean(chkThursday.Checked)
        oXMLParam.Friday = GetBoolean(chkFriday.Checked)
        oXMLParam.Saturday = GetBoolean(chkSaturday.Checked)

        If rbOccurOnce.Checked Then
            oXMLParam.OccurOnceEvery = DailyFrequencyType.Occur_Once
        Else
            oXMLParam.OccurOnceEvery = DailyFrequencyType.Occur_Every
        End If
        oXMLParam.OccurEveryNumber = nudOccurEvery.Value
        oXMLParam.OccurOnce = dtOccurOnce.Value
        oXMLParam.DailyFrequencyTime = CInt(cbDailyFrequencyTime.SelectedItem.value)

        oXMLParam.OccurStart = dtOccurStart.Value
        oXMLParam.OccurEnd = dtOccurEnd.Value

        ' Stores the summary text as displayed, so it reflects the last SetSummaryDescription run.
        oXMLParam.ScheduleDescription = txtSummary.Text

        ' Only the start date has its seconds dropped; the other dates are stored as picked.
        oXMLParam.StartDate = RemoveSeconde(dtStart.Value)

        oXMLParam.DurationEnd = dtDurationEnd.Value
        oXMLParam.DurationStart = dtDurationStart.Value

        If rbDurationEnd.Checked Then
            oXMLParam.EndNoDate = DurationDate.End_Date
        Else
            oXMLParam.EndNoDate = DurationDate.No_End_Date
        End If


        oXMLParam.SaveParameter()

    End Sub

    ''' <summary>
    ''' Subtracts the whole seconds only, so milliseconds are kept: 10:15:42.300 becomes
    ''' 10:15:00.300.
    ''' </summary>
    Public Function RemoveSeconde(ByVal oDate As Date) As Date

        Return oDate.AddSeconds(-oDate.Second)

    End Function

    ''' <summary>
    ''' Returns 1 for True and 0 for False, the form SaveParameter uses for the weekday fields.
    ''' </summary>
    Public Function GetBoolean(ByVal ib As Boolean) As Integer

        If ib Then
            Return 1
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Builds the French summary text for the chosen type, shows it in txtSummary and returns it.
    ''' It returns an empty string while forminit is set. Any exception also returns an empty string
    ''' and skips both the textbox update and validation.
    ''' </summary>
    Public Function SetSummaryDescription()
        If forminit Then Return ""

        Try

            If rbOneTime.Checked Then
                ' A one-time schedule is described from dtStart alone, as its short date and long
                ' time.
                SummaryDescription = " Se déclenche le " & dtStart.Value.ToShortDateString & " at " & dtStart.Value.ToLongTimeString & ". "
            End If
            If rbDaily.Checked Then
                SummaryDescription = "Se déclenche à chaque " & nudDailyRecur.Value & " jour(s) "
            End If
            If rbWeekly.Checked Then
                SummaryDescription = "Se déclenche à chaque " & nudWeeklyRecur.Value.ToString & " semaine le(s) "
                ' Each checked day is appended with a leading separator, always in
                ' Monday-to-Sunday order, and the first two characters are then cut. Monday and
                ' Friday give ", Lundi, Vendredi", which is trimmed to "Lundi, Vendredi". With no
                ' day checked the string stays empty and the Length test skips the cut.
                Dim dayoftheweek As String = ""
                If chkMonday.Checked Then
                    dayoftheweek &= ", Lundi"
                End If
                If chkTuesday.Checked Then
                    dayoftheweek &= ", Mardi"
                End If
                If chkWednesday.Checked Then
                    dayoftheweek &= ", Mercredi"
                End If
                If chkThursday.Checked Then
                    dayoftheweek &= ", Jeudi"
                End If
                If chkFriday.Checked Then
                    dayoftheweek &= ", Vendredi"
                End If
                If chkSaturday.Checked Then
                    dayoftheweek &= ", Samedi"
                End If
                If chkSunday.Checked Then
                    dayoftheweek &= ", Dimanche"
                End If
                If dayoftheweek.Length > 2 Then
                    dayoftheweek = dayoftheweek.Substring(2)
                End If
                SummaryDescription &= dayoftheweek

            End If

            ' The time-of-day clause is added only for daily and weekly schedules. It is either
            ' the single time, or the interval with the unit name from the list and the time
            ' window.
            If rbDaily.Checked Or rbWeekly.Checked Then
                If rbOccurOnce.Checked Then
                    SummaryDescription &= " à " & dtOccurOnce.Value.ToLongTimeString
                Else
                    If rbOccurEvery.Checked Then
                        Dim myitem As MyListItem = cbDailyFrequencyTime.SelectedItem
                        ' Skips the interval clause when the unit list has no selection.
                        If Not myitem Is Nothing Then
                            SummaryDescription &= " chaque " & nudOccurEvery.Value.ToString & " " & myitem.Name & " entre " & dtOccurStart.Value.ToLongTimeString & " et " & dtOccurEnd.Value.ToLongTimeString & ". "
                        End If
                    End If
                End If
            End If

            ' Every type except one-time gets a start clause; the end date is added only when an
            ' end date is chosen.
            If Not rbOneTime.Checked Then

                If rbNoDate.Checked Then
                    SummaryDescription &= " La planification débutera le " & dtDurationStart.Value.ToLongDateString & " " & dtDurationStart.Value.ToLongTimeString & ". "
                Else
                    SummaryDescription &= " La planification débutera entre " & dtDurationStart.Value.ToLongDateString & " " & dtDurationStart.Value.ToLongTimeString & " et " & dtDurationEnd.Value.ToLongDateString & " " & dtDurationEnd.Value.ToLongTimeString & ". "
                End If

            End If
            txtSummary.Text = SummaryDescription
            ' Revalidates after each rebuild, so handlers that only call this method still update
            ' btnOk.
            ValidSchedule()

            Return SummaryDescription
        Catch ex As Exception
            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Returns False on any rule broken and disables btnOk, which is what keeps btnOk_Click from
    ''' saving such input.
    ''' </summary>
    Public Function ValidSchedule() As Boolean
        Dim retOK As Boolean = True
        ' Both messages are hidden first, so an error the user has corrected disappears on the
        ' next check.
        lblMessageDuration.Visible = False
        lblMessageWeekly.Visible = False

        ' A weekly schedule needs at least one weekday checked.
        If rbWeekly.Checked Then
            If Not (chkMonday.Checked Or _
               chkTuesday.Checked Or _
               chkWednesday.Checked Or _
               chkThursday.Checked Or _
               chkFriday.Checked Or _
               chkSaturday.Checked Or _
               chkSunday.Checked) Then
                retOK = False
                lblMessageWeekly.Visible = True
                lblMessageWeekly.Text = "Vous devez choisir au moins une journée!"
            End If
        End If

        ' When a recurring schedule has an end date, the start must be strictly earlier. Equal
        ' start and end values fail, as does an end before the start.
        If (rbDaily.Checked Or _
            rbWeekly.Checked Or _
            rbMonthly.Checked) And _
            rbDurationEnd.Checked Then

            If dtDurationStart.Value >= dtDurationEnd.Value Then
                lblMessageDuration.Text = "La date de début doit être plus petite que la date de fin!"
                lblMessageDuration.Visible = True
                retOK = False
            End If

        End If

        ' btnOk mirrors the result, so it stays disabled while any rule fails.
        btnOk.Enabled = retOK
        Return retOK
    End Function

    Private Sub dtStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtStart.ValueChanged
        SetSummaryDescription()
    End Sub

    ''' <summary>
    ''' The once/every radios and dtOccurOnce go through CheckRadio so the enabled controls follow
    ''' the choice. Value-only controls call SetSummaryDescription instead, which also revalidates.
    ''' </summary>
    Private Sub rbOccurOnce_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOccurOnce.CheckedChanged
        CheckRadio()
    End Sub

    Private Sub dtOccurOnce_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtOccurOnce.ValueChanged
        CheckRadio()
    End Sub

    Private Sub nudDailyRecur_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDailyRecur.ValueChanged
        SetSummaryDescription()
    End Sub

    Private Sub rbOccurEvery_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOccurEvery.CheckedChanged
        CheckRadio()
    End Sub

    ''' <summary>
    ''' Clicking the form background rebuilds the summary as well.
    ''' </summary>
    Private Sub frmSchedule_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        SetSummaryDescription()
    End Sub

    Private Sub cbDailyFrequencyTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDailyFrequencyTime.SelectedIndexChanged
        SetSummaryDescription()
    End Sub

    Private Sub nudOccurEvery_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOccurEvery.ValueChanged
        SetSummaryDescription()
    End Sub

    Private Sub dtOccurStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtOccurStart.ValueChanged
        SetSummaryDescription()
    End Sub

    Private Sub dtOccurEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtOccurEnd.ValueChanged
        SetSummaryDescription()
    End Sub

    ''' <summary>
    ''' The duration radios go through CheckRadio because they decide whether dtDurationEnd is
    ''' enabled.
    ''' </summary>
    Private Sub rbNoDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNoDate.CheckedChanged
        CheckRadio()
    End Sub

    Private Sub rbDurationEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDurationEnd.CheckedChanged
        CheckRadio()
    End Sub

    Private Sub nudWeeklyRecur_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudWeeklyRecur.ValueChanged
        SetSummaryDescription()
    End Sub

    ''' <summary>
    ''' Day changes rebuild the summary, which also rechecks the at-least-one-day rule.
    ''' </summary>
    Private Sub chkSunday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSunday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub chkMonday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub chkTuesday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTuesday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub chkWednesday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWednesday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub chkThursday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThursday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub chkFriday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFriday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub chkSaturday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaturday.CheckedChanged
        SetSummaryDescription()
    End Sub

    Private Sub dtDurationStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDurationStart.ValueChanged
        SetSummaryDescription()
    End Sub

    Private Sub dtDurationEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDurationEnd.ValueChanged
        SetSummaryDescription()
    End Sub
End Class
