' Schedules and runs data extraction for one configured source, identified by a record Guid. The
' constructor loads that source's settings into a clsXMLParameters object. If the source is
' enabled, NextTimer then stores the next pending run in TimeToExtract, choosing the one-time,
' daily or weekly calculation by TimerType. The daily and weekly calculations finish by clearing
' any time outside the duration window. A caller checks CanExtract or SetNexttime, and
' ReadCustomerData advances the schedule before running up to four statements, sending each result
' as XML to a web service. Results pile up as text in Status, and any failure sets bError.
Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class clsSQLProc

    Private FileConfig As String = Application.StartupPath + "\Service.xml"
    Public ProcedureName1 As String = "ds002GetRepportHeader"
    Public ProcedureName2 As String = "ds002GetSerieValue"
    Public ProcedureReportDefinition As String = ""
    Public XMLData As String
    Public LogError As String
    Public ErrorNumber As Integer
    ''' <summary>
    ''' Sent as the first argument of every LogData call made by SendData.
    ''' </summary>
    Public Profile As Guid
    Dim docDefRepport As New Xml.XmlDocument
    Public RecordID As Guid

    ''' <summary>
    ''' Every configuration property reads through this object, and loadXMLConfig replaces it on
    ''' each call.
    ''' </summary>
    Dim oXMLParam As clsXMLParameters
    ''' <summary>
    ''' TimeToExtract holds clsXMLParameters.MinDate to mean "nothing scheduled". ResetTimer,
    ''' CanExtract, SetOneTime and SetDaily all compare against this exact value.
    ''' </summary>
    Public TimeToExtract As Date = clsXMLParameters.MinDate
    Dim LastTimeToExtract As Date
    ''' <summary>
    ''' Written only by SetNexttime, and only for one-time and daily sources; other schedule types
    ''' leave the last value in place.
    ''' </summary>
    Public isExtractTime As Boolean = False

    ''' <summary>
    ''' Status and bError are cleared at the start of ReadCustomerData, then each ReadStatement call
    ''' adds to them.
    ''' </summary>
    Public Status As String
    Public bError As Boolean = False

    Public Sub New(ByVal Id As Guid)
        RecordID = Id
        loadXMLConfig(RecordID)
    End Sub

    ''' <summary>
    ''' A fresh parameter object replaces the old one, but TimeToExtract is kept. A reload therefore
    ''' sees any pending time, and SetOneTime and SetDaily branch on that. A disabled source keeps
    ''' its old pending time, but CanExtract still returns False for it.
    ''' </summary>
    Public Sub loadXMLConfig(ByVal Id As Guid)
        oXMLParam = New clsXMLParameters
        oXMLParam.RecordID = Id
        oXMLParam.ReadParameters()

        If Enabled = False Then Exit Sub
        NextTimer()
    End Sub

    ''' <summary>
    ''' Each read-only property here returns the current parameter object's value, so after
    ''' loadXMLConfig it reflects the reloaded settings.
    ''' </summary>
    Public ReadOnly Property OwnerIdentification() As Guid
        Get
            Return oXMLParam.OwnerIdentification
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return oXMLParam.Name
        End Get
    End Property

    Public ReadOnly Property ExcelFullPathFilename() As String
        Get
            Return oXMLParam.ExcelFullPathFilename
        End Get
    End Property

    Public ReadOnly Property ExcelType() As String
        Get
            Return oXMLParam.ExcelType
        End Get
    End Property

    Public ReadOnly Property Statement1() As String
        Get
            Return oXMLParam.Statement1
        End Get
    End Property

    Public ReadOnly Property Statement2() As String
        Get
            Return oXMLParam.Statement2
        End Get
    End Property

    Public ReadOnly Property Statement3() As String
        Get
            Return oXMLParam.Statement3
        End Get
    End Property

    Public ReadOnly Property Statement4() As String
        Get
            Return oXMLParam.Statement4
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            Return oXMLParam.UserName
        End Get
    End Property

    ReadOnly Property Server() As String
        Get
            Return oXMLParam.Server
        End Get
    End Property

    Public ReadOnly Property Database() As String
        Get
            Return oXMLParam.Database
        End Get
    End Property

    Public ReadOnly Property ServerType() As String
        Get
            Return oXMLParam.ServerType
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return oXMLParam.Password
        End Get
    End Property

    Public ReadOnly Property TimerType() As ScheduleType
        Get
            Return oXMLParam.TimerType
        End Get
    End Property

    Public ReadOnly Property Enabled() As Boolean
        Get
            Return oXMLParam.Enabled
        End Get
    End Property

    Public ReadOnly Property DailyRecursion() As Integer
        Get
            Return oXMLParam.DailyRecur
        End Get
    End Property

    ''' <summary>
    ''' Returns to the "nothing scheduled" value, so the next SetOneTime or SetDaily call treats the
    ''' source as scheduled for the first time.
    ''' </summary>
    Public Sub ResetTimer()
        TimeToExtract = clsXMLParameters.MinDate
    End Sub

    ''' <summary>
    ''' True only when the pending time is strictly earlier than Now, is not the empty value and the
    ''' source is enabled.
    ''' </summary>
    Public Function CanExtract() As Boolean

        If TimeToExtract < Now And TimeToExtract <> clsXMLParameters.MinDate And Enabled = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Monthly and any other type do nothing here, so TimeToExtract keeps whatever value it had.
    ''' </summary>
    Public Sub NextTimer()
        Select Case TimerType
            Case ScheduleType.OneTime
                SetOneTime()
            Case ScheduleType.Daily
                SetDaily()
            Case ScheduleType.Weekly
                SetWeekly()
            Case ScheduleType.Monthly
        End Select
    End Sub

    Public Sub SetOneTime()
        ' The start date is taken only when nothing is pending and that moment is still to come;
        ' the call made when the source runs clears it, so a one-time source runs once.
        If TimeToExtract = clsXMLParameters.MinDate And oXMLParam.StartDate > Now Then
            TimeToExtract = oXMLParam.StartDate
        Else
            TimeToExtract = clsXMLParameters.MinDate
        End If
    End Sub

    ''' <summary>
    ''' In Occur_Once mode the first scheduling takes today's daily time, or if it has passed, that
    ''' time DailyRecur days later. Example: time 08:00, now 10:00, DailyRecur 2 gives 08:00 two
    ''' days from today. A later call counts DailyRecur days from today's date, not from the
    ''' previous pending time.
    ''' </summary>
    Public Sub SetDaily()
        Dim TheDate As New Date
        Dim RecursEachDay As Integer

        If oXMLParam.OccurOnceEvery = DailyFrequencyType.Occur_Once Then
            RecursEachDay = oXMLParam.DailyRecur
            If TimeToExtract = clsXMLParameters.MinDate Then
                TheDate = Now.Date
                Dim Toext As Date = TheDate + New TimeSpan(0, oXMLParam.OccurOnce.Hour, oXMLParam.OccurOnce.Minute, oXMLParam.OccurOnce.Second, oXMLParam.OccurOnce.Millisecond)
                If Toext < Now Then
                    Toext = DateAdd(DateInterval.Day, RecursEachDay, Toext)
                    TimeToExtract = Toext
                Else
                    TimeToExtract = Toext
                End If
            Else
                TheDate = DateAdd(DateInterval.Day, RecursEachDay, Now.Date)
                TimeToExtract = TheDate + New TimeSpan(0, oXMLParam.OccurOnce.Hour, oXMLParam.OccurOnce.Minute, oXMLParam.OccurOnce.Second, oXMLParam.OccurOnce.Millisecond)
            End If
        End If

        ' Interval mode takes now plus one interval and keeps it if it falls inside the Start–End
        ' window. Otherwise it uses the window start. Example: window 08:00–17:00, every 30
        ' minutes, now 16:50. The candidate is 17:20, which is past the end, so the window shifts
        ' to 32:00–41:00 and the result is 08:00 the next day.
        If oXMLParam.OccurOnceEvery = DailyFrequencyType.Occur_Every Then
            TheDate = NextInterval()
            Dim StartTime As TimeSpan = oXMLParam.OccurStart.TimeOfDay
            Dim EndTime As TimeSpan = oXMLParam.OccurEnd.TimeOfDay
            Dim CurrentSchedule As TimeSpan = TheDate.TimeOfDay

            ' A window such as 22:00–02:00 becomes 22:00–26:00, so a candidate at 02:00 (26:00
            ' once shifted) still counts as inside.
            If StartTime >= EndTime Then EndTime += New TimeSpan(24, 0, 0)
            ' A time after midnight inside the window that started the day before counts from that
            ' day.
            If CurrentSchedule < StartTime And CurrentSchedule + New TimeSpan(24, 0, 0) <= EndTime Then CurrentSchedule += New TimeSpan(24, 0, 0)
            ' Once the candidate time of day is past the end, the whole window moves forward one
            ' day.
            If CurrentSchedule > EndTime Then
                StartTime += New TimeSpan(24, 0, 0)
                EndTime += New TimeSpan(24, 0, 0)
            End If
            If CurrentSchedule >= StartTime And CurrentSchedule <= EndTime Then
                TimeToExtract = TheDate
            Else
                TimeToExtract = TheDate.Date + StartTime
            End If
        End If

        ' Clears the result if it falls outside the duration dates.
        CheckDuration()
    End Sub

    ''' <summary>
    ''' The first time from now on of a checked day whose week (counted from the week of
    ''' DurationStart) is one of every WeeklyRecur weeks: the daily time, or in interval mode the
    ''' next interval from now inside that day's window.
    ''' </summary>
    Public Sub SetWeekly()
        ' Indexed by DayOfWeek, where Sunday is 0; a value of 1 marks a chosen day.
        Dim Days() As Integer = {oXMLParam.Sunday, oXMLParam.Monday, oXMLParam.Tuesday, oXMLParam.Wednesday, oXMLParam.Thursday, oXMLParam.Friday, oXMLParam.Saturday}
        Dim Recur As Integer = oXMLParam.WeeklyRecur
        ' Weeks are counted from the Sunday on or before DurationStart. Example: a Wednesday
        ' DurationStart on the 10th gives a FirstSunday on the 7th.
        Dim FirstSunday As Date = oXMLParam.DurationStart.Date.AddDays(-oXMLParam.DurationStart.DayOfWeek)
        Dim StartTime As TimeSpan = oXMLParam.OccurStart.TimeOfDay
        Dim EndTime As TimeSpan = oXMLParam.OccurEnd.TimeOfDay
        If StartTime >= EndTime Then EndTime += New TimeSpan(24, 0, 0)
        ' In interval mode a day can use this moment only if it falls inside that day's window.
        Dim TheDate As Date = NextInterval()

        ' Cleared so the loop can tell when it has found a time and stop at the earliest one.
        TimeToExtract = clsXMLParameters.MinDate
        ' Yesterday comes first, since its window may run past midnight into today.
        For i As Integer = -1 To 7 * Recur
            ' From yesterday to 7×Recur days ahead spans a full cycle of Recur weeks, so every
            ' chosen weekday comes up in a matching week.
            Dim TheDay As Date = Now.Date.AddDays(i)
            Dim Week As Integer = CInt(Math.Floor((TheDay - FirstSunday).TotalDays / 7))
            ' The double Mod keeps days before FirstSunday in step with the cycle. With Recur 2,
            ' week -1 gives (-1 + 2) Mod 2 = 1, so that week is skipped.
            If Days(TheDay.DayOfWeek) = 1 And ((Week Mod Recur) + Recur) Mod Recur = 0 Then
                Dim Toext As Date = TheDay + oXMLParam.OccurOnce.TimeOfDay
                If oXMLParam.OccurOnceEvery = DailyFrequencyType.Occur_Once Then
                    ' In Occur_Once mode a day whose time has already passed is skipped, and the
                    ' loop moves to later days.
                    If Toext >= Now Then TimeToExtract = Toext
                ElseIf TheDate < TheDay + StartTime Then
                    TimeToExtract = TheDay + StartTime
                ElseIf TheDate <= TheDay + EndTime Then
                    TimeToExtract = TheDate
                End If
                If TimeToExtract <> clsXMLParameters.MinDate Then Exit For
            End If
        Next

        CheckDuration()
    End Sub

    ''' <summary>
    ''' Adds OccurEveryNumber hours, minutes or seconds to Now; any other unit returns Now
    ''' unchanged.
    ''' </summary>
    Private Function NextInterval() As Date
        Dim TheDate As Date = Now
        Select Case oXMLParam.DailyFrequencyTime
            Case DailyFrequencyHourOrMinute.Hour
                TheDate = DateAdd(DateInterval.Hour, oXMLParam.OccurEveryNumber, TheDate)
            Case DailyFrequencyHourOrMinute.Second
                TheDate = DateAdd(DateInterval.Second, oXMLParam.OccurEveryNumber, TheDate)
            Case DailyFrequencyHourOrMinute.Minute
                TheDate = DateAdd(DateInterval.Minute, oXMLParam.OccurEveryNumber, TheDate)
        End Select
        Return TheDate
    End Function

    ''' <summary>
    ''' With an end date, times before DurationStart or after DurationEnd are cleared; without one,
    ''' only times before DurationStart are cleared.
    ''' </summary>
    Private Sub CheckDuration()
        If oXMLParam.EndNoDate = DurationDate.End_Date Then
            If TimeToExtract < oXMLParam.DurationStart Then
                TimeToExtract = clsXMLParameters.MinDate
            ElseIf TimeToExtract > oXMLParam.DurationEnd Then
                TimeToExtract = clsXMLParameters.MinDate
            End If
        Else
            If TimeToExtract < oXMLParam.DurationStart Then
                TimeToExtract = clsXMLParameters.MinDate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Weekly and Monthly sources leave isExtractTime unchanged.
    ''' </summary>
    Public Sub SetNexttime()
        Select Case TimerType
            Case ScheduleType.OneTime
                isExtractTime = isOneTime()
            Case ScheduleType.Daily
                isExtractTime = isDaily()
            Case ScheduleType.Weekly
            Case ScheduleType.Monthly
        End Select
    End Sub

    ''' <summary>
    ''' A one-time or daily source is due when its pending time has passed.
    ''' </summary>
    Public Function isOneTime() As Boolean
        Return CanExtract()
    End Function

    Public Function isDaily() As Boolean
        Return CanExtract()
    End Function

    ''' <summary>
    ''' NextTimer runs first, so the schedule moves on (or, for a one-time source, clears) before
    ''' the data is read. Each statement's failure is caught inside ReadStatement, so later
    ''' statements still run.
    ''' </summary>
    Public Sub ReadCustomerData()

        Status = ""
        bError = False

        NextTimer()

        ReadStatement(1)
        ReadStatement(2)
        ReadStatement(3)
        ReadStatement(4)
    End Sub

    Public Function GetConnectionExcel() As String
        ' HDR=YES reads the first sheet row as column names, and IMEX=1 reads mixed-type columns
        ' as text.
        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ExcelFullPathFilename & ";Extended Properties=""" & ExcelType & ";HDR=YES; IMEX=1"""
    End Function

    Public Function GetConnectionSQL() As String
        ' Uses SQL Server login credentials, not Windows authentication; Connection Timeout is
        ' given in seconds.
        Return "User Id=" & UserName & ";Password=" & Password & ";Initial Catalog=" & Database & ";Data Source=" & Server & ";  Max Pool Size=25;Min Pool Size=5;Connection Timeout=60000"
    End Function

    Public Sub ReadStatement(ByVal stmId As Integer)
        Try
            Dim sCommand As String = ""
            ' Ids outside 1–4 leave the command empty, so the method returns without sending
            ' anything or adding to Status.
            Select Case stmId
                Case 1
                    sCommand = Statement1
                Case 2
                    sCommand = Statement2
                Case 3
                    sCommand = Statement3
                Case 4
                    sCommand = Statement4
            End Select
            If sCommand.Trim = "" Then
                Exit Sub
            End If
            ' For a server type that GetDataset does not handle, the result is Nothing, and the
            ' next line's exception is reported through the catch block.
            Dim ds As DataSet = GetDataset(sCommand)
            ' Renaming makes the XML root <Data> with one <Row> element per record; only the first
            ' result table is renamed.
            ds.DataSetName = "Data"
            ds.Tables.Item(0).TableName = "Row"
            Dim sXML As String = ds.GetXml()
            SendData(stmId, sXML, Name)
            Status = Status & "Jeux de données " & Name & " transmis avec succès. " & Now.ToLongDateString & " " & Now.TimeOfDay.ToString & vbNewLine
        Catch ex As Exception
            Status = Status & "--------------------------------------------------------------------------------------------" & vbNewLine
            Status = Status & "Erreur d'exécution de " & Name & ". Requête SQL(" & stmId & "). " & Now.ToLongDateString & " " & Now.TimeOfDay.ToString & vbNewLine
            Status = Status & ex.Message & vbNewLine
            Status = Status & "--------------------------------------------------------------------------------------------" & vbNewLine
            bError = True
        End Try
    End Sub

    Public Function GetDataset(ByVal Statement As String) As DataSet
        ' Only MSSQL2008 and Excel produce a DataSet. Fill opens and closes the connection itself
        ' because the connection is still closed.
        Select Case ServerType
            Case ServerProviderType.DB2

            Case ServerProviderType.MSSQL2008
                Dim command As SqlCommand = New SqlCommand
                Dim adapter As SqlDataAdapter = New SqlDataAdapter
                Dim ds As DataSet = New DataSet
                Dim databaseConnection As SqlConnection = New SqlConnection(GetConnectionSQL())
                command.Connection = databaseConnection
                command.CommandText = Statement
                command.CommandType = CommandType.Text
                adapter.SelectCommand = command
                adapter.Fill(ds)
                Return ds
            Case ServerProviderType.MSSQL2005

            Case ServerProviderType.ODBC

            Case ServerProviderType.Oracle

            Case ServerProviderType.Excel
                Dim command As OleDbCommand = New OleDbCommand
                Dim adapter As OleDbDataAdapter = New OleDbDataAdapter
                Dim ds As DataSet = New DataSet
                Dim databaseConnection As OleDbConnection = New OleDbConnection(GetConnectionExcel())
                command.Connection = databaseConnection
                command.CommandText = Statement
                command.CommandType = CommandType.Text
                adapter.SelectCommand = command
                adapter.Fill(ds)
                Return ds
        End Select
    End Function

    ''' <summary>
    ''' A new web service proxy is built for each call, carrying a SOAP header with the service
    ''' account and owner. The Name argument, not the Name property, is what gets logged.
    ''' </summary>
    Public Sub SendData(ByVal StatementId As Integer, ByVal sXML As String, ByVal Name As String)
        Dim TemplateId As Guid = oXMLParam.TemplateId
        Dim wsPep As New Cronus.wsRepport
        wsPep.Url = oXMLParam.ServiceURL

        Dim MyHeader = New Cronus.MyHeader
        MyHeader.UserName = oXMLParam.UserAccount
        MyHeader.Password = oXMLParam.AccountPassword
        MyHeader.Owner = oXMLParam.OwnerIdentification
        wsPep.MyHeaderValue = MyHeader

        wsPep.LogData(Profile, oXMLParam.RecordID, StatementId, sXML, Name)
    End Sub

    ''' <summary>
    ''' Scans only the direct children named TotalSales and compares each RowId attribute with
    ''' RowId. It returns the FieldName of the first match, or an empty string when none matches.
    ''' </summary>
    Public Function GetfieldNameInTotalSalesXML(ByVal myNode As System.Xml.XmlNode, ByVal RowId As Integer) As String
        Dim ChildNode As XmlNode
        For Each ChildNode In myNode.ChildNodes
            If ChildNode.Name = "TotalSales" Then
                If ChildNode.Attributes("RowId").Value = RowId Then
                    Return ChildNode.Attributes("FieldName").Value
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Searches the same way as GetfieldNameInTotalSalesXML, matching TotalSales children by RowId
    ''' and returning their FieldName or an empty string.
    ''' </summary>
    Public Function GetfieldNameInOrderXML(ByVal myNode As System.Xml.XmlNode, ByVal RowId As Integer) As String
        Dim ChildNode As XmlNode
        For Each ChildNode In myNode.ChildNodes
            If ChildNode.Name = "TotalSales" Then
                If ChildNode.Attributes("RowId").Value = RowId Then
                    Return ChildNode.Attributes("FieldName").Value
                End If
            End If
        Next
        Return ""
    End Function

End Class
